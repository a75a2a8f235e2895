Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrSchedulingZone
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CtrAlberoSerramenti1 = New TERMOLOG.Archivi.ctrAlberoSerramenti()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrAlberoUI1 = New TERMOLOG.Archivi.ctrAlberoUI()
        Me.PanelSwitchAlbero = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnSerramenti = New DevComponents.DotNetBar.ButtonX()
        Me.btnZone = New DevComponents.DotNetBar.ButtonX()
        Me.PanelScheduleZona = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelSchedLocale = New System.Windows.Forms.Panel()
        Me.chkLocale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.lblSelezione = New DevComponents.DotNetBar.LabelX()
        Me.CtrScheduleSerramento1 = New TERMOLOG.Archivi.ctrScheduleSerramento()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelSwitchAlbero.SuspendLayout()
        Me.PanelScheduleZona.SuspendLayout()
        Me.PanelSchedLocale.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrAlberoSerramenti1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Line1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrAlberoUI1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelSwitchAlbero)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelScheduleZona)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CtrScheduleSerramento1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1103, 583)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.TabIndex = 2
        '
        'CtrAlberoSerramenti1
        '
        Me.CtrAlberoSerramenti1.BackColor = System.Drawing.Color.White
        Me.CtrAlberoSerramenti1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrAlberoSerramenti1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrAlberoSerramenti1.Location = New System.Drawing.Point(0, 48)
        Me.CtrAlberoSerramenti1.Name = "CtrAlberoSerramenti1"
        Me.CtrAlberoSerramenti1.Size = New System.Drawing.Size(247, 535)
        Me.CtrAlberoSerramenti1.TabIndex = 4
        Me.CtrAlberoSerramenti1.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(247, 48)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(3, 535)
        Me.Line1.TabIndex = 1
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'CtrAlberoUI1
        '
        Me.CtrAlberoUI1.BackColor = System.Drawing.Color.White
        Me.CtrAlberoUI1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrAlberoUI1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrAlberoUI1.Location = New System.Drawing.Point(0, 48)
        Me.CtrAlberoUI1.Name = "CtrAlberoUI1"
        Me.CtrAlberoUI1.Size = New System.Drawing.Size(250, 535)
        Me.CtrAlberoUI1.TabIndex = 0
        '
        'PanelSwitchAlbero
        '
        Me.PanelSwitchAlbero.Controls.Add(Me.Line2)
        Me.PanelSwitchAlbero.Controls.Add(Me.btnSerramenti)
        Me.PanelSwitchAlbero.Controls.Add(Me.btnZone)
        Me.PanelSwitchAlbero.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSwitchAlbero.Location = New System.Drawing.Point(0, 0)
        Me.PanelSwitchAlbero.Name = "PanelSwitchAlbero"
        Me.PanelSwitchAlbero.Size = New System.Drawing.Size(250, 48)
        Me.PanelSwitchAlbero.TabIndex = 2
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 46)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(250, 2)
        Me.Line2.TabIndex = 3
        Me.Line2.Text = "Line2"
        '
        'btnSerramenti
        '
        Me.btnSerramenti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSerramenti.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSerramenti.FocusCuesEnabled = False
        Me.btnSerramenti.Location = New System.Drawing.Point(124, 10)
        Me.btnSerramenti.Name = "btnSerramenti"
        Me.btnSerramenti.Size = New System.Drawing.Size(104, 29)
        Me.btnSerramenti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSerramenti.TabIndex = 0
        Me.btnSerramenti.Text = "Serramenti"
        '
        'btnZone
        '
        Me.btnZone.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZone.Checked = True
        Me.btnZone.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnZone.FocusCuesEnabled = False
        Me.btnZone.Location = New System.Drawing.Point(14, 10)
        Me.btnZone.Name = "btnZone"
        Me.btnZone.Size = New System.Drawing.Size(104, 29)
        Me.btnZone.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnZone.TabIndex = 0
        Me.btnZone.Text = "Zone-locali"
        '
        'PanelScheduleZona
        '
        Me.PanelScheduleZona.AutoScroll = True
        Me.PanelScheduleZona.Controls.Add(Me.Line3)
        Me.PanelScheduleZona.Controls.Add(Me.PanelSchedLocale)
        Me.PanelScheduleZona.Controls.Add(Me.PanelTitolo)
        Me.PanelScheduleZona.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelScheduleZona.Location = New System.Drawing.Point(0, 0)
        Me.PanelScheduleZona.Name = "PanelScheduleZona"
        Me.PanelScheduleZona.Size = New System.Drawing.Size(849, 583)
        Me.PanelScheduleZona.TabIndex = 4
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 68)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(849, 2)
        Me.Line3.TabIndex = 4
        Me.Line3.Text = "Line3"
        '
        'PanelSchedLocale
        '
        Me.PanelSchedLocale.Controls.Add(Me.chkLocale)
        Me.PanelSchedLocale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedLocale.Location = New System.Drawing.Point(0, 34)
        Me.PanelSchedLocale.Name = "PanelSchedLocale"
        Me.PanelSchedLocale.Size = New System.Drawing.Size(849, 34)
        Me.PanelSchedLocale.TabIndex = 2
        '
        'chkLocale
        '
        Me.chkLocale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLocale.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkLocale.Location = New System.Drawing.Point(15, 6)
        Me.chkLocale.Name = "chkLocale"
        Me.chkLocale.Size = New System.Drawing.Size(471, 23)
        Me.chkLocale.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.chkLocale.TabIndex = 0
        Me.chkLocale.Text = "Applica un profilo d’uso specifico per questo locale"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.lblSelezione)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(849, 34)
        Me.PanelTitolo.TabIndex = 3
        '
        'lblSelezione
        '
        Me.lblSelezione.AutoSize = True
        Me.lblSelezione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSelezione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblSelezione.FontBold = True
        Me.lblSelezione.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblSelezione.Location = New System.Drawing.Point(15, 8)
        Me.lblSelezione.Name = "lblSelezione"
        Me.lblSelezione.Size = New System.Drawing.Size(194, 20)
        Me.lblSelezione.TabIndex = 1
        Me.lblSelezione.Text = "Seleziona una zona o un locale"
        '
        'CtrScheduleSerramento1
        '
        Me.CtrScheduleSerramento1.BackColor = System.Drawing.Color.White
        Me.CtrScheduleSerramento1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrScheduleSerramento1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrScheduleSerramento1.istanzaFinestra = Nothing
        Me.CtrScheduleSerramento1.Location = New System.Drawing.Point(0, 0)
        Me.CtrScheduleSerramento1.Modificato = True
        Me.CtrScheduleSerramento1.Name = "CtrScheduleSerramento1"
        Me.CtrScheduleSerramento1.Size = New System.Drawing.Size(849, 583)
        Me.CtrScheduleSerramento1.TabIndex = 3
        Me.CtrScheduleSerramento1.Visible = False
        '
        'ctrSchedulingZone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrSchedulingZone"
        Me.Size = New System.Drawing.Size(1103, 583)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelSwitchAlbero.ResumeLayout(False)
        Me.PanelScheduleZona.ResumeLayout(False)
        Me.PanelSchedLocale.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrAlberoUI1 As TERMOLOG.Archivi.ctrAlberoUI
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelSchedLocale As System.Windows.Forms.Panel
    Friend WithEvents chkLocale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelSwitchAlbero As System.Windows.Forms.Panel
    Friend WithEvents btnSerramenti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnZone As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents CtrAlberoSerramenti1 As TERMOLOG.Archivi.ctrAlberoSerramenti
    Friend WithEvents PanelScheduleZona As System.Windows.Forms.Panel
    Friend WithEvents CtrScheduleSerramento1 As TERMOLOG.Archivi.ctrScheduleSerramento
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblSelezione As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line

End Class
End Namespace

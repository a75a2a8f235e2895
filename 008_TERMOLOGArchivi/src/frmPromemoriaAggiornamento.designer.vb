<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPromemoriaAggiornamento
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPromemoriaAggiornamento))
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSpiegazione = New DevComponents.DotNetBar.LabelX()
        Me.lblVersione = New DevComponents.DotNetBar.LabelX()
        Me.lblAggiornamento = New DevComponents.DotNetBar.LabelX()
        Me.picTRM = New System.Windows.Forms.PictureBox()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.LinkNovità = New System.Windows.Forms.LinkLabel()
        Me.btnZIP = New DevComponents.DotNetBar.ButtonX()
        Me.tbl.SuspendLayout()
        CType(Me.picTRM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'tbl
        '
        resources.ApplyResources(Me.tbl, "tbl")
        Me.tbl.Controls.Add(Me.lblSpiegazione, 1, 3)
        Me.tbl.Controls.Add(Me.lblVersione, 1, 1)
        Me.tbl.Controls.Add(Me.lblAggiornamento, 1, 0)
        Me.tbl.Controls.Add(Me.picTRM, 0, 0)
        Me.tbl.Controls.Add(Me.btnOK, 1, 5)
        Me.tbl.Controls.Add(Me.btnAnnulla, 3, 5)
        Me.tbl.Controls.Add(Me.LinkNovità, 1, 2)
        Me.tbl.Controls.Add(Me.btnZIP, 1, 6)
        Me.tbl.Name = "tbl"
        '
        'lblSpiegazione
        '
        Me.lblSpiegazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblSpiegazione, 4)
        resources.ApplyResources(Me.lblSpiegazione, "lblSpiegazione")
        Me.lblSpiegazione.Name = "lblSpiegazione"
        Me.lblSpiegazione.WordWrap = True
        '
        'lblVersione
        '
        resources.ApplyResources(Me.lblVersione, "lblVersione")
        Me.lblVersione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblVersione, 4)
        Me.lblVersione.Name = "lblVersione"
        '
        'lblAggiornamento
        '
        Me.lblAggiornamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.lblAggiornamento, 4)
        resources.ApplyResources(Me.lblAggiornamento, "lblAggiornamento")
        Me.lblAggiornamento.Name = "lblAggiornamento"
        Me.lblAggiornamento.WordWrap = True
        '
        'picTRM
        '
        resources.ApplyResources(Me.picTRM, "picTRM")
        Me.picTRM.Name = "picTRM"
        Me.tbl.SetRowSpan(Me.picTRM, 3)
        Me.picTRM.TabStop = False
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'LinkNovità
        '
        Me.LinkNovità.ActiveLinkColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LinkNovità, "LinkNovità")
        Me.tbl.SetColumnSpan(Me.LinkNovità, 4)
        Me.LinkNovità.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkNovità.Name = "LinkNovità"
        Me.LinkNovità.TabStop = True
        '
        'btnZIP
        '
        Me.btnZIP.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnZIP.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.tbl.SetColumnSpan(Me.btnZIP, 3)
        resources.ApplyResources(Me.btnZIP, "btnZIP")
        Me.btnZIP.Name = "btnZIP"
        Me.btnZIP.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'frmPromemoriaAggiornamento
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPromemoriaAggiornamento"
        Me.TopMost = True
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.picTRM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Private WithEvents tbl As Windows.Forms.TableLayoutPanel
    Private WithEvents lblAggiornamento As DevComponents.DotNetBar.LabelX
    Private WithEvents lblVersione As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSpiegazione As DevComponents.DotNetBar.LabelX
    Private WithEvents picTRM As Windows.Forms.PictureBox
    Private WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Private WithEvents LinkNovità As Windows.Forms.LinkLabel
    Private WithEvents btnZIP As DevComponents.DotNetBar.ButtonX
End Class

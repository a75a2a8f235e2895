<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrImpianto_Wizard_W
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrImpianto_Wizard_W))
        Me.PanelACS = New System.Windows.Forms.Panel()
        Me.txtTargaACS = New System.Windows.Forms.TextBox()
        Me.lblTargaACS = New System.Windows.Forms.Label()
        Me.txtVolume = New RensaTra.Controlli.LogicalTextBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.chkRipartisci = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSolareTermico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblUMPnW = New System.Windows.Forms.Label()
        Me.lblGeneratoreACS = New System.Windows.Forms.Label()
        Me.cmbACS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtW_PBoiler = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoGenerazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblPnW = New System.Windows.Forms.Label()
        Me.PanelACS_Top = New System.Windows.Forms.Panel()
        Me.tipImpianto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.chkEscludiW = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtAnnoW = New RensaTra.Controlli.LogicalTextBox()
        Me.lblAnnoW = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelACS.SuspendLayout()
        Me.PanelACS_Top.SuspendLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelACS
        '
        Me.PanelACS.BackColor = System.Drawing.Color.White
        Me.PanelACS.Controls.Add(Me.txtTargaACS)
        Me.PanelACS.Controls.Add(Me.lblTargaACS)
        Me.PanelACS.Controls.Add(Me.txtVolume)
        Me.PanelACS.Controls.Add(Me.lblVolume)
        Me.PanelACS.Controls.Add(Me.chkRipartisci)
        Me.PanelACS.Controls.Add(Me.chkSolareTermico)
        Me.PanelACS.Controls.Add(Me.Button2)
        Me.PanelACS.Controls.Add(Me.lblUMPnW)
        Me.PanelACS.Controls.Add(Me.lblGeneratoreACS)
        Me.PanelACS.Controls.Add(Me.cmbACS)
        Me.PanelACS.Controls.Add(Me.txtW_PBoiler)
        Me.PanelACS.Controls.Add(Me.Label3)
        Me.PanelACS.Controls.Add(Me.cmbTipoGenerazione)
        Me.PanelACS.Controls.Add(Me.lblPnW)
        resources.ApplyResources(Me.PanelACS, "PanelACS")
        Me.PanelACS.Name = "PanelACS"
        '
        'txtTargaACS
        '
        resources.ApplyResources(Me.txtTargaACS, "txtTargaACS")
        Me.txtTargaACS.Name = "txtTargaACS"
        '
        'lblTargaACS
        '
        resources.ApplyResources(Me.lblTargaACS, "lblTargaACS")
        Me.lblTargaACS.Name = "lblTargaACS"
        '
        'txtVolume
        '
        resources.ApplyResources(Me.txtVolume, "txtVolume")
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.StileNumerico = RensaTra.Controlli.StileTestoNumerico.standard
        Me.txtVolume.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtVolume.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVolume.ValoreMaxValidazione = 0.0R
        Me.txtVolume.ValoreMinValidazione = 0.0R
        '
        'lblVolume
        '
        resources.ApplyResources(Me.lblVolume, "lblVolume")
        Me.lblVolume.Name = "lblVolume"
        '
        'chkRipartisci
        '
        resources.ApplyResources(Me.chkRipartisci, "chkRipartisci")
        '
        '
        '
        Me.chkRipartisci.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipartisci.Name = "chkRipartisci"
        Me.chkRipartisci.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkSolareTermico
        '
        resources.ApplyResources(Me.chkSolareTermico, "chkSolareTermico")
        '
        '
        '
        Me.chkSolareTermico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSolareTermico.Checked = True
        Me.chkSolareTermico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSolareTermico.CheckValue = "Y"
        Me.chkSolareTermico.Name = "chkSolareTermico"
        Me.chkSolareTermico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblUMPnW
        '
        resources.ApplyResources(Me.lblUMPnW, "lblUMPnW")
        Me.lblUMPnW.Name = "lblUMPnW"
        '
        'lblGeneratoreACS
        '
        resources.ApplyResources(Me.lblGeneratoreACS, "lblGeneratoreACS")
        Me.lblGeneratoreACS.Name = "lblGeneratoreACS"
        '
        'cmbACS
        '
        Me.cmbACS.DisplayMember = "Text"
        Me.cmbACS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACS.DropDownWidth = 400
        resources.ApplyResources(Me.cmbACS, "cmbACS")
        Me.cmbACS.ForeColor = System.Drawing.Color.Black
        Me.cmbACS.FormattingEnabled = True
        Me.cmbACS.Name = "cmbACS"
        Me.cmbACS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.cmbACS, resources.GetString("cmbACS.ToolTip"))
        '
        'txtW_PBoiler
        '
        resources.ApplyResources(Me.txtW_PBoiler, "txtW_PBoiler")
        Me.txtW_PBoiler.Name = "txtW_PBoiler"
        Me.txtW_PBoiler.StileNumerico = RensaTra.Controlli.StileTestoNumerico.standard
        Me.txtW_PBoiler.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtW_PBoiler.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtW_PBoiler.ValoreMaxValidazione = 0.0R
        Me.txtW_PBoiler.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbTipoGenerazione
        '
        Me.cmbTipoGenerazione.DisplayMember = "Text"
        Me.cmbTipoGenerazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGenerazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoGenerazione, "cmbTipoGenerazione")
        Me.cmbTipoGenerazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGenerazione.FormattingEnabled = True
        Me.cmbTipoGenerazione.Name = "cmbTipoGenerazione"
        Me.cmbTipoGenerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblPnW
        '
        resources.ApplyResources(Me.lblPnW, "lblPnW")
        Me.lblPnW.Name = "lblPnW"
        '
        'PanelACS_Top
        '
        Me.PanelACS_Top.Controls.Add(Me.tipImpianto)
        Me.PanelACS_Top.Controls.Add(Me.chkEscludiW)
        Me.PanelACS_Top.Controls.Add(Me.txtAnnoW)
        Me.PanelACS_Top.Controls.Add(Me.lblAnnoW)
        resources.ApplyResources(Me.PanelACS_Top, "PanelACS_Top")
        Me.PanelACS_Top.Name = "PanelACS_Top"
        '
        'tipImpianto
        '
        Me.tipImpianto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipImpianto.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipImpianto, "tipImpianto")
        Me.tipImpianto.Name = "tipImpianto"
        Me.tipImpianto.TabStop = False
        '
        'chkEscludiW
        '
        resources.ApplyResources(Me.chkEscludiW, "chkEscludiW")
        '
        '
        '
        Me.chkEscludiW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkEscludiW.Name = "chkEscludiW"
        Me.chkEscludiW.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ToolTip1.SetToolTip(Me.chkEscludiW, resources.GetString("chkEscludiW.ToolTip"))
        '
        'txtAnnoW
        '
        resources.ApplyResources(Me.txtAnnoW, "txtAnnoW")
        Me.txtAnnoW.Name = "txtAnnoW"
        Me.txtAnnoW.StileNumerico = RensaTra.Controlli.StileTestoNumerico.standard
        Me.txtAnnoW.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Eccesso
        Me.txtAnnoW.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtAnnoW.ValoreMaxValidazione = 0.0R
        Me.txtAnnoW.ValoreMinValidazione = 0.0R
        '
        'lblAnnoW
        '
        resources.ApplyResources(Me.lblAnnoW, "lblAnnoW")
        Me.lblAnnoW.Name = "lblAnnoW"
        '
        'ctrImpianto_Wizard_W
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelACS)
        Me.Controls.Add(Me.PanelACS_Top)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "ctrImpianto_Wizard_W"
        Me.PanelACS.ResumeLayout(False)
        Me.PanelACS.PerformLayout()
        Me.PanelACS_Top.ResumeLayout(False)
        Me.PanelACS_Top.PerformLayout()
        CType(Me.tipImpianto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelACS As Panel
    Friend WithEvents lblUMPnW As Label
    Friend WithEvents lblGeneratoreACS As Label
    Private WithEvents cmbACS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtW_PBoiler As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As Label
    Private WithEvents cmbTipoGenerazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblPnW As Label
    Friend WithEvents PanelACS_Top As Panel
    Friend WithEvents chkEscludiW As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtAnnoW As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblAnnoW As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents chkSolareTermico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tipImpianto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtVolume As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblVolume As Label
    Friend WithEvents chkRipartisci As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtTargaACS As TextBox
    Friend WithEvents lblTargaACS As Label
End Class

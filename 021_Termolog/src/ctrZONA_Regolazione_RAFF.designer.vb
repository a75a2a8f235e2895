<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrZONA_Regolazione_RAFF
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_Regolazione_RAFF))
        Me.chkRegolazione_Tutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEtaRg = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSistemaControllo_REG = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTipologia_REG = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAltroSistemaControllo_REG = New System.Windows.Forms.TextBox()
        Me.ExpandablePanel_C = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tipSistemaControllo = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipApplicaTutte = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnCopia_Regolazione = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanel_C.SuspendLayout()
        CType(Me.tipSistemaControllo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkRegolazione_Tutte
        '
        resources.ApplyResources(Me.chkRegolazione_Tutte, "chkRegolazione_Tutte")
        Me.chkRegolazione_Tutte.BackColor = System.Drawing.Color.Transparent
        Me.chkRegolazione_Tutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRegolazione_Tutte.Name = "chkRegolazione_Tutte"
        Me.chkRegolazione_Tutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'txtEtaRg
        '
        Me.txtEtaRg.AcceptsReturn = True
        Me.txtEtaRg.BackColor = System.Drawing.SystemColors.Window
        Me.txtEtaRg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEtaRg.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEtaRg, "txtEtaRg")
        Me.txtEtaRg.Name = "txtEtaRg"
        Me.txtEtaRg.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
        Me.txtEtaRg.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Normale_round
        Me.txtEtaRg.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtEtaRg.ValoreMaxValidazione = 0.0R
        Me.txtEtaRg.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'cmbSistemaControllo_REG
        '
        Me.cmbSistemaControllo_REG.DisplayMember = "Text"
        Me.cmbSistemaControllo_REG.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSistemaControllo_REG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSistemaControllo_REG.ForeColor = System.Drawing.Color.Black
        Me.cmbSistemaControllo_REG.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSistemaControllo_REG, "cmbSistemaControllo_REG")
        Me.cmbSistemaControllo_REG.Name = "cmbSistemaControllo_REG"
        Me.cmbSistemaControllo_REG.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'cmbTipologia_REG
        '
        Me.cmbTipologia_REG.DisplayMember = "Text"
        Me.cmbTipologia_REG.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia_REG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia_REG.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia_REG.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologia_REG, "cmbTipologia_REG")
        Me.cmbTipologia_REG.Name = "cmbTipologia_REG"
        Me.cmbTipologia_REG.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'txtAltroSistemaControllo_REG
        '
        resources.ApplyResources(Me.txtAltroSistemaControllo_REG, "txtAltroSistemaControllo_REG")
        Me.txtAltroSistemaControllo_REG.Name = "txtAltroSistemaControllo_REG"
        '
        'ExpandablePanel_C
        '
        resources.ApplyResources(Me.ExpandablePanel_C, "ExpandablePanel_C")
        Me.ExpandablePanel_C.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_C.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanel_C.Controls.Add(Me.Panel8)
        Me.ExpandablePanel_C.Controls.Add(Me.Panel1)
        Me.ExpandablePanel_C.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_C.Name = "ExpandablePanel_C"
        Me.ExpandablePanel_C.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_C.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_C.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_C.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_C.Style.GradientAngle = 90
        Me.ExpandablePanel_C.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_C.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_C.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_C.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_C.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_C.TitleStyle.GradientAngle = 90
        '
        'tipSistemaControllo
        '
        Me.tipSistemaControllo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipSistemaControllo, "tipSistemaControllo")
        Me.tipSistemaControllo.Name = "tipSistemaControllo"
        Me.tipSistemaControllo.TabStop = False
        '
        'tipApplicaTutte
        '
        Me.tipApplicaTutte.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipApplicaTutte, "tipApplicaTutte")
        Me.tipApplicaTutte.Name = "tipApplicaTutte"
        Me.tipApplicaTutte.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.tipSistemaControllo)
        Me.Panel1.Controls.Add(Me.tipApplicaTutte)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkRegolazione_Tutte)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbTipologia_REG)
        Me.Panel1.Controls.Add(Me.txtEtaRg)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmbSistemaControllo_REG)
        Me.Panel1.Controls.Add(Me.txtAltroSistemaControllo_REG)
        Me.Panel1.Name = "Panel1"
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.btnCopia_Regolazione)
        Me.Panel8.Name = "Panel8"
        '
        'btnCopia_Regolazione
        '
        Me.btnCopia_Regolazione.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopia_Regolazione.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnCopia_Regolazione, "btnCopia_Regolazione")
        Me.btnCopia_Regolazione.Name = "btnCopia_Regolazione"
        Me.btnCopia_Regolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnCopia_Regolazione.Symbol = ChrW(&HF00C)
        Me.btnCopia_Regolazione.SymbolColor = System.Drawing.Color.Gray
        '
        'PanelNav
        '
        resources.ApplyResources(Me.PanelNav, "PanelNav")
        Me.PanelNav.BackColor = System.Drawing.Color.White
        Me.PanelNav.Controls.Add(Me.btnNext)
        Me.PanelNav.Controls.Add(Me.btnPrevious)
        Me.PanelNav.Name = "PanelNav"
        '
        'btnNext
        '
        Me.btnNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'ctrZONA_Regolazione_RAFF
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel_C)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrZONA_Regolazione_RAFF"
        Me.ExpandablePanel_C.ResumeLayout(False)
        Me.ExpandablePanel_C.PerformLayout()
        CType(Me.tipSistemaControllo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkRegolazione_Tutte As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtEtaRg As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSistemaControllo_REG As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTipologia_REG As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAltroSistemaControllo_REG As System.Windows.Forms.TextBox
    Friend WithEvents ExpandablePanel_C As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tipApplicaTutte As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipSistemaControllo As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Regolazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrZONA_Regolazione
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrZONA_Regolazione))
        Me.chkRegolazione_Tutte = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckEtaRg_CalcoloAutomatico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtEtaRg_11300 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbInerzia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbPannelliIntegrati_Annegati_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbCaratteristiche_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoRegolazione_11300 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnCopia_Regolazione = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tipTipoRegolazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipApplicaTutte = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelNav = New System.Windows.Forms.Panel()
        Me.btnNext = New DevComponents.DotNetBar.ButtonX()
        Me.btnPrevious = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandablePanel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tipTipoRegolazione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkRegolazione_Tutte
        '
        resources.ApplyResources(Me.chkRegolazione_Tutte, "chkRegolazione_Tutte")
        Me.chkRegolazione_Tutte.BackColor = System.Drawing.Color.Transparent
        Me.chkRegolazione_Tutte.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRegolazione_Tutte.Name = "chkRegolazione_Tutte"
        Me.chkRegolazione_Tutte.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'CheckEtaRg_CalcoloAutomatico
        '
        resources.ApplyResources(Me.CheckEtaRg_CalcoloAutomatico, "CheckEtaRg_CalcoloAutomatico")
        Me.CheckEtaRg_CalcoloAutomatico.BackColor = System.Drawing.Color.White
        Me.CheckEtaRg_CalcoloAutomatico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckEtaRg_CalcoloAutomatico.Name = "CheckEtaRg_CalcoloAutomatico"
        Me.CheckEtaRg_CalcoloAutomatico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtEtaRg_11300
        '
        Me.txtEtaRg_11300.AcceptsReturn = True
        Me.txtEtaRg_11300.BackColor = System.Drawing.SystemColors.Window
        Me.txtEtaRg_11300.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEtaRg_11300, "txtEtaRg_11300")
        Me.txtEtaRg_11300.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEtaRg_11300.Name = "txtEtaRg_11300"
        Me.txtEtaRg_11300.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtEtaRg_11300.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Matematico
        Me.txtEtaRg_11300.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.FormattatoRealtime
        Me.txtEtaRg_11300.ValoreMaxValidazione = 0R
        Me.txtEtaRg_11300.ValoreMinValidazione = 0R
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'cmbInerzia
        '
        Me.cmbInerzia.DisplayMember = "Text"
        Me.cmbInerzia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbInerzia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbInerzia, "cmbInerzia")
        Me.cmbInerzia.ForeColor = System.Drawing.Color.Black
        Me.cmbInerzia.FormattingEnabled = True
        Me.cmbInerzia.Name = "cmbInerzia"
        Me.cmbInerzia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbPannelliIntegrati_Annegati_11300
        '
        Me.cmbPannelliIntegrati_Annegati_11300.DisplayMember = "Text"
        Me.cmbPannelliIntegrati_Annegati_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPannelliIntegrati_Annegati_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPannelliIntegrati_Annegati_11300, "cmbPannelliIntegrati_Annegati_11300")
        Me.cmbPannelliIntegrati_Annegati_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbPannelliIntegrati_Annegati_11300.FormattingEnabled = True
        Me.cmbPannelliIntegrati_Annegati_11300.Name = "cmbPannelliIntegrati_Annegati_11300"
        Me.cmbPannelliIntegrati_Annegati_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbCaratteristiche_11300
        '
        Me.cmbCaratteristiche_11300.DisplayMember = "Text"
        Me.cmbCaratteristiche_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaratteristiche_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCaratteristiche_11300, "cmbCaratteristiche_11300")
        Me.cmbCaratteristiche_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbCaratteristiche_11300.FormattingEnabled = True
        Me.cmbCaratteristiche_11300.Name = "cmbCaratteristiche_11300"
        Me.cmbCaratteristiche_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoRegolazione_11300
        '
        Me.cmbTipoRegolazione_11300.DisplayMember = "Text"
        Me.cmbTipoRegolazione_11300.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoRegolazione_11300.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoRegolazione_11300, "cmbTipoRegolazione_11300")
        Me.cmbTipoRegolazione_11300.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoRegolazione_11300.FormattingEnabled = True
        Me.cmbTipoRegolazione_11300.Name = "cmbTipoRegolazione_11300"
        Me.cmbTipoRegolazione_11300.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'ExpandablePanel1
        '
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel1.Controls.Add(Me.Panel8)
        Me.ExpandablePanel1.Controls.Add(Me.Panel1)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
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
        Me.btnCopia_Regolazione.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        resources.ApplyResources(Me.btnCopia_Regolazione, "btnCopia_Regolazione")
        Me.btnCopia_Regolazione.Name = "btnCopia_Regolazione"
        Me.btnCopia_Regolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCopia_Regolazione.Symbol = ChrW(&HF00C)
        Me.btnCopia_Regolazione.SymbolColor = System.Drawing.Color.Gray
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtEtaRg_11300)
        Me.Panel1.Controls.Add(Me.tipTipoRegolazione)
        Me.Panel1.Controls.Add(Me.tipApplicaTutte)
        Me.Panel1.Controls.Add(Me.cmbInerzia)
        Me.Panel1.Controls.Add(Me.cmbPannelliIntegrati_Annegati_11300)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbCaratteristiche_11300)
        Me.Panel1.Controls.Add(Me.chkRegolazione_Tutte)
        Me.Panel1.Controls.Add(Me.cmbTipoRegolazione_11300)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.CheckEtaRg_CalcoloAutomatico)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tipTipoRegolazione
        '
        Me.tipTipoRegolazione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTipoRegolazione, "tipTipoRegolazione")
        Me.tipTipoRegolazione.Name = "tipTipoRegolazione"
        Me.tipTipoRegolazione.TabStop = False
        '
        'tipApplicaTutte
        '
        Me.tipApplicaTutte.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipApplicaTutte, "tipApplicaTutte")
        Me.tipApplicaTutte.Name = "tipApplicaTutte"
        Me.tipApplicaTutte.TabStop = False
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
        Me.btnNext.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnNext.Symbol = ChrW(&HF061)
        Me.btnNext.SymbolColor = System.Drawing.Color.Gray
        '
        'btnPrevious
        '
        Me.btnPrevious.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrevious.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnPrevious.Symbol = ChrW(&HF060)
        Me.btnPrevious.SymbolColor = System.Drawing.Color.Gray
        '
        'ctrZONA_Regolazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Controls.Add(Me.PanelNav)
        Me.Name = "ctrZONA_Regolazione"
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.ExpandablePanel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tipTipoRegolazione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipApplicaTutte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkRegolazione_Tutte As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckEtaRg_CalcoloAutomatico As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents txtEtaRg_11300 As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoRegolazione_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCaratteristiche_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPannelliIntegrati_Annegati_11300 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbInerzia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tipApplicaTutte As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipTipoRegolazione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCopia_Regolazione As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelNav As System.Windows.Forms.Panel
    Friend WithEvents btnNext As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPrevious As DevComponents.DotNetBar.ButtonX

End Class

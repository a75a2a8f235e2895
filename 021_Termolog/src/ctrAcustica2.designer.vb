<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAcustica2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAcustica2))
        Me.TableLayoutPanelBase = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtM = New RensaTra.Controlli.LogicalHighlighted()
        Me.txtS = New RensaTra.Controlli.LogicalHighlighted()
        Me.chkDoppia = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkLeggera = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblLeggera = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkRivestimento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblFormulaRw = New System.Windows.Forms.Label()
        Me.cmbFormuleRw = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblintercapedine_um = New System.Windows.Forms.Label()
        Me.lblintercapedine = New System.Windows.Forms.Label()
        Me.lblspessorepannello = New System.Windows.Forms.Label()
        Me.lblspessorepannello_um = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFormulaLn = New System.Windows.Forms.Label()
        Me.cmbFormuleLnw = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblLnw = New System.Windows.Forms.Label()
        Me.lblLnw_um = New System.Windows.Forms.Label()
        Me.txtd = New System.Windows.Forms.TextBox()
        Me.txte = New System.Windows.Forms.TextBox()
        Me.txtrw = New System.Windows.Forms.TextBox()
        Me.txtlnw = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtA = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.chkAcustica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.CtrFrequenze1 = New Termolog.ctrAcustica_RispostaInFrequenza()
        Me.PanelCalcolo = New System.Windows.Forms.Panel()
        Me.PanelDemo = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelDemo_Warning = New System.Windows.Forms.Panel()
        Me.PanelCalcolo_Formule = New System.Windows.Forms.Panel()
        Me.ExpandablePanel_Ln = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbMetodoLnw = New RensaTra.Controlli.LogicalHighlighted()
        Me.ExpandablePanel_DeltaRw = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbCaratteristicaStruttura = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologia = New System.Windows.Forms.Label()
        Me.lblTipoIsol = New System.Windows.Forms.Label()
        Me.cmbTipoIsol = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblAncoraggi = New System.Windows.Forms.Label()
        Me.chkAncoraggi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblRivestimentoS = New System.Windows.Forms.Label()
        Me.lbld = New System.Windows.Forms.Label()
        Me.lblRivestimento = New System.Windows.Forms.Label()
        Me.cmbRivestimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtdRiv = New System.Windows.Forms.TextBox()
        Me.txtsRiv = New System.Windows.Forms.TextBox()
        Me.lblAreColla = New System.Windows.Forms.Label()
        Me.txtAreaColla = New System.Windows.Forms.TextBox()
        Me.lblRivestimento_UM_s = New System.Windows.Forms.Label()
        Me.lbl_um_d = New System.Windows.Forms.Label()
        Me.lblRivestimentoR = New System.Windows.Forms.Label()
        Me.lblRivestimentoM = New System.Windows.Forms.Label()
        Me.txtRigidità = New System.Windows.Forms.TextBox()
        Me.txtmRiv = New System.Windows.Forms.TextBox()
        Me.lblRivestimento_UM_r = New System.Windows.Forms.Label()
        Me.lblRivestimento_UM_M = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbResiliente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtDeltaRw = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMassaM1 = New System.Windows.Forms.TextBox()
        Me.txtf0 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ExpandablePanel_Rw = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbMetodoRw = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMassaM2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelBase.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelCalcolo.SuspendLayout()
        Me.PanelDemo.SuspendLayout()
        Me.ExpandablePanel_Ln.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ExpandablePanel_DeltaRw.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ExpandablePanel_Rw.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelBase
        '
        resources.ApplyResources(Me.TableLayoutPanelBase, "TableLayoutPanelBase")
        Me.TableLayoutPanelBase.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanelBase.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanelBase.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanelBase.Controls.Add(Me.Label6, 2, 1)
        Me.TableLayoutPanelBase.Controls.Add(Me.txtM, 1, 0)
        Me.TableLayoutPanelBase.Controls.Add(Me.txtS, 1, 1)
        Me.TableLayoutPanelBase.Controls.Add(Me.chkDoppia, 1, 2)
        Me.TableLayoutPanelBase.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanelBase.Controls.Add(Me.chkLeggera, 1, 3)
        Me.TableLayoutPanelBase.Controls.Add(Me.lblLeggera, 0, 3)
        Me.TableLayoutPanelBase.Controls.Add(Me.Label13, 0, 4)
        Me.TableLayoutPanelBase.Controls.Add(Me.chkRivestimento, 1, 4)
        Me.TableLayoutPanelBase.Name = "TableLayoutPanelBase"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtM
        '
        resources.ApplyResources(Me.txtM, "txtM")
        Me.txtM.BackColor = System.Drawing.Color.White
        Me.txtM.Highlighted = False
        Me.txtM.Name = "txtM"
        Me.txtM.TipDistanza = 5
        Me.txtM.TipVisibile = False
        '
        'txtS
        '
        resources.ApplyResources(Me.txtS, "txtS")
        Me.txtS.BackColor = System.Drawing.Color.White
        Me.txtS.Name = "txtS"
        Me.txtS.TipDistanza = 5
        Me.txtS.TipVisibile = False
        '
        'chkDoppia
        '
        resources.ApplyResources(Me.chkDoppia, "chkDoppia")
        '
        '
        '
        Me.chkDoppia.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDoppia.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkDoppia.FocusCuesEnabled = False
        Me.chkDoppia.Name = "chkDoppia"
        Me.chkDoppia.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkLeggera
        '
        resources.ApplyResources(Me.chkLeggera, "chkLeggera")
        '
        '
        '
        Me.chkLeggera.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkLeggera.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkLeggera.FocusCuesEnabled = False
        Me.chkLeggera.Name = "chkLeggera"
        Me.chkLeggera.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblLeggera
        '
        resources.ApplyResources(Me.lblLeggera, "lblLeggera")
        Me.lblLeggera.Name = "lblLeggera"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'chkRivestimento
        '
        resources.ApplyResources(Me.chkRivestimento, "chkRivestimento")
        '
        '
        '
        Me.chkRivestimento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRivestimento.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkRivestimento.FocusCuesEnabled = False
        Me.chkRivestimento.Name = "chkRivestimento"
        Me.chkRivestimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblFormulaRw
        '
        resources.ApplyResources(Me.lblFormulaRw, "lblFormulaRw")
        Me.lblFormulaRw.Name = "lblFormulaRw"
        '
        'cmbFormuleRw
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbFormuleRw, 2)
        resources.ApplyResources(Me.cmbFormuleRw, "cmbFormuleRw")
        Me.cmbFormuleRw.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFormuleRw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormuleRw.ForeColor = System.Drawing.Color.Black
        Me.cmbFormuleRw.Name = "cmbFormuleRw"
        '
        'lblintercapedine_um
        '
        resources.ApplyResources(Me.lblintercapedine_um, "lblintercapedine_um")
        Me.lblintercapedine_um.Name = "lblintercapedine_um"
        '
        'lblintercapedine
        '
        resources.ApplyResources(Me.lblintercapedine, "lblintercapedine")
        Me.lblintercapedine.Name = "lblintercapedine"
        '
        'lblspessorepannello
        '
        resources.ApplyResources(Me.lblspessorepannello, "lblspessorepannello")
        Me.lblspessorepannello.Name = "lblspessorepannello"
        '
        'lblspessorepannello_um
        '
        resources.ApplyResources(Me.lblspessorepannello_um, "lblspessorepannello_um")
        Me.lblspessorepannello_um.Name = "lblspessorepannello_um"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblFormulaLn
        '
        resources.ApplyResources(Me.lblFormulaLn, "lblFormulaLn")
        Me.lblFormulaLn.Name = "lblFormulaLn"
        '
        'cmbFormuleLnw
        '
        Me.cmbFormuleLnw.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.cmbFormuleLnw, "cmbFormuleLnw")
        Me.cmbFormuleLnw.Name = "cmbFormuleLnw"
        '
        'lblLnw
        '
        resources.ApplyResources(Me.lblLnw, "lblLnw")
        Me.lblLnw.Name = "lblLnw"
        '
        'lblLnw_um
        '
        resources.ApplyResources(Me.lblLnw_um, "lblLnw_um")
        Me.lblLnw_um.Name = "lblLnw_um"
        '
        'txtd
        '
        resources.ApplyResources(Me.txtd, "txtd")
        Me.txtd.BackColor = System.Drawing.Color.White
        Me.txtd.Name = "txtd"
        '
        'txte
        '
        resources.ApplyResources(Me.txte, "txte")
        Me.txte.BackColor = System.Drawing.Color.White
        Me.txte.Name = "txte"
        '
        'txtrw
        '
        resources.ApplyResources(Me.txtrw, "txtrw")
        Me.txtrw.BackColor = System.Drawing.Color.White
        Me.txtrw.Name = "txtrw"
        '
        'txtlnw
        '
        resources.ApplyResources(Me.txtlnw, "txtlnw")
        Me.txtlnw.BackColor = System.Drawing.Color.White
        Me.txtlnw.Name = "txtlnw"
        '
        'txtA
        '
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.BackColor = System.Drawing.Color.White
        Me.txtA.Name = "txtA"
        Me.txtA.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtA, resources.GetString("txtA.ToolTip"))
        '
        'txtX
        '
        resources.ApplyResources(Me.txtX, "txtX")
        Me.txtX.BackColor = System.Drawing.Color.White
        Me.txtX.Name = "txtX"
        Me.txtX.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtX, resources.GetString("txtX.ToolTip"))
        '
        'SymbolBox1
        '
        resources.ApplyResources(Me.SymbolBox1, "SymbolBox1")
        '
        '
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SymbolBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Symbol = "59509"
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, resources.GetString("SymbolBox1.ToolTip"))
        '
        'PanelTop
        '
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Controls.Add(Me.chkAcustica)
        Me.PanelTop.Name = "PanelTop"
        '
        'chkAcustica
        '
        resources.ApplyResources(Me.chkAcustica, "chkAcustica")
        '
        '
        '
        Me.chkAcustica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAcustica.FocusCuesEnabled = False
        Me.chkAcustica.Name = "chkAcustica"
        Me.chkAcustica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.CtrFrequenze1)
        Me.PanelMain.Controls.Add(Me.PanelCalcolo)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'CtrFrequenze1
        '
        Me.CtrFrequenze1.BackColor = System.Drawing.Color.White
        Me.CtrFrequenze1.DatiAcustici = Nothing
        resources.ApplyResources(Me.CtrFrequenze1, "CtrFrequenze1")
        Me.CtrFrequenze1.FonoAssorbente = False
        Me.CtrFrequenze1.LnWcalcolato = 0.0R
        Me.CtrFrequenze1.LWPartenza = 0.0R
        Me.CtrFrequenze1.Massa = 0.0R
        Me.CtrFrequenze1.Modificato = False
        Me.CtrFrequenze1.Name = "CtrFrequenze1"
        Me.CtrFrequenze1.nomeColonna1 = Nothing
        Me.CtrFrequenze1.RWcalcolato = 0.0R
        Me.CtrFrequenze1.RWpartenza = 0.0R
        Me.CtrFrequenze1.Semplice = False
        Me.CtrFrequenze1.Solaio = False
        Me.CtrFrequenze1.SoloGrafico = False
        Me.CtrFrequenze1.SommaScarti = 0.0R
        '
        'PanelCalcolo
        '
        resources.ApplyResources(Me.PanelCalcolo, "PanelCalcolo")
        Me.PanelCalcolo.Controls.Add(Me.PanelDemo)
        Me.PanelCalcolo.Controls.Add(Me.PanelCalcolo_Formule)
        Me.PanelCalcolo.Controls.Add(Me.ExpandablePanel_Ln)
        Me.PanelCalcolo.Controls.Add(Me.ExpandablePanel_DeltaRw)
        Me.PanelCalcolo.Controls.Add(Me.ExpandablePanel_Rw)
        Me.PanelCalcolo.Controls.Add(Me.TableLayoutPanelBase)
        Me.PanelCalcolo.Name = "PanelCalcolo"
        '
        'PanelDemo
        '
        resources.ApplyResources(Me.PanelDemo, "PanelDemo")
        Me.PanelDemo.Controls.Add(Me.Label8)
        Me.PanelDemo.Controls.Add(Me.PanelDemo_Warning)
        Me.PanelDemo.Name = "PanelDemo"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'PanelDemo_Warning
        '
        Me.PanelDemo_Warning.BackgroundImage = My.Resources.Resources.warning_n
        resources.ApplyResources(Me.PanelDemo_Warning, "PanelDemo_Warning")
        Me.PanelDemo_Warning.Name = "PanelDemo_Warning"
        '
        'PanelCalcolo_Formule
        '
        resources.ApplyResources(Me.PanelCalcolo_Formule, "PanelCalcolo_Formule")
        Me.PanelCalcolo_Formule.Name = "PanelCalcolo_Formule"
        '
        'ExpandablePanel_Ln
        '
        Me.ExpandablePanel_Ln.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanel_Ln, "ExpandablePanel_Ln")
        '
        '
        '
        Me.ExpandablePanel_Ln.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_Ln.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ExpandablePanel_Ln.Controls.Add(Me.TableLayoutPanel3)
        Me.ExpandablePanel_Ln.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_Ln.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_Ln.Name = "ExpandablePanel_Ln"
        '
        '
        '
        Me.ExpandablePanel_Ln.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ln.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ln.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_Ln.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_Ln.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanel_Ln.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Ln.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Ln.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_Ln.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_Ln.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_Ln.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.Controls.Add(Me.lblLnw_um, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblLnw, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbFormuleLnw, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblFormulaLn, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbMetodoLnw, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtlnw, 1, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'cmbMetodoLnw
        '
        resources.ApplyResources(Me.cmbMetodoLnw, "cmbMetodoLnw")
        Me.cmbMetodoLnw.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.SetColumnSpan(Me.cmbMetodoLnw, 3)
        Me.cmbMetodoLnw.Highlighted = False
        Me.cmbMetodoLnw.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbMetodoLnw.Name = "cmbMetodoLnw"
        Me.cmbMetodoLnw.TipVisibile = False
        '
        'ExpandablePanel_DeltaRw
        '
        Me.ExpandablePanel_DeltaRw.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanel_DeltaRw, "ExpandablePanel_DeltaRw")
        '
        '
        '
        Me.ExpandablePanel_DeltaRw.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_DeltaRw.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ExpandablePanel_DeltaRw.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanel_DeltaRw.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_DeltaRw.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_DeltaRw.Name = "ExpandablePanel_DeltaRw"
        '
        '
        '
        Me.ExpandablePanel_DeltaRw.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DeltaRw.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DeltaRw.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_DeltaRw.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_DeltaRw.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanel_DeltaRw.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_DeltaRw.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_DeltaRw.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_DeltaRw.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_DeltaRw.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_DeltaRw.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.cmbCaratteristicaStruttura, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTipologia, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTipoIsol, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbTipoIsol, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAncoraggi, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAncoraggi, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimentoS, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lbld, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimento, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbRivestimento, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtdRiv, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtsRiv, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAreColla, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAreaColla, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimento_UM_s, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_um_d, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimentoR, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimentoM, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRigidità, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtmRiv, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimento_UM_r, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRivestimento_UM_M, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbResiliente, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDeltaRw, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMassaM1, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtf0, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.txtA, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtX, 1, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cmbCaratteristicaStruttura
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbCaratteristicaStruttura, 2)
        resources.ApplyResources(Me.cmbCaratteristicaStruttura, "cmbCaratteristicaStruttura")
        Me.cmbCaratteristicaStruttura.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCaratteristicaStruttura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaratteristicaStruttura.DropDownWidth = 400
        Me.cmbCaratteristicaStruttura.ForeColor = System.Drawing.Color.Black
        Me.cmbCaratteristicaStruttura.FormattingEnabled = True
        Me.cmbCaratteristicaStruttura.Name = "cmbCaratteristicaStruttura"
        '
        'lblTipologia
        '
        resources.ApplyResources(Me.lblTipologia, "lblTipologia")
        Me.lblTipologia.Name = "lblTipologia"
        '
        'lblTipoIsol
        '
        resources.ApplyResources(Me.lblTipoIsol, "lblTipoIsol")
        Me.lblTipoIsol.Name = "lblTipoIsol"
        '
        'cmbTipoIsol
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbTipoIsol, 2)
        resources.ApplyResources(Me.cmbTipoIsol, "cmbTipoIsol")
        Me.cmbTipoIsol.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoIsol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoIsol.DropDownWidth = 400
        Me.cmbTipoIsol.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoIsol.FormattingEnabled = True
        Me.cmbTipoIsol.Name = "cmbTipoIsol"
        '
        'lblAncoraggi
        '
        resources.ApplyResources(Me.lblAncoraggi, "lblAncoraggi")
        Me.lblAncoraggi.Name = "lblAncoraggi"
        '
        'chkAncoraggi
        '
        resources.ApplyResources(Me.chkAncoraggi, "chkAncoraggi")
        '
        '
        '
        Me.chkAncoraggi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAncoraggi.CheckSignSize = New System.Drawing.Size(16, 16)
        Me.chkAncoraggi.FocusCuesEnabled = False
        Me.chkAncoraggi.Name = "chkAncoraggi"
        Me.chkAncoraggi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        '
        'lblRivestimentoS
        '
        resources.ApplyResources(Me.lblRivestimentoS, "lblRivestimentoS")
        Me.lblRivestimentoS.Name = "lblRivestimentoS"
        '
        'lbld
        '
        resources.ApplyResources(Me.lbld, "lbld")
        Me.lbld.Name = "lbld"
        '
        'lblRivestimento
        '
        resources.ApplyResources(Me.lblRivestimento, "lblRivestimento")
        Me.lblRivestimento.Name = "lblRivestimento"
        '
        'cmbRivestimento
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbRivestimento, 2)
        resources.ApplyResources(Me.cmbRivestimento, "cmbRivestimento")
        Me.cmbRivestimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRivestimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivestimento.DropDownWidth = 400
        Me.cmbRivestimento.ForeColor = System.Drawing.Color.Black
        Me.cmbRivestimento.FormattingEnabled = True
        Me.cmbRivestimento.Name = "cmbRivestimento"
        '
        'txtdRiv
        '
        resources.ApplyResources(Me.txtdRiv, "txtdRiv")
        Me.txtdRiv.BackColor = System.Drawing.Color.White
        Me.txtdRiv.Name = "txtdRiv"
        '
        'txtsRiv
        '
        resources.ApplyResources(Me.txtsRiv, "txtsRiv")
        Me.txtsRiv.BackColor = System.Drawing.Color.White
        Me.txtsRiv.Name = "txtsRiv"
        '
        'lblAreColla
        '
        resources.ApplyResources(Me.lblAreColla, "lblAreColla")
        Me.lblAreColla.Name = "lblAreColla"
        '
        'txtAreaColla
        '
        resources.ApplyResources(Me.txtAreaColla, "txtAreaColla")
        Me.txtAreaColla.BackColor = System.Drawing.Color.White
        Me.txtAreaColla.Name = "txtAreaColla"
        '
        'lblRivestimento_UM_s
        '
        resources.ApplyResources(Me.lblRivestimento_UM_s, "lblRivestimento_UM_s")
        Me.lblRivestimento_UM_s.Name = "lblRivestimento_UM_s"
        '
        'lbl_um_d
        '
        resources.ApplyResources(Me.lbl_um_d, "lbl_um_d")
        Me.lbl_um_d.Name = "lbl_um_d"
        '
        'lblRivestimentoR
        '
        resources.ApplyResources(Me.lblRivestimentoR, "lblRivestimentoR")
        Me.lblRivestimentoR.Name = "lblRivestimentoR"
        '
        'lblRivestimentoM
        '
        resources.ApplyResources(Me.lblRivestimentoM, "lblRivestimentoM")
        Me.lblRivestimentoM.Name = "lblRivestimentoM"
        '
        'txtRigidità
        '
        resources.ApplyResources(Me.txtRigidità, "txtRigidità")
        Me.txtRigidità.BackColor = System.Drawing.Color.White
        Me.txtRigidità.Name = "txtRigidità"
        '
        'txtmRiv
        '
        resources.ApplyResources(Me.txtmRiv, "txtmRiv")
        Me.txtmRiv.BackColor = System.Drawing.Color.White
        Me.txtmRiv.Name = "txtmRiv"
        '
        'lblRivestimento_UM_r
        '
        resources.ApplyResources(Me.lblRivestimento_UM_r, "lblRivestimento_UM_r")
        Me.lblRivestimento_UM_r.Name = "lblRivestimento_UM_r"
        '
        'lblRivestimento_UM_M
        '
        resources.ApplyResources(Me.lblRivestimento_UM_M, "lblRivestimento_UM_M")
        Me.lblRivestimento_UM_M.Name = "lblRivestimento_UM_M"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'cmbResiliente
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbResiliente, 2)
        resources.ApplyResources(Me.cmbResiliente, "cmbResiliente")
        Me.cmbResiliente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbResiliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResiliente.DropDownWidth = 400
        Me.cmbResiliente.ForeColor = System.Drawing.Color.Black
        Me.cmbResiliente.FormattingEnabled = True
        Me.cmbResiliente.Name = "cmbResiliente"
        '
        'txtDeltaRw
        '
        resources.ApplyResources(Me.txtDeltaRw, "txtDeltaRw")
        Me.txtDeltaRw.BackColor = System.Drawing.Color.White
        Me.txtDeltaRw.Name = "txtDeltaRw"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtMassaM1
        '
        resources.ApplyResources(Me.txtMassaM1, "txtMassaM1")
        Me.txtMassaM1.BackColor = System.Drawing.Color.White
        Me.txtMassaM1.Name = "txtMassaM1"
        '
        'txtf0
        '
        resources.ApplyResources(Me.txtf0, "txtf0")
        Me.txtf0.BackColor = System.Drawing.Color.White
        Me.txtf0.Name = "txtf0"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'ExpandablePanel_Rw
        '
        Me.ExpandablePanel_Rw.AnimationTime = 0
        resources.ApplyResources(Me.ExpandablePanel_Rw, "ExpandablePanel_Rw")
        '
        '
        '
        Me.ExpandablePanel_Rw.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_Rw.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.ExpandablePanel_Rw.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanel_Rw.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_Rw.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_Rw.Name = "ExpandablePanel_Rw"
        '
        '
        '
        Me.ExpandablePanel_Rw.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Rw.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Rw.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_Rw.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_Rw.Style.GradientAngle = 90
        '
        '
        '
        Me.ExpandablePanel_Rw.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_Rw.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_Rw.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_Rw.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_Rw.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_Rw.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.Controls.Add(Me.cmbMetodoRw, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblspessorepannello_um, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblspessorepannello, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblintercapedine_um, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbFormuleRw, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblintercapedine, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFormulaRw, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtd, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txte, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtrw, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.SymbolBox1, 3, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'cmbMetodoRw
        '
        Me.cmbMetodoRw.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbMetodoRw, 4)
        resources.ApplyResources(Me.cmbMetodoRw, "cmbMetodoRw")
        Me.cmbMetodoRw.Highlighted = False
        Me.cmbMetodoRw.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.Combo
        Me.cmbMetodoRw.Name = "cmbMetodoRw"
        Me.cmbMetodoRw.TipDistanza = 5
        Me.cmbMetodoRw.TipVisibile = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtMassaM2
        '
        resources.ApplyResources(Me.txtMassaM2, "txtMassaM2")
        Me.txtMassaM2.BackColor = System.Drawing.Color.White
        Me.txtMassaM2.Name = "txtMassaM2"
        '
        'ctrAcustica2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "ctrAcustica2"
        Me.TableLayoutPanelBase.ResumeLayout(False)
        Me.TableLayoutPanelBase.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelCalcolo.ResumeLayout(False)
        Me.PanelCalcolo.PerformLayout()
        Me.PanelDemo.ResumeLayout(False)
        Me.ExpandablePanel_Ln.ResumeLayout(False)
        Me.ExpandablePanel_Ln.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ExpandablePanel_DeltaRw.ResumeLayout(False)
        Me.ExpandablePanel_DeltaRw.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpandablePanel_Rw.ResumeLayout(False)
        Me.ExpandablePanel_Rw.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanelBase As TableLayoutPanel
    Friend WithEvents lblFormulaRw As Label
    Friend WithEvents cmbFormuleRw As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblintercapedine_um As Label
    Friend WithEvents lblintercapedine As Label
    Friend WithEvents lblspessorepannello As Label
    Friend WithEvents lblspessorepannello_um As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblFormulaLn As Label
    Friend WithEvents cmbFormuleLnw As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblLnw As Label
    Friend WithEvents lblLnw_um As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents chkDoppia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkLeggera As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CtrFrequenze1 As ctrAcustica_RispostaInFrequenza
    Friend WithEvents cmbMetodoLnw As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtM As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtS As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents cmbMetodoRw As RensaTra.Controlli.LogicalHighlighted
    Friend WithEvents txtd As TextBox
    Friend WithEvents txte As TextBox
    Friend WithEvents txtrw As TextBox
    Friend WithEvents txtlnw As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PanelTop As Panel
    Friend WithEvents chkAcustica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelMain As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents lblLeggera As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents PanelCalcolo As Panel
    Friend WithEvents ExpandablePanel_Ln As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_Rw As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelDemo As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents PanelDemo_Warning As Panel
    Friend WithEvents PanelCalcolo_Formule As Panel
    Friend WithEvents ExpandablePanel_DeltaRw As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblTipologia As Label
    Friend WithEvents cmbCaratteristicaStruttura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipoIsol As Label
    Friend WithEvents cmbTipoIsol As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblAncoraggi As Label
    Friend WithEvents chkAncoraggi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblRivestimentoR As Label
    Friend WithEvents lblRivestimentoM As Label
    Friend WithEvents lblRivestimentoS As Label
    Friend WithEvents lbld As Label
    Friend WithEvents lblRivestimento As Label
    Friend WithEvents cmbRivestimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtRigidità As TextBox
    Friend WithEvents txtmRiv As TextBox
    Friend WithEvents txtdRiv As TextBox
    Friend WithEvents txtsRiv As TextBox
    Friend WithEvents lblAreColla As Label
    Friend WithEvents txtAreaColla As TextBox
    Friend WithEvents txtDeltaRw As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents chkRivestimento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblRivestimento_UM_s As Label
    Friend WithEvents lblRivestimento_UM_r As Label
    Friend WithEvents lblRivestimento_UM_M As Label
    Friend WithEvents lbl_um_d As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents cmbResiliente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtMassaM1 As TextBox
    Friend WithEvents txtf0 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtMassaM2 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtA As TextBox
    Friend WithEvents txtX As TextBox
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIMPIANTO_UTA
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIMPIANTO_UTA))
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.cmb2014_SIC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmb2014_SIH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmb2014_Servizio = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpandablePanel2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNomeScenario = New RensaTra.Controlli.LogicalTextBox()
        Me.lblNomeScenario = New System.Windows.Forms.Label()
        Me.PanelRecuperoCalore = New System.Windows.Forms.Panel()
        Me.txtRecuperoCalore_EfficienzaNom = New RensaTra.Controlli.LogicalTextBox()
        Me.lblEffNom = New System.Windows.Forms.Label()
        Me.lblRendim = New System.Windows.Forms.Label()
        Me.lblEffNom2 = New System.Windows.Forms.Label()
        Me.gridRecuperoCalore_Rendimenti = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.cmbRecuperoCalore_Scelta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRecuperoCalore_PortatNom = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkRecuperoCalore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVentilatoreRipresa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkVentilatoreMandata = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelUmidificazione = New System.Windows.Forms.Panel()
        Me.tipTipoUm = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.TipUm = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbTipoUm = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtUmidificazione_Efficienza = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCodice = New RensaTra.Controlli.LogicalTextBox()
        Me.txtAnnoInstallazione = New RensaTra.Controlli.LogicalTextBox()
        Me.PanelRiscaldamento = New System.Windows.Forms.Panel()
        Me.cmbPreRiscPostRisc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.chkPreRiscPostRisc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelRaffrescamento = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPortataAriaRichiesta_Raff = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbPreRaff = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.chkPreRaff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblcodice = New System.Windows.Forms.Label()
        Me.chkUmido = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LblAnno = New System.Windows.Forms.Label()
        Me.chkDeUmido = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.gridVentilatoreRipresa = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.gridVentilatoreMandata = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ExpandablePanel1.SuspendLayout()
        Me.ExpandablePanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelRecuperoCalore.SuspendLayout()
        CType(Me.gridRecuperoCalore_Rendimenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUmidificazione.SuspendLayout()
        CType(Me.tipTipoUm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipUm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRiscaldamento.SuspendLayout()
        Me.PanelRaffrescamento.SuspendLayout()
        CType(Me.gridVentilatoreRipresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridVentilatoreMandata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandablePanel1
        '
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        '
        '
        '
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel1.Controls.Add(Me.cmb2014_SIC)
        Me.ExpandablePanel1.Controls.Add(Me.Label9)
        Me.ExpandablePanel1.Controls.Add(Me.cmb2014_SIH)
        Me.ExpandablePanel1.Controls.Add(Me.Label6)
        Me.ExpandablePanel1.Controls.Add(Me.cmb2014_Servizio)
        Me.ExpandablePanel1.Controls.Add(Me.Label5)
        Me.ExpandablePanel1.Controls.Add(Me.txtNome)
        Me.ExpandablePanel1.Controls.Add(Me.Label1)
        '
        '
        '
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
        'cmb2014_SIC
        '
        Me.cmb2014_SIC.DisplayMember = "Text"
        Me.cmb2014_SIC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_SIC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_SIC, "cmb2014_SIC")
        Me.cmb2014_SIC.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_SIC.FormattingEnabled = True
        Me.cmb2014_SIC.Name = "cmb2014_SIC"
        Me.cmb2014_SIC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'cmb2014_SIH
        '
        Me.cmb2014_SIH.DisplayMember = "Text"
        Me.cmb2014_SIH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_SIH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_SIH, "cmb2014_SIH")
        Me.cmb2014_SIH.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_SIH.FormattingEnabled = True
        Me.cmb2014_SIH.Name = "cmb2014_SIH"
        Me.cmb2014_SIH.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'cmb2014_Servizio
        '
        Me.cmb2014_Servizio.DisplayMember = "Text"
        Me.cmb2014_Servizio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb2014_Servizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmb2014_Servizio, "cmb2014_Servizio")
        Me.cmb2014_Servizio.ForeColor = System.Drawing.Color.Black
        Me.cmb2014_Servizio.FormattingEnabled = True
        Me.cmb2014_Servizio.Name = "cmb2014_Servizio"
        Me.cmb2014_Servizio.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'ExpandablePanel2
        '
        resources.ApplyResources(Me.ExpandablePanel2, "ExpandablePanel2")
        '
        '
        '
        Me.ExpandablePanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel2.Controls.Add(Me.TableLayoutPanel1)
        '
        '
        '
        Me.ExpandablePanel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel2.Name = "ExpandablePanel2"
        Me.ExpandablePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel2.Style.GradientAngle = 90
        Me.ExpandablePanel2.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel2.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel2.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel2.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel2.TitleStyle.GradientAngle = 90
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.Controls.Add(Me.txtNomeScenario, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNomeScenario, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelRecuperoCalore, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRecuperoCalore, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkVentilatoreRipresa, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkVentilatoreMandata, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelUmidificazione, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCodice, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAnnoInstallazione, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelRiscaldamento, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelRaffrescamento, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcodice, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chkUmido, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAnno, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDeUmido, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.gridVentilatoreRipresa, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.gridVentilatoreMandata, 1, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'txtNomeScenario
        '
        Me.txtNomeScenario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtNomeScenario, "txtNomeScenario")
        Me.txtNomeScenario.Name = "txtNomeScenario"
        Me.txtNomeScenario.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNomeScenario.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNomeScenario.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtNomeScenario.ValoreMaxValidazione = 0R
        Me.txtNomeScenario.ValoreMinValidazione = 0R
        '
        'lblNomeScenario
        '
        resources.ApplyResources(Me.lblNomeScenario, "lblNomeScenario")
        Me.lblNomeScenario.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeScenario.Name = "lblNomeScenario"
        '
        'PanelRecuperoCalore
        '
        resources.ApplyResources(Me.PanelRecuperoCalore, "PanelRecuperoCalore")
        Me.PanelRecuperoCalore.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelRecuperoCalore, 2)
        Me.PanelRecuperoCalore.Controls.Add(Me.txtRecuperoCalore_EfficienzaNom)
        Me.PanelRecuperoCalore.Controls.Add(Me.lblEffNom)
        Me.PanelRecuperoCalore.Controls.Add(Me.lblRendim)
        Me.PanelRecuperoCalore.Controls.Add(Me.lblEffNom2)
        Me.PanelRecuperoCalore.Controls.Add(Me.gridRecuperoCalore_Rendimenti)
        Me.PanelRecuperoCalore.Controls.Add(Me.cmbRecuperoCalore_Scelta)
        Me.PanelRecuperoCalore.Controls.Add(Me.txtRecuperoCalore_PortatNom)
        Me.PanelRecuperoCalore.Controls.Add(Me.Label3)
        Me.PanelRecuperoCalore.Controls.Add(Me.Label4)
        Me.PanelRecuperoCalore.Controls.Add(Me.Label2)
        Me.PanelRecuperoCalore.Name = "PanelRecuperoCalore"
        '
        'txtRecuperoCalore_EfficienzaNom
        '
        Me.txtRecuperoCalore_EfficienzaNom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRecuperoCalore_EfficienzaNom, "txtRecuperoCalore_EfficienzaNom")
        Me.txtRecuperoCalore_EfficienzaNom.Name = "txtRecuperoCalore_EfficienzaNom"
        Me.txtRecuperoCalore_EfficienzaNom.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRecuperoCalore_EfficienzaNom.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtRecuperoCalore_EfficienzaNom.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtRecuperoCalore_EfficienzaNom.ValoreMaxValidazione = 0R
        Me.txtRecuperoCalore_EfficienzaNom.ValoreMinValidazione = 0R
        '
        'lblEffNom
        '
        resources.ApplyResources(Me.lblEffNom, "lblEffNom")
        Me.lblEffNom.BackColor = System.Drawing.Color.Transparent
        Me.lblEffNom.Name = "lblEffNom"
        '
        'lblRendim
        '
        resources.ApplyResources(Me.lblRendim, "lblRendim")
        Me.lblRendim.BackColor = System.Drawing.Color.Transparent
        Me.lblRendim.Name = "lblRendim"
        '
        'lblEffNom2
        '
        resources.ApplyResources(Me.lblEffNom2, "lblEffNom2")
        Me.lblEffNom2.BackColor = System.Drawing.Color.Transparent
        Me.lblEffNom2.Name = "lblEffNom2"
        '
        'gridRecuperoCalore_Rendimenti
        '
        resources.ApplyResources(Me.gridRecuperoCalore_Rendimenti, "gridRecuperoCalore_Rendimenti")
        Me.gridRecuperoCalore_Rendimenti.ColCount = 8
        Me.gridRecuperoCalore_Rendimenti.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridRecuperoCalore_Rendimenti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridRecuperoCalore_Rendimenti.Name = "gridRecuperoCalore_Rendimenti"
        Me.gridRecuperoCalore_Rendimenti.Properties.ColHeaders = False
        Me.gridRecuperoCalore_Rendimenti.Properties.RowHeaders = False
        Me.gridRecuperoCalore_Rendimenti.RowCount = 5
        Me.gridRecuperoCalore_Rendimenti.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridRecuperoCalore_Rendimenti.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridRecuperoCalore_Rendimenti.ShowColumnHeaders = False
        Me.gridRecuperoCalore_Rendimenti.ShowDisabledGridAsGray = True
        Me.gridRecuperoCalore_Rendimenti.ShowRowHeaders = False
        Me.gridRecuperoCalore_Rendimenti.SmartSizeBox = False
        Me.gridRecuperoCalore_Rendimenti.UseRightToLeftCompatibleTextBox = True
        Me.gridRecuperoCalore_Rendimenti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'cmbRecuperoCalore_Scelta
        '
        Me.cmbRecuperoCalore_Scelta.DisplayMember = "Text"
        Me.cmbRecuperoCalore_Scelta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRecuperoCalore_Scelta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRecuperoCalore_Scelta, "cmbRecuperoCalore_Scelta")
        Me.cmbRecuperoCalore_Scelta.ForeColor = System.Drawing.Color.Black
        Me.cmbRecuperoCalore_Scelta.FormattingEnabled = True
        Me.cmbRecuperoCalore_Scelta.Name = "cmbRecuperoCalore_Scelta"
        Me.cmbRecuperoCalore_Scelta.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtRecuperoCalore_PortatNom
        '
        Me.txtRecuperoCalore_PortatNom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtRecuperoCalore_PortatNom, "txtRecuperoCalore_PortatNom")
        Me.txtRecuperoCalore_PortatNom.Name = "txtRecuperoCalore_PortatNom"
        Me.txtRecuperoCalore_PortatNom.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtRecuperoCalore_PortatNom.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtRecuperoCalore_PortatNom.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtRecuperoCalore_PortatNom.ValoreMaxValidazione = 0R
        Me.txtRecuperoCalore_PortatNom.ValoreMinValidazione = 0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'chkRecuperoCalore
        '
        resources.ApplyResources(Me.chkRecuperoCalore, "chkRecuperoCalore")
        Me.chkRecuperoCalore.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkRecuperoCalore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRecuperoCalore.Name = "chkRecuperoCalore"
        Me.chkRecuperoCalore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkVentilatoreRipresa
        '
        resources.ApplyResources(Me.chkVentilatoreRipresa, "chkVentilatoreRipresa")
        Me.chkVentilatoreRipresa.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkVentilatoreRipresa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVentilatoreRipresa.Name = "chkVentilatoreRipresa"
        Me.chkVentilatoreRipresa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkVentilatoreMandata
        '
        resources.ApplyResources(Me.chkVentilatoreMandata, "chkVentilatoreMandata")
        Me.chkVentilatoreMandata.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkVentilatoreMandata.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVentilatoreMandata.Name = "chkVentilatoreMandata"
        Me.chkVentilatoreMandata.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelUmidificazione
        '
        resources.ApplyResources(Me.PanelUmidificazione, "PanelUmidificazione")
        Me.PanelUmidificazione.BackColor = System.Drawing.Color.Transparent
        Me.PanelUmidificazione.Controls.Add(Me.tipTipoUm)
        Me.PanelUmidificazione.Controls.Add(Me.TipUm)
        Me.PanelUmidificazione.Controls.Add(Me.Label12)
        Me.PanelUmidificazione.Controls.Add(Me.cmbTipoUm)
        Me.PanelUmidificazione.Controls.Add(Me.txtUmidificazione_Efficienza)
        Me.PanelUmidificazione.Controls.Add(Me.Label7)
        Me.PanelUmidificazione.Controls.Add(Me.Label8)
        Me.PanelUmidificazione.Name = "PanelUmidificazione"
        '
        'tipTipoUm
        '
        Me.tipTipoUm.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipTipoUm, "tipTipoUm")
        Me.tipTipoUm.Name = "tipTipoUm"
        Me.tipTipoUm.TabStop = False
        '
        'TipUm
        '
        Me.TipUm.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipUm, "TipUm")
        Me.TipUm.Name = "TipUm"
        Me.TipUm.TabStop = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        '
        'cmbTipoUm
        '
        Me.cmbTipoUm.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoUm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoUm, "cmbTipoUm")
        Me.cmbTipoUm.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoUm.FormattingEnabled = True
        Me.cmbTipoUm.Name = "cmbTipoUm"
        Me.cmbTipoUm.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtUmidificazione_Efficienza
        '
        Me.txtUmidificazione_Efficienza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtUmidificazione_Efficienza, "txtUmidificazione_Efficienza")
        Me.txtUmidificazione_Efficienza.Name = "txtUmidificazione_Efficienza"
        Me.txtUmidificazione_Efficienza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtUmidificazione_Efficienza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtUmidificazione_Efficienza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtUmidificazione_Efficienza.ValoreMaxValidazione = 0R
        Me.txtUmidificazione_Efficienza.ValoreMinValidazione = 0R
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'txtCodice
        '
        Me.txtCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtCodice.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCodice.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtCodice.ValoreMaxValidazione = 0R
        Me.txtCodice.ValoreMinValidazione = 0R
        '
        'txtAnnoInstallazione
        '
        Me.txtAnnoInstallazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        Me.txtAnnoInstallazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtAnnoInstallazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtAnnoInstallazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtAnnoInstallazione.ValoreMaxValidazione = 0R
        Me.txtAnnoInstallazione.ValoreMinValidazione = 0R
        '
        'PanelRiscaldamento
        '
        resources.ApplyResources(Me.PanelRiscaldamento, "PanelRiscaldamento")
        Me.PanelRiscaldamento.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelRiscaldamento, 2)
        Me.PanelRiscaldamento.Controls.Add(Me.cmbPreRiscPostRisc)
        Me.PanelRiscaldamento.Controls.Add(Me.chkPreRiscPostRisc)
        Me.PanelRiscaldamento.Name = "PanelRiscaldamento"
        '
        'cmbPreRiscPostRisc
        '
        Me.cmbPreRiscPostRisc.DisplayMember = "Text"
        Me.cmbPreRiscPostRisc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPreRiscPostRisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPreRiscPostRisc, "cmbPreRiscPostRisc")
        Me.cmbPreRiscPostRisc.ForeColor = System.Drawing.Color.Black
        Me.cmbPreRiscPostRisc.FormattingEnabled = True
        Me.cmbPreRiscPostRisc.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4})
        Me.cmbPreRiscPostRisc.Name = "cmbPreRiscPostRisc"
        Me.cmbPreRiscPostRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'chkPreRiscPostRisc
        '
        resources.ApplyResources(Me.chkPreRiscPostRisc, "chkPreRiscPostRisc")
        Me.chkPreRiscPostRisc.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkPreRiscPostRisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreRiscPostRisc.Name = "chkPreRiscPostRisc"
        Me.chkPreRiscPostRisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelRaffrescamento
        '
        resources.ApplyResources(Me.PanelRaffrescamento, "PanelRaffrescamento")
        Me.PanelRaffrescamento.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelRaffrescamento, 2)
        Me.PanelRaffrescamento.Controls.Add(Me.Label11)
        Me.PanelRaffrescamento.Controls.Add(Me.Label10)
        Me.PanelRaffrescamento.Controls.Add(Me.txtPortataAriaRichiesta_Raff)
        Me.PanelRaffrescamento.Controls.Add(Me.cmbPreRaff)
        Me.PanelRaffrescamento.Controls.Add(Me.chkPreRaff)
        Me.PanelRaffrescamento.Name = "PanelRaffrescamento"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'txtPortataAriaRichiesta_Raff
        '
        Me.txtPortataAriaRichiesta_Raff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPortataAriaRichiesta_Raff, "txtPortataAriaRichiesta_Raff")
        Me.txtPortataAriaRichiesta_Raff.Name = "txtPortataAriaRichiesta_Raff"
        Me.txtPortataAriaRichiesta_Raff.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtPortataAriaRichiesta_Raff.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPortataAriaRichiesta_Raff.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Alfanumerico
        Me.txtPortataAriaRichiesta_Raff.ValoreMaxValidazione = 0R
        Me.txtPortataAriaRichiesta_Raff.ValoreMinValidazione = 0R
        '
        'cmbPreRaff
        '
        Me.cmbPreRaff.DisplayMember = "Text"
        Me.cmbPreRaff.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPreRaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPreRaff, "cmbPreRaff")
        Me.cmbPreRaff.ForeColor = System.Drawing.Color.Black
        Me.cmbPreRaff.FormattingEnabled = True
        Me.cmbPreRaff.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6})
        Me.cmbPreRaff.Name = "cmbPreRaff"
        Me.cmbPreRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'chkPreRaff
        '
        resources.ApplyResources(Me.chkPreRaff, "chkPreRaff")
        Me.chkPreRaff.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkPreRaff.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreRaff.Name = "chkPreRaff"
        Me.chkPreRaff.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblcodice
        '
        resources.ApplyResources(Me.lblcodice, "lblcodice")
        Me.lblcodice.BackColor = System.Drawing.Color.Transparent
        Me.lblcodice.Name = "lblcodice"
        '
        'chkUmido
        '
        resources.ApplyResources(Me.chkUmido, "chkUmido")
        Me.chkUmido.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkUmido.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUmido.Name = "chkUmido"
        Me.chkUmido.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'LblAnno
        '
        resources.ApplyResources(Me.LblAnno, "LblAnno")
        Me.LblAnno.BackColor = System.Drawing.Color.Transparent
        Me.LblAnno.Name = "LblAnno"
        '
        'chkDeUmido
        '
        resources.ApplyResources(Me.chkDeUmido, "chkDeUmido")
        Me.chkDeUmido.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.chkDeUmido.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDeUmido.Name = "chkDeUmido"
        Me.chkDeUmido.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'gridVentilatoreRipresa
        '
        Me.gridVentilatoreRipresa.ColCount = 3
        resources.ApplyResources(Me.gridVentilatoreRipresa, "gridVentilatoreRipresa")
        Me.gridVentilatoreRipresa.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridVentilatoreRipresa.Name = "gridVentilatoreRipresa"
        Me.gridVentilatoreRipresa.Properties.ColHeaders = False
        Me.gridVentilatoreRipresa.Properties.RowHeaders = False
        Me.gridVentilatoreRipresa.RowCount = 4
        Me.gridVentilatoreRipresa.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridVentilatoreRipresa.ShowColumnHeaders = False
        Me.gridVentilatoreRipresa.ShowDisabledGridAsGray = True
        Me.gridVentilatoreRipresa.ShowRowHeaders = False
        Me.gridVentilatoreRipresa.SmartSizeBox = False
        Me.gridVentilatoreRipresa.UseRightToLeftCompatibleTextBox = True
        Me.gridVentilatoreRipresa.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'gridVentilatoreMandata
        '
        Me.gridVentilatoreMandata.ColCount = 3
        resources.ApplyResources(Me.gridVentilatoreMandata, "gridVentilatoreMandata")
        Me.gridVentilatoreMandata.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridVentilatoreMandata.Name = "gridVentilatoreMandata"
        Me.gridVentilatoreMandata.Properties.ColHeaders = False
        Me.gridVentilatoreMandata.Properties.RowHeaders = False
        Me.gridVentilatoreMandata.RowCount = 4
        Me.gridVentilatoreMandata.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridVentilatoreMandata.ShowColumnHeaders = False
        Me.gridVentilatoreMandata.ShowDisabledGridAsGray = True
        Me.gridVentilatoreMandata.ShowRowHeaders = False
        Me.gridVentilatoreMandata.SmartSizeBox = False
        Me.gridVentilatoreMandata.UseRightToLeftCompatibleTextBox = True
        Me.gridVentilatoreMandata.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ctrIMPIANTO_UTA
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandablePanel2)
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Name = "ctrIMPIANTO_UTA"
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.ExpandablePanel1.PerformLayout()
        Me.ExpandablePanel2.ResumeLayout(False)
        Me.ExpandablePanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelRecuperoCalore.ResumeLayout(False)
        Me.PanelRecuperoCalore.PerformLayout()
        CType(Me.gridRecuperoCalore_Rendimenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUmidificazione.ResumeLayout(False)
        Me.PanelUmidificazione.PerformLayout()
        CType(Me.tipTipoUm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipUm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRiscaldamento.ResumeLayout(False)
        Me.PanelRiscaldamento.PerformLayout()
        Me.PanelRaffrescamento.ResumeLayout(False)
        Me.PanelRaffrescamento.PerformLayout()
        CType(Me.gridVentilatoreRipresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridVentilatoreMandata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmb2014_Servizio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanel2 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbRecuperoCalore_Scelta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRecuperoCalore As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtRecuperoCalore_PortatNom As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRecuperoCalore_EfficienzaNom As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblEffNom As System.Windows.Forms.Label
    Friend WithEvents lblEffNom2 As System.Windows.Forms.Label
    Friend WithEvents gridRecuperoCalore_Rendimenti As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents chkPreRaff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPreRiscPostRisc As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkVentilatoreMandata As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkVentilatoreRipresa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbPreRaff As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbPreRiscPostRisc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents chkDeUmido As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUmido As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblRendim As System.Windows.Forms.Label
    Friend WithEvents PanelRecuperoCalore As System.Windows.Forms.Panel
    Friend WithEvents cmb2014_SIC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb2014_SIH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gridVentilatoreMandata As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridVentilatoreRipresa As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents txtUmidificazione_Efficienza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelUmidificazione As System.Windows.Forms.Panel
    Friend WithEvents PanelRaffrescamento As System.Windows.Forms.Panel
    Friend WithEvents PanelRiscaldamento As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPortataAriaRichiesta_Raff As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtCodice As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblcodice As System.Windows.Forms.Label
    Private WithEvents LblAnno As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoUm As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TipUm As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtAnnoInstallazione As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtNomeScenario As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblNomeScenario As System.Windows.Forms.Label
    Friend WithEvents tipTipoUm As RensaTra.Controlli.LogicalTipBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCogeneratore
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCogeneratore))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFunzionamento = New System.Windows.Forms.Label
        Me.lblEtaL = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFC = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtEtaEl = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtPAux = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtFC = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelModulante = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTH = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtTL = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label21 = New System.Windows.Forms.Label
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPotTerm = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtPotEle = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtEtaTermico = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lblEtaTermico = New System.Windows.Forms.Label
        Me.LinkLabelCircuitoGeneratoreUTA = New System.Windows.Forms.LinkLabel
        Me.LinkLabelCircuitoGeneratoreAccumulo = New System.Windows.Forms.LinkLabel
        Me.PictureBoxCombustibili = New System.Windows.Forms.PictureBox
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoMotore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtNomeGeneratore = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.lblCurvePrestazionali = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.PanelDatiGenCircuiti = New System.Windows.Forms.Panel
        Me.PanelDatiGenNome = New System.Windows.Forms.Panel
        Me.PanelDatiGenSistema = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbCurvePrestazionali = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelDAtiGenerali = New System.Windows.Forms.Panel
        Me.PanelParametri = New System.Windows.Forms.Panel
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New TERMOLOG.Archivi.ctrGEN_DatiAggiuntiviDocumenti
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PanelModulante.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatiGenCircuiti.SuspendLayout()
        Me.PanelDatiGenNome.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelDAtiGenerali.SuspendLayout()
        Me.PanelParametri.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'lblFunzionamento
        '
        resources.ApplyResources(Me.lblFunzionamento, "lblFunzionamento")
        Me.lblFunzionamento.Name = "lblFunzionamento"
        '
        'lblEtaL
        '
        resources.ApplyResources(Me.lblEtaL, "lblEtaL")
        Me.lblEtaL.Name = "lblEtaL"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'lblFC
        '
        resources.ApplyResources(Me.lblFC, "lblFC")
        Me.lblFC.Name = "lblFC"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'txtEtaEl
        '
        Me.txtEtaEl.Border.Class = "TextBoxBorder"
        Me.txtEtaEl.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtEtaEl, "txtEtaEl")
        Me.txtEtaEl.Name = "txtEtaEl"
        '
        'txtPAux
        '
        Me.txtPAux.Border.Class = "TextBoxBorder"
        Me.txtPAux.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPAux, "txtPAux")
        Me.txtPAux.Name = "txtPAux"
        '
        'txtFC
        '
        Me.txtFC.Border.Class = "TextBoxBorder"
        Me.txtFC.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtFC, "txtFC")
        Me.txtFC.Name = "txtFC"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Name = "Label17"
        '
        'txtUnita
        '
        Me.txtUnita.DisplayMember = "Text"
        Me.txtUnita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.txtUnita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.txtUnita, "txtUnita")
        Me.txtUnita.ForeColor = System.Drawing.Color.Black
        Me.txtUnita.FormattingEnabled = True
        Me.txtUnita.Name = "txtUnita"
        Me.txtUnita.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'PanelModulante
        '
        resources.ApplyResources(Me.PanelModulante, "PanelModulante")
        Me.PanelModulante.BackColor = System.Drawing.Color.White
        Me.PanelModulante.Controls.Add(Me.Label25)
        Me.PanelModulante.Controls.Add(Me.Label23)
        Me.PanelModulante.Controls.Add(Me.Label24)
        Me.PanelModulante.Controls.Add(Me.txtTH)
        Me.PanelModulante.Controls.Add(Me.Label5)
        Me.PanelModulante.Controls.Add(Me.Label22)
        Me.PanelModulante.Controls.Add(Me.txtTL)
        Me.PanelModulante.Controls.Add(Me.Label21)
        Me.PanelModulante.Controls.Add(Me.GridControl1)
        Me.PanelModulante.Controls.Add(Me.Label18)
        Me.PanelModulante.Controls.Add(Me.Label12)
        Me.PanelModulante.Name = "PanelModulante"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'txtTH
        '
        resources.ApplyResources(Me.txtTH, "txtTH")
        Me.txtTH.Border.Class = "TextBoxBorder"
        Me.txtTH.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTH.Name = "txtTH"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtTL
        '
        resources.ApplyResources(Me.txtTL, "txtTL")
        Me.txtTL.Border.Class = "TextBoxBorder"
        Me.txtTL.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTL.Name = "txtTL"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'GridControl1
        '
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultColWidth = 45
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Name = "Label55"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Name = "Label16"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'txtPotTerm
        '
        Me.txtPotTerm.Border.Class = "TextBoxBorder"
        Me.txtPotTerm.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPotTerm, "txtPotTerm")
        Me.txtPotTerm.Name = "txtPotTerm"
        '
        'txtPotEle
        '
        Me.txtPotEle.Border.Class = "TextBoxBorder"
        Me.txtPotEle.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtPotEle, "txtPotEle")
        Me.txtPotEle.Name = "txtPotEle"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'txtEtaTermico
        '
        Me.txtEtaTermico.Border.Class = "TextBoxBorder"
        Me.txtEtaTermico.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtEtaTermico, "txtEtaTermico")
        Me.txtEtaTermico.Name = "txtEtaTermico"
        '
        'lblEtaTermico
        '
        resources.ApplyResources(Me.lblEtaTermico, "lblEtaTermico")
        Me.lblEtaTermico.Name = "lblEtaTermico"
        '
        'LinkLabelCircuitoGeneratoreUTA
        '
        resources.ApplyResources(Me.LinkLabelCircuitoGeneratoreUTA, "LinkLabelCircuitoGeneratoreUTA")
        Me.LinkLabelCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelCircuitoGeneratoreUTA.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCircuitoGeneratoreUTA.Name = "LinkLabelCircuitoGeneratoreUTA"
        Me.LinkLabelCircuitoGeneratoreUTA.TabStop = True
        '
        'LinkLabelCircuitoGeneratoreAccumulo
        '
        resources.ApplyResources(Me.LinkLabelCircuitoGeneratoreAccumulo, "LinkLabelCircuitoGeneratoreAccumulo")
        Me.LinkLabelCircuitoGeneratoreAccumulo.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelCircuitoGeneratoreAccumulo.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelCircuitoGeneratoreAccumulo.Name = "LinkLabelCircuitoGeneratoreAccumulo"
        Me.LinkLabelCircuitoGeneratoreAccumulo.TabStop = True
        '
        'PictureBoxCombustibili
        '
        Me.PictureBoxCombustibili.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCombustibili.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxCombustibili, "PictureBoxCombustibili")
        Me.PictureBoxCombustibili.Name = "PictureBoxCombustibili"
        Me.PictureBoxCombustibili.TabStop = False
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbAccumulo, "cmbAccumulo")
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoMotore
        '
        Me.cmbTipoMotore.DisplayMember = "Text"
        Me.cmbTipoMotore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoMotore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoMotore, "cmbTipoMotore")
        Me.cmbTipoMotore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoMotore.FormattingEnabled = True
        Me.cmbTipoMotore.Name = "cmbTipoMotore"
        Me.cmbTipoMotore.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'cmbTipoCombustibile
        '
        Me.cmbTipoCombustibile.DisplayMember = "Text"
        Me.cmbTipoCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoCombustibile, "cmbTipoCombustibile")
        Me.cmbTipoCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCombustibile.FormattingEnabled = True
        Me.cmbTipoCombustibile.Name = "cmbTipoCombustibile"
        Me.cmbTipoCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Name = "Label27"
        '
        'txtNomeGeneratore
        '
        Me.txtNomeGeneratore.Border.Class = "TextBoxBorder"
        Me.txtNomeGeneratore.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNomeGeneratore, "txtNomeGeneratore")
        Me.txtNomeGeneratore.Name = "txtNomeGeneratore"
        '
        'cmbFunzionamento
        '
        Me.cmbFunzionamento.DisplayMember = "Text"
        Me.cmbFunzionamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFunzionamento, "cmbFunzionamento")
        Me.cmbFunzionamento.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamento.FormattingEnabled = True
        Me.cmbFunzionamento.Name = "cmbFunzionamento"
        Me.cmbFunzionamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblCurvePrestazionali
        '
        resources.ApplyResources(Me.lblCurvePrestazionali, "lblCurvePrestazionali")
        Me.lblCurvePrestazionali.Name = "lblCurvePrestazionali"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Name = "Label32"
        '
        'PanelDatiGenCircuiti
        '
        resources.ApplyResources(Me.PanelDatiGenCircuiti, "PanelDatiGenCircuiti")
        Me.PanelDatiGenCircuiti.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenCircuiti.Controls.Add(Me.LinkLabelCircuitoGeneratoreUTA)
        Me.PanelDatiGenCircuiti.Controls.Add(Me.Label2)
        Me.PanelDatiGenCircuiti.Controls.Add(Me.LinkLabelCircuitoGeneratoreAccumulo)
        Me.PanelDatiGenCircuiti.Controls.Add(Me.cmbAccumulo)
        Me.PanelDatiGenCircuiti.Name = "PanelDatiGenCircuiti"
        '
        'PanelDatiGenNome
        '
        resources.ApplyResources(Me.PanelDatiGenNome, "PanelDatiGenNome")
        Me.PanelDatiGenNome.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenNome.Controls.Add(Me.txtNomeGeneratore)
        Me.PanelDatiGenNome.Controls.Add(Me.PictureBoxCombustibili)
        Me.PanelDatiGenNome.Controls.Add(Me.Label32)
        Me.PanelDatiGenNome.Controls.Add(Me.cmbTipoCombustibile)
        Me.PanelDatiGenNome.Controls.Add(Me.Label27)
        Me.PanelDatiGenNome.Name = "PanelDatiGenNome"
        '
        'PanelDatiGenSistema
        '
        resources.ApplyResources(Me.PanelDatiGenSistema, "PanelDatiGenSistema")
        Me.PanelDatiGenSistema.BackColor = System.Drawing.Color.White
        Me.PanelDatiGenSistema.Name = "PanelDatiGenSistema"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cmbCurvePrestazionali)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.cmbFunzionamento)
        Me.Panel1.Controls.Add(Me.lblCurvePrestazionali)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.lblFunzionamento)
        Me.Panel1.Controls.Add(Me.txtEtaTermico)
        Me.Panel1.Controls.Add(Me.cmbTipoMotore)
        Me.Panel1.Controls.Add(Me.txtFC)
        Me.Panel1.Controls.Add(Me.lblEtaTermico)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblFC)
        Me.Panel1.Controls.Add(Me.txtEtaEl)
        Me.Panel1.Controls.Add(Me.txtUnita)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lblEtaL)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtPotTerm)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtPotEle)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtPAux)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Name = "Panel1"
        '
        'cmbCurvePrestazionali
        '
        Me.cmbCurvePrestazionali.DisplayMember = "Text"
        Me.cmbCurvePrestazionali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCurvePrestazionali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbCurvePrestazionali, "cmbCurvePrestazionali")
        Me.cmbCurvePrestazionali.ForeColor = System.Drawing.Color.Black
        Me.cmbCurvePrestazionali.FormattingEnabled = True
        Me.cmbCurvePrestazionali.Name = "cmbCurvePrestazionali"
        Me.cmbCurvePrestazionali.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'PanelDAtiGenerali
        '
        resources.ApplyResources(Me.PanelDAtiGenerali, "PanelDAtiGenerali")
        Me.PanelDAtiGenerali.Controls.Add(Me.PanelDatiGenCircuiti)
        Me.PanelDAtiGenerali.Controls.Add(Me.PanelDatiGenNome)
        Me.PanelDAtiGenerali.Name = "PanelDAtiGenerali"
        '
        'PanelParametri
        '
        resources.ApplyResources(Me.PanelParametri, "PanelParametri")
        Me.PanelParametri.Controls.Add(Me.Panel6)
        Me.PanelParametri.Controls.Add(Me.PanelModulante)
        Me.PanelParametri.Controls.Add(Me.PanelDatiGenSistema)
        Me.PanelParametri.Controls.Add(Me.Panel1)
        Me.PanelParametri.Name = "PanelParametri"
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.Label55)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'ctrCogeneratore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.PanelParametri)
        Me.Controls.Add(Me.PanelDAtiGenerali)
        Me.Name = "ctrCogeneratore"
        Me.PanelModulante.ResumeLayout(False)
        Me.PanelModulante.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatiGenCircuiti.ResumeLayout(False)
        Me.PanelDatiGenCircuiti.PerformLayout()
        Me.PanelDatiGenNome.ResumeLayout(False)
        Me.PanelDatiGenNome.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelDAtiGenerali.ResumeLayout(False)
        Me.PanelDAtiGenerali.PerformLayout()
        Me.PanelParametri.ResumeLayout(False)
        Me.PanelParametri.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFunzionamento As System.Windows.Forms.Label
    Friend WithEvents lblEtaL As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFC As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEtaEl As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPAux As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtFC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEtaTermico As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblEtaTermico As System.Windows.Forms.Label
    Friend WithEvents PanelModulante As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTH As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPotTerm As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPotEle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCurvePrestazionali As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNomeGeneratore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PictureBoxCombustibili As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabelCircuitoGeneratoreAccumulo As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCircuitoGeneratoreUTA As System.Windows.Forms.LinkLabel
    Public WithEvents CtrGEN_DatiAggiuntiviDocumenti1 As TERMOLOG.Archivi.ctrGEN_DatiAggiuntiviDocumenti
    Public WithEvents txtUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbTipoCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbTipoMotore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbFunzionamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelDatiGenNome As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiGenCircuiti As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiGenSistema As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PanelDAtiGenerali As System.Windows.Forms.Panel
    Friend WithEvents PanelParametri As System.Windows.Forms.Panel
    Public WithEvents cmbCurvePrestazionali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel

End Class

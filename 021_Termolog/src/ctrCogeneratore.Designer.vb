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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrCogeneratore))
        Dim gridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim gridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAcquaUscita = New System.Windows.Forms.TextBox()
        Me.txtTmediaDistr = New System.Windows.Forms.TextBox()
        Me.txtEtaEl = New System.Windows.Forms.TextBox()
        Me.txtPAux = New System.Windows.Forms.TextBox()
        Me.txtFC = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtUnita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelModulante = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GridControl1 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTH = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTL = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPotTerm = New System.Windows.Forms.TextBox()
        Me.txtPotEle = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelFC = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelOnOff = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEtaTermico = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBoxCombustibili = New System.Windows.Forms.PictureBox()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoMotore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbTipoCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtNomeGeneratore = New System.Windows.Forms.TextBox()
        Me.PanelFunzionamento = New System.Windows.Forms.Panel()
        Me.cmbFunzionamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelCurvePrestazionali = New System.Windows.Forms.Panel()
        Me.cmbCurvePrestazionali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCircuitoGeneratoreUTA = New System.Windows.Forms.Button()
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.pctComb = New System.Windows.Forms.PictureBox()
        Me.ExpandablePanel2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CtrGEN_DatiAggiuntiviDocumenti1 = New Termolog.ctrGEN_DatiAggiuntiviDocumenti()
        Me.CtrGEN_DatiIntervento1 = New Termolog.ctrGEN_DatiIntervento()
        Me.PanelModulante.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFC.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOnOff.SuspendLayout()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFunzionamento.SuspendLayout()
        Me.PanelCurvePrestazionali.SuspendLayout()
        Me.ExpandablePanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'txtAcquaUscita
        '
        resources.ApplyResources(Me.txtAcquaUscita, "txtAcquaUscita")
        Me.txtAcquaUscita.Name = "txtAcquaUscita"
        '
        'txtTmediaDistr
        '
        resources.ApplyResources(Me.txtTmediaDistr, "txtTmediaDistr")
        Me.txtTmediaDistr.Name = "txtTmediaDistr"
        '
        'txtEtaEl
        '
        resources.ApplyResources(Me.txtEtaEl, "txtEtaEl")
        Me.txtEtaEl.Name = "txtEtaEl"
        '
        'txtPAux
        '
        resources.ApplyResources(Me.txtPAux, "txtPAux")
        Me.txtPAux.Name = "txtPAux"
        '
        'txtFC
        '
        resources.ApplyResources(Me.txtFC, "txtFC")
        Me.txtFC.Name = "txtFC"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Name = "Label13"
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
        Me.txtUnita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelModulante
        '
        resources.ApplyResources(Me.PanelModulante, "PanelModulante")
        Me.PanelModulante.BackColor = System.Drawing.Color.White
        Me.PanelModulante.Controls.Add(Me.Panel5)
        Me.PanelModulante.Controls.Add(Me.Label25)
        Me.PanelModulante.Controls.Add(Me.Label23)
        Me.PanelModulante.Controls.Add(Me.Label24)
        Me.PanelModulante.Controls.Add(Me.txtTH)
        Me.PanelModulante.Controls.Add(Me.Label22)
        Me.PanelModulante.Controls.Add(Me.txtTL)
        Me.PanelModulante.Controls.Add(Me.Label21)
        Me.PanelModulante.Controls.Add(Me.Label4)
        Me.PanelModulante.Controls.Add(Me.Label5)
        Me.PanelModulante.Controls.Add(Me.Label18)
        Me.PanelModulante.Controls.Add(Me.txtAcquaUscita)
        Me.PanelModulante.Controls.Add(Me.Label13)
        Me.PanelModulante.Controls.Add(Me.txtTmediaDistr)
        Me.PanelModulante.Controls.Add(Me.Label12)
        Me.PanelModulante.Name = "PanelModulante"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GridControl1)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'GridControl1
        '
        gridBaseStyle1.Name = "Standard"
        gridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        gridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        gridBaseStyle2.Name = "Header"
        gridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        gridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        gridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        gridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        gridBaseStyle2.StyleInfo.CellType = "Header"
        gridBaseStyle2.StyleInfo.Font.Bold = True
        gridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        gridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        gridBaseStyle3.Name = "Row Header"
        gridBaseStyle3.StyleInfo.BaseStyle = "Header"
        gridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        gridBaseStyle4.Name = "Column Header"
        gridBaseStyle4.StyleInfo.BaseStyle = "Header"
        gridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.GridControl1.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {gridBaseStyle1, gridBaseStyle2, gridBaseStyle3, gridBaseStyle4})
        Me.GridControl1.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl1.DefaultColWidth = 45
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridControl1.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridControl1.SmartSizeBox = False
        Me.GridControl1.UseRightToLeftCompatibleTextBox = True
        Me.GridControl1.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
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
        Me.txtTH.Name = "txtTH"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtTL
        '
        resources.ApplyResources(Me.txtTL, "txtTL")
        Me.txtTL.Name = "txtTL"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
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
        resources.ApplyResources(Me.txtPotTerm, "txtPotTerm")
        Me.txtPotTerm.Name = "txtPotTerm"
        '
        'txtPotEle
        '
        resources.ApplyResources(Me.txtPotEle, "txtPotEle")
        Me.txtPotEle.Name = "txtPotEle"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'PanelFC
        '
        resources.ApplyResources(Me.PanelFC, "PanelFC")
        Me.PanelFC.BackColor = System.Drawing.Color.White
        Me.PanelFC.Controls.Add(Me.Label51)
        Me.PanelFC.Controls.Add(Me.txtFC)
        Me.PanelFC.Controls.Add(Me.Label10)
        Me.PanelFC.Name = "PanelFC"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.COGENERAZIONE
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PanelOnOff
        '
        resources.ApplyResources(Me.PanelOnOff, "PanelOnOff")
        Me.PanelOnOff.BackColor = System.Drawing.Color.White
        Me.PanelOnOff.Controls.Add(Me.Label19)
        Me.PanelOnOff.Controls.Add(Me.Label14)
        Me.PanelOnOff.Controls.Add(Me.txtEtaTermico)
        Me.PanelOnOff.Controls.Add(Me.Label20)
        Me.PanelOnOff.Controls.Add(Me.txtEtaEl)
        Me.PanelOnOff.Controls.Add(Me.Label6)
        Me.PanelOnOff.Name = "PanelOnOff"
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
        resources.ApplyResources(Me.txtEtaTermico, "txtEtaTermico")
        Me.txtEtaTermico.Name = "txtEtaTermico"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'PictureBoxCombustibili
        '
        Me.PictureBoxCombustibili.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCombustibili.Image = My.Resources._023_Tip_16x16_72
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
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.cmbTipoMotore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.cmbTipoCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Name = "Label27"
        '
        'txtNomeGeneratore
        '
        resources.ApplyResources(Me.txtNomeGeneratore, "txtNomeGeneratore")
        Me.txtNomeGeneratore.Name = "txtNomeGeneratore"
        '
        'PanelFunzionamento
        '
        Me.PanelFunzionamento.BackColor = System.Drawing.Color.Transparent
        Me.PanelFunzionamento.Controls.Add(Me.cmbFunzionamento)
        Me.PanelFunzionamento.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.PanelFunzionamento, "PanelFunzionamento")
        Me.PanelFunzionamento.Name = "PanelFunzionamento"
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
        Me.cmbFunzionamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelCurvePrestazionali
        '
        Me.PanelCurvePrestazionali.BackColor = System.Drawing.Color.Transparent
        Me.PanelCurvePrestazionali.Controls.Add(Me.cmbCurvePrestazionali)
        Me.PanelCurvePrestazionali.Controls.Add(Me.Label26)
        resources.ApplyResources(Me.PanelCurvePrestazionali, "PanelCurvePrestazionali")
        Me.PanelCurvePrestazionali.Name = "PanelCurvePrestazionali"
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
        Me.cmbCurvePrestazionali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Name = "Label32"
        '
        'ExpandablePanel1
        '
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel1.Controls.Add(Me.Panel4)
        Me.ExpandablePanel1.Controls.Add(Me.Panel3)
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
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.btnCircuitoGeneratoreUTA)
        Me.Panel3.Controls.Add(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo)
        Me.Panel3.Controls.Add(Me.Label48)
        Me.Panel3.Controls.Add(Me.Label49)
        Me.Panel3.Controls.Add(Me.pctComb)
        Me.Panel3.Controls.Add(Me.txtNomeGeneratore)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.PictureBoxCombustibili)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.cmbAccumulo)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.cmbTipoMotore)
        Me.Panel3.Controls.Add(Me.cmbTipoCombustibile)
        Me.Panel3.Controls.Add(Me.PanelCurvePrestazionali)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.PanelFunzionamento)
        Me.Panel3.Name = "Panel3"
        '
        'btnCircuitoGeneratoreUTA
        '
        Me.btnCircuitoGeneratoreUTA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoGeneratoreUTA.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoGeneratoreUTA, "btnCircuitoGeneratoreUTA")
        Me.btnCircuitoGeneratoreUTA.Name = "btnCircuitoGeneratoreUTA"
        Me.btnCircuitoGeneratoreUTA.UseVisualStyleBackColor = False
        '
        'btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo
        '
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo, "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo")
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Name = "btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo"
        Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.UseVisualStyleBackColor = False
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'pctComb
        '
        Me.pctComb.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctComb, "pctComb")
        Me.pctComb.Name = "pctComb"
        Me.pctComb.TabStop = False
        '
        'ExpandablePanel2
        '
        resources.ApplyResources(Me.ExpandablePanel2, "ExpandablePanel2")
        Me.ExpandablePanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel2.Controls.Add(Me.Panel6)
        Me.ExpandablePanel2.Controls.Add(Me.PanelModulante)
        Me.ExpandablePanel2.Controls.Add(Me.PictureBox1)
        Me.ExpandablePanel2.Controls.Add(Me.PanelOnOff)
        Me.ExpandablePanel2.Controls.Add(Me.PanelFC)
        Me.ExpandablePanel2.Controls.Add(Me.Panel1)
        Me.ExpandablePanel2.Controls.Add(Me.Panel2)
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
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.Label28)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtUnita)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'CtrGEN_DatiAggiuntiviDocumenti1
        '
        resources.ApplyResources(Me.CtrGEN_DatiAggiuntiviDocumenti1, "CtrGEN_DatiAggiuntiviDocumenti1")
        Me.CtrGEN_DatiAggiuntiviDocumenti1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Name = "CtrGEN_DatiAggiuntiviDocumenti1"
        Me.CtrGEN_DatiAggiuntiviDocumenti1.UbicazioneVisibile = True
        '
        'CtrGEN_DatiIntervento1
        '
        resources.ApplyResources(Me.CtrGEN_DatiIntervento1, "CtrGEN_DatiIntervento1")
        Me.CtrGEN_DatiIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrGEN_DatiIntervento1.Name = "CtrGEN_DatiIntervento1"
        '
        'ctrCogeneratore
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrGEN_DatiAggiuntiviDocumenti1)
        Me.Controls.Add(Me.ExpandablePanel2)
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Controls.Add(Me.CtrGEN_DatiIntervento1)
        Me.Name = "ctrCogeneratore"
        Me.PanelModulante.ResumeLayout(False)
        Me.PanelModulante.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFC.ResumeLayout(False)
        Me.PanelFC.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOnOff.ResumeLayout(False)
        Me.PanelOnOff.PerformLayout()
        CType(Me.PictureBoxCombustibili, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFunzionamento.ResumeLayout(False)
        Me.PanelFunzionamento.PerformLayout()
        Me.PanelCurvePrestazionali.ResumeLayout(False)
        Me.PanelCurvePrestazionali.PerformLayout()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.ExpandablePanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pctComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel2.ResumeLayout(False)
        Me.ExpandablePanel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAcquaUscita As System.Windows.Forms.TextBox
    Friend WithEvents txtTmediaDistr As System.Windows.Forms.TextBox
    Friend WithEvents txtEtaEl As System.Windows.Forms.TextBox
    Friend WithEvents txtPAux As System.Windows.Forms.TextBox
    Friend WithEvents txtFC As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEtaTermico As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PanelOnOff As System.Windows.Forms.Panel
    Friend WithEvents PanelModulante As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTH As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTL As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PanelFC As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPotTerm As System.Windows.Forms.TextBox
    Friend WithEvents txtPotEle As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelCurvePrestazionali As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PanelFunzionamento As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNomeGeneratore As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxCombustibili As System.Windows.Forms.PictureBox
    Public WithEvents CtrGEN_DatiAggiuntiviDocumenti1 As Termolog.ctrGEN_DatiAggiuntiviDocumenti
    Public WithEvents txtUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbTipoCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbTipoMotore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbFunzionamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents cmbCurvePrestazionali As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents ExpandablePanel2 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pctComb As System.Windows.Forms.PictureBox
    Friend WithEvents btnCircuitoGeneratoreUTA As System.Windows.Forms.Button
    Friend WithEvents btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CtrGEN_DatiIntervento1 As Termolog.ctrGEN_DatiIntervento

End Class

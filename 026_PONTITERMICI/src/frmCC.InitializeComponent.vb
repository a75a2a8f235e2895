Imports PONTITERMICI.VerificaCampi
Imports RensaTra
Imports BRALEREX_WS
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel

Partial Public Class frmCC
    Inherits RensaTra.LogicalForm


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCC))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanelFlussoCalore = New System.Windows.Forms.TableLayoutPanel()
        Me.txtnumMaxTri = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cmbAmbienteEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTZNRLock = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtAreaMin = New System.Windows.Forms.TextBox()
        Me.txtTInt = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtTEst = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtComune = New System.Windows.Forms.TextBox()
        Me.txtTTerra = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtTZnr = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbPeso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtV = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.cmbTipoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoInterpolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.f1bookCondCont = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.chkPersonalizza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtUPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLInternaPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtLEsternaPrimaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtUSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtLInternaSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtLEsternaSecondaria = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtU3 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtLinterna3 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtLEsterna3 = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.PanelTrasmittanzaPSI = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanelTitolo = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabelFlusso = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelMuffa = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelPSI = New System.Windows.Forms.LinkLabel()
        Me.PanelMuffa = New System.Windows.Forms.Panel()
        Me.chkMuffa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.PanelFlusso = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanelFlussoCalore.SuspendLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTTerra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTZnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.f1bookCondCont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtUPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLInternaPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLEsternaPrimaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLInternaSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLEsternaSecondaria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtU3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLinterna3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLEsterna3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrasmittanzaPSI.SuspendLayout()
        Me.FlowLayoutPanelTitolo.SuspendLayout()
        Me.PanelMuffa.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelFlusso.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'TableLayoutPanelFlussoCalore
        '
        resources.ApplyResources(Me.TableLayoutPanelFlussoCalore, "TableLayoutPanelFlussoCalore")
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtnumMaxTri, 1, 11)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label42, 0, 4)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.cmbAmbienteEsterno, 1, 4)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.chkTZNRLock, 2, 3)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label40, 2, 10)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtAreaMin, 1, 10)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtTInt, 1, 1)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label14, 2, 1)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label17, 2, 2)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtTEst, 1, 2)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtComune, 1, 0)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtTTerra, 1, 5)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label37, 0, 5)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label38, 2, 5)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label41, 0, 3)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.txtTZnr, 1, 3)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label39, 0, 10)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label8, 0, 9)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label52, 0, 11)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.ButtonX1, 3, 2)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label9, 0, 6)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.cmbPeso, 1, 6)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label12, 3, 10)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.ButtonX2, 0, 8)
        Me.TableLayoutPanelFlussoCalore.Controls.Add(Me.Label53, 3, 11)
        Me.TableLayoutPanelFlussoCalore.Name = "TableLayoutPanelFlussoCalore"
        '
        'txtnumMaxTri
        '
        resources.ApplyResources(Me.txtnumMaxTri, "txtnumMaxTri")
        Me.txtnumMaxTri.Name = "txtnumMaxTri"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'cmbAmbienteEsterno
        '
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.cmbAmbienteEsterno, 3)
        Me.cmbAmbienteEsterno.DisplayMember = "Text"
        Me.cmbAmbienteEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 500
        resources.ApplyResources(Me.cmbAmbienteEsterno, "cmbAmbienteEsterno")
        Me.cmbAmbienteEsterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        Me.cmbAmbienteEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkTZNRLock
        '
        resources.ApplyResources(Me.chkTZNRLock, "chkTZNRLock")
        Me.chkTZNRLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.chkTZNRLock, 2)
        Me.chkTZNRLock.FocusCuesEnabled = False
        Me.chkTZNRLock.Name = "chkTZNRLock"
        Me.chkTZNRLock.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'txtAreaMin
        '
        resources.ApplyResources(Me.txtAreaMin, "txtAreaMin")
        Me.txtAreaMin.Name = "txtAreaMin"
        '
        'txtTInt
        '
        Me.txtTInt.BeforeTouchSize = New System.Drawing.Size(76, 25)
        Me.txtTInt.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTInt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTInt.DecimalPlaces = 2
        resources.ApplyResources(Me.txtTInt, "txtTInt")
        Me.txtTInt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTInt.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTInt.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtTInt.Name = "txtTInt"
        Me.txtTInt.ThemeName = "Metro"
        Me.txtTInt.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtTInt.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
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
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtTEst
        '
        Me.txtTEst.BeforeTouchSize = New System.Drawing.Size(76, 25)
        Me.txtTEst.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTEst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEst.DecimalPlaces = 2
        resources.ApplyResources(Me.txtTEst, "txtTEst")
        Me.txtTEst.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTEst.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTEst.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTEst.Name = "txtTEst"
        Me.txtTEst.ThemeName = "Metro"
        Me.txtTEst.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtComune
        '
        resources.ApplyResources(Me.txtComune, "txtComune")
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.txtComune, 3)
        Me.txtComune.Name = "txtComune"
        '
        'txtTTerra
        '
        Me.txtTTerra.BeforeTouchSize = New System.Drawing.Size(76, 25)
        Me.txtTTerra.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTTerra.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTTerra.DecimalPlaces = 2
        resources.ApplyResources(Me.txtTTerra, "txtTTerra")
        Me.txtTTerra.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTTerra.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTTerra.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTTerra.Name = "txtTTerra"
        Me.txtTTerra.ThemeName = "Metro"
        Me.txtTTerra.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'txtTZnr
        '
        Me.txtTZnr.BeforeTouchSize = New System.Drawing.Size(76, 25)
        Me.txtTZnr.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTZnr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTZnr.DecimalPlaces = 2
        resources.ApplyResources(Me.txtTZnr, "txtTZnr")
        Me.txtTZnr.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTZnr.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTZnr.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTZnr.Name = "txtTZnr"
        Me.txtTZnr.ThemeName = "Metro"
        Me.txtTZnr.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.Label8, 3)
        Me.Label8.Name = "Label8"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.AutoExpandOnClick = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem4, Me.ButtonItem3})
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbPeso
        '
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.cmbPeso, 3)
        Me.cmbPeso.DisplayMember = "Text"
        Me.cmbPeso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPeso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPeso.DropDownWidth = 500
        resources.ApplyResources(Me.cmbPeso, "cmbPeso")
        Me.cmbPeso.ForeColor = System.Drawing.Color.Black
        Me.cmbPeso.FormattingEnabled = True
        Me.cmbPeso.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem3})
        Me.cmbPeso.Name = "cmbPeso"
        Me.cmbPeso.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.AutoCheckOnClick = True
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Lime
        Me.TableLayoutPanelFlussoCalore.SetColumnSpan(Me.ButtonX2, 2)
        Me.ButtonX2.FocusCuesEnabled = False
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Image = My.Resources.Resources.opzioni1
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtV
        '
        resources.ApplyResources(Me.txtV, "txtV")
        Me.txtV.Name = "txtV"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtG
        '
        resources.ApplyResources(Me.txtG, "txtG")
        Me.txtG.Name = "txtG"
        '
        'cmbTipoCalcolo
        '
        Me.cmbTipoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoCalcolo, "cmbTipoCalcolo")
        Me.cmbTipoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCalcolo.FormattingEnabled = True
        Me.cmbTipoCalcolo.Items.AddRange(New Object() {resources.GetString("cmbTipoCalcolo.Items"), resources.GetString("cmbTipoCalcolo.Items1"), resources.GetString("cmbTipoCalcolo.Items2"), resources.GetString("cmbTipoCalcolo.Items3")})
        Me.cmbTipoCalcolo.Name = "cmbTipoCalcolo"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbTipoInterpolazione
        '
        Me.cmbTipoInterpolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoInterpolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoInterpolazione.DropDownWidth = 600
        resources.ApplyResources(Me.cmbTipoInterpolazione, "cmbTipoInterpolazione")
        Me.cmbTipoInterpolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoInterpolazione.FormattingEnabled = True
        Me.cmbTipoInterpolazione.Items.AddRange(New Object() {resources.GetString("cmbTipoInterpolazione.Items"), resources.GetString("cmbTipoInterpolazione.Items1"), resources.GetString("cmbTipoInterpolazione.Items2"), resources.GetString("cmbTipoInterpolazione.Items3"), resources.GetString("cmbTipoInterpolazione.Items4")})
        Me.cmbTipoInterpolazione.Name = "cmbTipoInterpolazione"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'f1bookCondCont
        '
        CType(Me.f1bookCondCont, Syncfusion.Windows.Forms.Grid.GridControlBaseImp).AccessibilityEnabled = True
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.f1bookCondCont.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.f1bookCondCont.ColCount = 6
        Me.f1bookCondCont.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.f1bookCondCont.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        resources.ApplyResources(Me.f1bookCondCont, "f1bookCondCont")
        Me.f1bookCondCont.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.f1bookCondCont.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.f1bookCondCont.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.f1bookCondCont.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.f1bookCondCont.Name = "f1bookCondCont"
        Me.f1bookCondCont.Properties.ColHeaders = False
        Me.f1bookCondCont.Properties.DisplayHorzLines = False
        Me.f1bookCondCont.Properties.DisplayVertLines = False
        Me.f1bookCondCont.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.f1bookCondCont.Properties.RowHeaders = False
        Me.f1bookCondCont.RowCount = 13
        Me.f1bookCondCont.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.f1bookCondCont.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.f1bookCondCont.ShowColumnHeaders = False
        Me.f1bookCondCont.ShowRowHeaders = False
        Me.f1bookCondCont.SmartSizeBox = False
        Me.f1bookCondCont.SmoothMouseWheelScrolling = False
        Me.f1bookCondCont.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.Image = My.Resources.Resources.info_161
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'chkPersonalizza
        '
        resources.ApplyResources(Me.chkPersonalizza, "chkPersonalizza")
        Me.chkPersonalizza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPersonalizza.Name = "chkPersonalizza"
        Me.chkPersonalizza.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.txtUPrimaria, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label18, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLInternaPrimaria, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label22, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label23, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label24, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label25, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLEsternaPrimaria, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label26, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label27, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label28, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.txtUSecondaria, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label29, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label30, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLInternaSecondaria, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label31, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label32, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLEsternaSecondaria, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label33, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label34, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label35, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label36, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label43, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.txtU3, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label44, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label45, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.Label46, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label47, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLinterna3, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.txtLEsterna3, 1, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Label48, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label49, 2, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Label50, 3, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.Label51, 3, 11)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'txtUPrimaria
        '
        Me.txtUPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtUPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtUPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUPrimaria.DecimalPlaces = 3
        resources.ApplyResources(Me.txtUPrimaria, "txtUPrimaria")
        Me.txtUPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtUPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtUPrimaria.Name = "txtUPrimaria"
        Me.txtUPrimaria.ThemeName = "Metro"
        Me.txtUPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'txtLInternaPrimaria
        '
        Me.txtLInternaPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLInternaPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLInternaPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLInternaPrimaria.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLInternaPrimaria, "txtLInternaPrimaria")
        Me.txtLInternaPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLInternaPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLInternaPrimaria.Name = "txtLInternaPrimaria"
        Me.txtLInternaPrimaria.ThemeName = "Metro"
        Me.txtLInternaPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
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
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'txtLEsternaPrimaria
        '
        Me.txtLEsternaPrimaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLEsternaPrimaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLEsternaPrimaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLEsternaPrimaria.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLEsternaPrimaria, "txtLEsternaPrimaria")
        Me.txtLEsternaPrimaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLEsternaPrimaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLEsternaPrimaria.Name = "txtLEsternaPrimaria"
        Me.txtLEsternaPrimaria.ThemeName = "Metro"
        Me.txtLEsternaPrimaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'txtUSecondaria
        '
        Me.txtUSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtUSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtUSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSecondaria.DecimalPlaces = 3
        resources.ApplyResources(Me.txtUSecondaria, "txtUSecondaria")
        Me.txtUSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtUSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtUSecondaria.Name = "txtUSecondaria"
        Me.txtUSecondaria.ThemeName = "Metro"
        Me.txtUSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtLInternaSecondaria
        '
        Me.txtLInternaSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLInternaSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLInternaSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLInternaSecondaria.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLInternaSecondaria, "txtLInternaSecondaria")
        Me.txtLInternaSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLInternaSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLInternaSecondaria.Name = "txtLInternaSecondaria"
        Me.txtLInternaSecondaria.ThemeName = "Metro"
        Me.txtLInternaSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'txtLEsternaSecondaria
        '
        Me.txtLEsternaSecondaria.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLEsternaSecondaria.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLEsternaSecondaria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLEsternaSecondaria.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLEsternaSecondaria, "txtLEsternaSecondaria")
        Me.txtLEsternaSecondaria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLEsternaSecondaria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLEsternaSecondaria.Name = "txtLEsternaSecondaria"
        Me.txtLEsternaSecondaria.ThemeName = "Metro"
        Me.txtLEsternaSecondaria.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'txtU3
        '
        Me.txtU3.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtU3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtU3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtU3.DecimalPlaces = 3
        resources.ApplyResources(Me.txtU3, "txtU3")
        Me.txtU3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtU3.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtU3.Name = "txtU3"
        Me.txtU3.ThemeName = "Metro"
        Me.txtU3.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'txtLinterna3
        '
        Me.txtLinterna3.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLinterna3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLinterna3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLinterna3.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLinterna3, "txtLinterna3")
        Me.txtLinterna3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLinterna3.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLinterna3.Name = "txtLinterna3"
        Me.txtLinterna3.ThemeName = "Metro"
        Me.txtLinterna3.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'txtLEsterna3
        '
        Me.txtLEsterna3.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtLEsterna3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtLEsterna3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLEsterna3.DecimalPlaces = 2
        resources.ApplyResources(Me.txtLEsterna3, "txtLEsterna3")
        Me.txtLEsterna3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtLEsterna3.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtLEsterna3.Name = "txtLEsterna3"
        Me.txtLEsterna3.ThemeName = "Metro"
        Me.txtLEsterna3.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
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
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'PanelTrasmittanzaPSI
        '
        resources.ApplyResources(Me.PanelTrasmittanzaPSI, "PanelTrasmittanzaPSI")
        Me.PanelTrasmittanzaPSI.Controls.Add(Me.Label58)
        Me.PanelTrasmittanzaPSI.Controls.Add(Me.LinkLabel3)
        Me.PanelTrasmittanzaPSI.Controls.Add(Me.Label13)
        Me.PanelTrasmittanzaPSI.Controls.Add(Me.chkPersonalizza)
        Me.PanelTrasmittanzaPSI.Controls.Add(Me.TableLayoutPanel3)
        Me.PanelTrasmittanzaPSI.Name = "PanelTrasmittanzaPSI"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'FlowLayoutPanelTitolo
        '
        resources.ApplyResources(Me.FlowLayoutPanelTitolo, "FlowLayoutPanelTitolo")
        Me.FlowLayoutPanelTitolo.Controls.Add(Me.LinkLabelFlusso)
        Me.FlowLayoutPanelTitolo.Controls.Add(Me.LinkLabelMuffa)
        Me.FlowLayoutPanelTitolo.Controls.Add(Me.LinkLabelPSI)
        Me.FlowLayoutPanelTitolo.Name = "FlowLayoutPanelTitolo"
        '
        'LinkLabelFlusso
        '
        resources.ApplyResources(Me.LinkLabelFlusso, "LinkLabelFlusso")
        Me.LinkLabelFlusso.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelFlusso.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFlusso.Name = "LinkLabelFlusso"
        Me.LinkLabelFlusso.TabStop = True
        '
        'LinkLabelMuffa
        '
        resources.ApplyResources(Me.LinkLabelMuffa, "LinkLabelMuffa")
        Me.LinkLabelMuffa.ForeColor = System.Drawing.Color.Silver
        Me.LinkLabelMuffa.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelMuffa.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabelMuffa.Name = "LinkLabelMuffa"
        Me.LinkLabelMuffa.TabStop = True
        '
        'LinkLabelPSI
        '
        resources.ApplyResources(Me.LinkLabelPSI, "LinkLabelPSI")
        Me.LinkLabelPSI.ForeColor = System.Drawing.Color.Silver
        Me.LinkLabelPSI.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPSI.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabelPSI.Name = "LinkLabelPSI"
        Me.LinkLabelPSI.TabStop = True
        '
        'PanelMuffa
        '
        resources.ApplyResources(Me.PanelMuffa, "PanelMuffa")
        Me.PanelMuffa.Controls.Add(Me.chkMuffa)
        Me.PanelMuffa.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelMuffa.Controls.Add(Me.Label1)
        Me.PanelMuffa.Controls.Add(Me.cmbTipoInterpolazione)
        Me.PanelMuffa.Controls.Add(Me.Label6)
        Me.PanelMuffa.Controls.Add(Me.Label7)
        Me.PanelMuffa.Controls.Add(Me.Label3)
        Me.PanelMuffa.Controls.Add(Me.cmbTipoCalcolo)
        Me.PanelMuffa.Controls.Add(Me.txtV)
        Me.PanelMuffa.Controls.Add(Me.txtG)
        Me.PanelMuffa.Controls.Add(Me.Label10)
        Me.PanelMuffa.Controls.Add(Me.Label11)
        Me.PanelMuffa.Controls.Add(Me.Label16)
        Me.PanelMuffa.Controls.Add(Me.f1bookCondCont)
        Me.PanelMuffa.Name = "PanelMuffa"
        '
        'chkMuffa
        '
        resources.ApplyResources(Me.chkMuffa, "chkMuffa")
        Me.chkMuffa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuffa.Name = "chkMuffa"
        Me.chkMuffa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Label57, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label54, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label55, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label56, 0, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        '
        'PanelFlusso
        '
        Me.PanelFlusso.Controls.Add(Me.TableLayoutPanelFlussoCalore)
        resources.ApplyResources(Me.PanelFlusso, "PanelFlusso")
        Me.PanelFlusso.Name = "PanelFlusso"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelTrasmittanzaPSI)
        Me.PanelMain.Controls.Add(Me.PanelFlusso)
        Me.PanelMain.Controls.Add(Me.PanelMuffa)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'frmCC
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.FlowLayoutPanelTitolo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCC"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanelFlussoCalore.ResumeLayout(False)
        Me.TableLayoutPanelFlussoCalore.PerformLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTTerra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTZnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.f1bookCondCont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.txtUPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLInternaPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLEsternaPrimaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLInternaSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLEsternaSecondaria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtU3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLinterna3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLEsterna3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrasmittanzaPSI.ResumeLayout(False)
        Me.PanelTrasmittanzaPSI.PerformLayout()
        Me.FlowLayoutPanelTitolo.ResumeLayout(False)
        Me.FlowLayoutPanelTitolo.PerformLayout()
        Me.PanelMuffa.ResumeLayout(False)
        Me.PanelMuffa.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelFlusso.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrScheduleNuovo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrScheduleNuovo))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.DateTimeAl = New System.Windows.Forms.DateTimePicker()
        Me.DateTimeDal = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMaxC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.cmbMinC = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.txtTetaCSetPoint = New System.Windows.Forms.NumericUpDown()
        Me.txtTetaCSetBack = New System.Windows.Forms.NumericUpDown()
        Me.cmbmq = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.cmbmc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtmq = New System.Windows.Forms.NumericUpDown()
        Me.txtmc = New System.Windows.Forms.NumericUpDown()
        Me.txtHumidity_Max = New System.Windows.Forms.NumericUpDown()
        Me.txtHumidity_Min = New System.Windows.Forms.NumericUpDown()
        Me.lablmq = New System.Windows.Forms.Label()
        Me.labelmc = New System.Windows.Forms.Label()
        Me.txtInternalGain_Min = New System.Windows.Forms.NumericUpDown()
        Me.txtInternalGain_Max = New System.Windows.Forms.NumericUpDown()
        Me.txtVentilation_Min = New System.Windows.Forms.NumericUpDown()
        Me.txtVentilation_Max = New System.Windows.Forms.NumericUpDown()
        Me.cmbImmMax = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.txtImmMax = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbImmMin = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.txtImmMin = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbMaxH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbMinH = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.txtTetaHSetPoint = New System.Windows.Forms.NumericUpDown()
        Me.txtTetaHSetBack = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelGriglia = New System.Windows.Forms.Panel()
        Me.gridOccupancy = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelInfoOcc = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelOccupato = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PanelNonOccupato = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbDestinazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnAprimodello = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalvaModello = New DevComponents.DotNetBar.ButtonX()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNome = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelH = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelC = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelHum = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelV = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelG = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.txtTetaCSetPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTetaCSetBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHumidity_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHumidity_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInternalGain_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInternalGain_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVentilation_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVentilation_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtImmMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtImmMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTetaHSetPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTetaHSetBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGriglia.SuspendLayout()
        CType(Me.gridOccupancy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInfoOcc.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanelH.SuspendLayout()
        Me.TableLayoutPanelC.SuspendLayout()
        Me.TableLayoutPanelHum.SuspendLayout()
        Me.TableLayoutPanelV.SuspendLayout()
        Me.TableLayoutPanelG.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateTimeAl
        '
        resources.ApplyResources(Me.DateTimeAl, "DateTimeAl")
        Me.DateTimeAl.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimeAl.Name = "DateTimeAl"
        Me.DateTimeAl.ShowUpDown = True
        '
        'DateTimeDal
        '
        resources.ApplyResources(Me.DateTimeDal, "DateTimeDal")
        Me.DateTimeDal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimeDal.Name = "DateTimeDal"
        Me.DateTimeDal.ShowUpDown = True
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
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.TableLayoutPanelHum.SetColumnSpan(Me.Label12, 3)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.TableLayoutPanelG.SetColumnSpan(Me.Label4, 2)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'cmbMaxC
        '
        resources.ApplyResources(Me.cmbMaxC, "cmbMaxC")
        Me.cmbMaxC.DisplayMember = "Text"
        Me.cmbMaxC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaxC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaxC.ForeColor = System.Drawing.Color.Black
        Me.cmbMaxC.FormattingEnabled = True
        Me.cmbMaxC.Items.AddRange(New Object() {Me.ComboItem3, Me.ComboItem4})
        Me.cmbMaxC.Name = "cmbMaxC"
        Me.cmbMaxC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbMaxC, resources.GetString("cmbMaxC.ToolTip"))
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'cmbMinC
        '
        resources.ApplyResources(Me.cmbMinC, "cmbMinC")
        Me.cmbMinC.DisplayMember = "Text"
        Me.cmbMinC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMinC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinC.ForeColor = System.Drawing.Color.Black
        Me.cmbMinC.FormattingEnabled = True
        Me.cmbMinC.Items.AddRange(New Object() {Me.ComboItem7, Me.ComboItem8})
        Me.cmbMinC.Name = "cmbMinC"
        Me.cmbMinC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbMinC, resources.GetString("cmbMinC.ToolTip"))
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'txtTetaCSetPoint
        '
        resources.ApplyResources(Me.txtTetaCSetPoint, "txtTetaCSetPoint")
        Me.txtTetaCSetPoint.DecimalPlaces = 1
        Me.txtTetaCSetPoint.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTetaCSetPoint.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtTetaCSetPoint.Name = "txtTetaCSetPoint"
        Me.ToolTip1.SetToolTip(Me.txtTetaCSetPoint, resources.GetString("txtTetaCSetPoint.ToolTip"))
        Me.txtTetaCSetPoint.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'txtTetaCSetBack
        '
        resources.ApplyResources(Me.txtTetaCSetBack, "txtTetaCSetBack")
        Me.txtTetaCSetBack.DecimalPlaces = 1
        Me.txtTetaCSetBack.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTetaCSetBack.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtTetaCSetBack.Name = "txtTetaCSetBack"
        Me.ToolTip1.SetToolTip(Me.txtTetaCSetBack, resources.GetString("txtTetaCSetBack.ToolTip"))
        Me.txtTetaCSetBack.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'cmbmq
        '
        Me.cmbmq.DisplayMember = "Text"
        Me.cmbmq.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbmq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbmq, "cmbmq")
        Me.cmbmq.ForeColor = System.Drawing.Color.Black
        Me.cmbmq.FormattingEnabled = True
        Me.cmbmq.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem10})
        Me.cmbmq.Name = "cmbmq"
        Me.cmbmq.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbmq, resources.GetString("cmbmq.ToolTip"))
        '
        'ComboItem9
        '
        resources.ApplyResources(Me.ComboItem9, "ComboItem9")
        '
        'ComboItem10
        '
        resources.ApplyResources(Me.ComboItem10, "ComboItem10")
        '
        'cmbmc
        '
        Me.cmbmc.DisplayMember = "Text"
        Me.cmbmc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbmc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbmc, "cmbmc")
        Me.cmbmc.ForeColor = System.Drawing.Color.Black
        Me.cmbmc.FormattingEnabled = True
        Me.cmbmc.Items.AddRange(New Object() {Me.ComboItem11, Me.ComboItem12})
        Me.cmbmc.Name = "cmbmc"
        Me.cmbmc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbmc, resources.GetString("cmbmc.ToolTip"))
        '
        'ComboItem11
        '
        resources.ApplyResources(Me.ComboItem11, "ComboItem11")
        '
        'ComboItem12
        '
        resources.ApplyResources(Me.ComboItem12, "ComboItem12")
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtmq
        '
        resources.ApplyResources(Me.txtmq, "txtmq")
        Me.txtmq.DecimalPlaces = 2
        Me.txtmq.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtmq.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtmq.Name = "txtmq"
        Me.ToolTip1.SetToolTip(Me.txtmq, resources.GetString("txtmq.ToolTip"))
        '
        'txtmc
        '
        Me.txtmc.DecimalPlaces = 2
        resources.ApplyResources(Me.txtmc, "txtmc")
        Me.txtmc.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtmc.Name = "txtmc"
        Me.ToolTip1.SetToolTip(Me.txtmc, resources.GetString("txtmc.ToolTip"))
        Me.txtmc.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'txtHumidity_Max
        '
        resources.ApplyResources(Me.txtHumidity_Max, "txtHumidity_Max")
        Me.txtHumidity_Max.DecimalPlaces = 2
        Me.txtHumidity_Max.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHumidity_Max.Name = "txtHumidity_Max"
        Me.ToolTip1.SetToolTip(Me.txtHumidity_Max, resources.GetString("txtHumidity_Max.ToolTip"))
        Me.txtHumidity_Max.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'txtHumidity_Min
        '
        resources.ApplyResources(Me.txtHumidity_Min, "txtHumidity_Min")
        Me.txtHumidity_Min.DecimalPlaces = 2
        Me.txtHumidity_Min.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHumidity_Min.Name = "txtHumidity_Min"
        Me.ToolTip1.SetToolTip(Me.txtHumidity_Min, resources.GetString("txtHumidity_Min.ToolTip"))
        Me.txtHumidity_Min.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lablmq
        '
        resources.ApplyResources(Me.lablmq, "lablmq")
        Me.lablmq.Name = "lablmq"
        '
        'labelmc
        '
        resources.ApplyResources(Me.labelmc, "labelmc")
        Me.labelmc.Name = "labelmc"
        '
        'txtInternalGain_Min
        '
        resources.ApplyResources(Me.txtInternalGain_Min, "txtInternalGain_Min")
        Me.txtInternalGain_Min.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtInternalGain_Min.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtInternalGain_Min.Name = "txtInternalGain_Min"
        Me.ToolTip1.SetToolTip(Me.txtInternalGain_Min, resources.GetString("txtInternalGain_Min.ToolTip"))
        Me.txtInternalGain_Min.Value = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'txtInternalGain_Max
        '
        resources.ApplyResources(Me.txtInternalGain_Max, "txtInternalGain_Max")
        Me.txtInternalGain_Max.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtInternalGain_Max.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtInternalGain_Max.Name = "txtInternalGain_Max"
        Me.ToolTip1.SetToolTip(Me.txtInternalGain_Max, resources.GetString("txtInternalGain_Max.ToolTip"))
        Me.txtInternalGain_Max.Value = New Decimal(New Integer() {22, 0, 0, 0})
        '
        'txtVentilation_Min
        '
        Me.txtVentilation_Min.DecimalPlaces = 2
        resources.ApplyResources(Me.txtVentilation_Min, "txtVentilation_Min")
        Me.txtVentilation_Min.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtVentilation_Min.Name = "txtVentilation_Min"
        Me.ToolTip1.SetToolTip(Me.txtVentilation_Min, resources.GetString("txtVentilation_Min.ToolTip"))
        Me.txtVentilation_Min.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'txtVentilation_Max
        '
        Me.txtVentilation_Max.DecimalPlaces = 2
        resources.ApplyResources(Me.txtVentilation_Max, "txtVentilation_Max")
        Me.txtVentilation_Max.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtVentilation_Max.Name = "txtVentilation_Max"
        Me.ToolTip1.SetToolTip(Me.txtVentilation_Max, resources.GetString("txtVentilation_Max.ToolTip"))
        Me.txtVentilation_Max.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'cmbImmMax
        '
        Me.cmbImmMax.DisplayMember = "Text"
        Me.cmbImmMax.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbImmMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbImmMax, "cmbImmMax")
        Me.cmbImmMax.ForeColor = System.Drawing.Color.Black
        Me.cmbImmMax.FormattingEnabled = True
        Me.cmbImmMax.Items.AddRange(New Object() {Me.ComboItem13, Me.ComboItem14})
        Me.cmbImmMax.Name = "cmbImmMax"
        Me.cmbImmMax.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbImmMax, resources.GetString("cmbImmMax.ToolTip"))
        '
        'ComboItem13
        '
        resources.ApplyResources(Me.ComboItem13, "ComboItem13")
        '
        'ComboItem14
        '
        resources.ApplyResources(Me.ComboItem14, "ComboItem14")
        '
        'txtImmMax
        '
        Me.txtImmMax.DecimalPlaces = 1
        resources.ApplyResources(Me.txtImmMax, "txtImmMax")
        Me.txtImmMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtImmMax.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtImmMax.Name = "txtImmMax"
        Me.ToolTip1.SetToolTip(Me.txtImmMax, resources.GetString("txtImmMax.ToolTip"))
        Me.txtImmMax.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'cmbImmMin
        '
        Me.cmbImmMin.DisplayMember = "Text"
        Me.cmbImmMin.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbImmMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbImmMin, "cmbImmMin")
        Me.cmbImmMin.ForeColor = System.Drawing.Color.Black
        Me.cmbImmMin.FormattingEnabled = True
        Me.cmbImmMin.Items.AddRange(New Object() {Me.ComboItem15, Me.ComboItem16})
        Me.cmbImmMin.Name = "cmbImmMin"
        Me.cmbImmMin.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbImmMin, resources.GetString("cmbImmMin.ToolTip"))
        '
        'ComboItem15
        '
        resources.ApplyResources(Me.ComboItem15, "ComboItem15")
        '
        'ComboItem16
        '
        resources.ApplyResources(Me.ComboItem16, "ComboItem16")
        '
        'txtImmMin
        '
        Me.txtImmMin.DecimalPlaces = 1
        resources.ApplyResources(Me.txtImmMin, "txtImmMin")
        Me.txtImmMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtImmMin.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtImmMin.Name = "txtImmMin"
        Me.ToolTip1.SetToolTip(Me.txtImmMin, resources.GetString("txtImmMin.ToolTip"))
        Me.txtImmMin.Value = New Decimal(New Integer() {19, 0, 0, 0})
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'cmbMaxH
        '
        resources.ApplyResources(Me.cmbMaxH, "cmbMaxH")
        Me.cmbMaxH.DisplayMember = "Text"
        Me.cmbMaxH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMaxH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaxH.ForeColor = System.Drawing.Color.Black
        Me.cmbMaxH.FormattingEnabled = True
        Me.cmbMaxH.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbMaxH.Name = "cmbMaxH"
        Me.cmbMaxH.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbMaxH, resources.GetString("cmbMaxH.ToolTip"))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cmbMinH
        '
        resources.ApplyResources(Me.cmbMinH, "cmbMinH")
        Me.cmbMinH.DisplayMember = "Text"
        Me.cmbMinH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMinH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinH.ForeColor = System.Drawing.Color.Black
        Me.cmbMinH.FormattingEnabled = True
        Me.cmbMinH.Items.AddRange(New Object() {Me.ComboItem5, Me.ComboItem6})
        Me.cmbMinH.Name = "cmbMinH"
        Me.cmbMinH.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbMinH, resources.GetString("cmbMinH.ToolTip"))
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'txtTetaHSetPoint
        '
        resources.ApplyResources(Me.txtTetaHSetPoint, "txtTetaHSetPoint")
        Me.txtTetaHSetPoint.DecimalPlaces = 1
        Me.txtTetaHSetPoint.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTetaHSetPoint.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtTetaHSetPoint.Name = "txtTetaHSetPoint"
        Me.ToolTip1.SetToolTip(Me.txtTetaHSetPoint, resources.GetString("txtTetaHSetPoint.ToolTip"))
        Me.txtTetaHSetPoint.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'txtTetaHSetBack
        '
        resources.ApplyResources(Me.txtTetaHSetBack, "txtTetaHSetBack")
        Me.txtTetaHSetBack.DecimalPlaces = 1
        Me.txtTetaHSetBack.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTetaHSetBack.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.txtTetaHSetBack.Name = "txtTetaHSetBack"
        Me.ToolTip1.SetToolTip(Me.txtTetaHSetBack, resources.GetString("txtTetaHSetBack.ToolTip"))
        Me.txtTetaHSetBack.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelH.SetColumnSpan(Me.Label2, 3)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'PanelGriglia
        '
        resources.ApplyResources(Me.PanelGriglia, "PanelGriglia")
        Me.PanelGriglia.Controls.Add(Me.gridOccupancy)
        Me.PanelGriglia.Controls.Add(Me.PanelInfoOcc)
        Me.PanelGriglia.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelGriglia.Name = "PanelGriglia"
        '
        'gridOccupancy
        '
        Me.gridOccupancy.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Bold = False
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Font.Italic = False
        GridBaseStyle1.StyleInfo.Font.Size = 9.0!
        GridBaseStyle1.StyleInfo.Font.Strikeout = False
        GridBaseStyle1.StyleInfo.Font.Underline = False
        GridBaseStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle1.StyleInfo.TextMargins.Left = 0
        GridBaseStyle1.StyleInfo.TextMargins.Right = 0
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Font.Italic = False
        GridBaseStyle2.StyleInfo.Font.Size = 9.0!
        GridBaseStyle2.StyleInfo.Font.Strikeout = False
        GridBaseStyle2.StyleInfo.Font.Underline = False
        GridBaseStyle2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = True
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.Font.Italic = False
        GridBaseStyle3.StyleInfo.Font.Size = 9.0!
        GridBaseStyle3.StyleInfo.Font.Strikeout = False
        GridBaseStyle3.StyleInfo.Font.Underline = False
        GridBaseStyle3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Bold = True
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.Font.Italic = False
        GridBaseStyle4.StyleInfo.Font.Size = 9.0!
        GridBaseStyle4.StyleInfo.Font.Strikeout = False
        GridBaseStyle4.StyleInfo.Font.Underline = False
        GridBaseStyle4.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridOccupancy.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridOccupancy.ColCount = 24
        Me.gridOccupancy.ColorStyles = Syncfusion.Windows.Forms.ColorStyles.Standard
        Me.gridOccupancy.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 40)})
        Me.gridOccupancy.DefaultColWidth = 20
        Me.gridOccupancy.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted
        Me.gridOccupancy.DefaultRowHeight = 28
        resources.ApplyResources(Me.gridOccupancy, "gridOccupancy")
        Me.gridOccupancy.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 9.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridOccupancy.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridOccupancy.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Metro
        Me.gridOccupancy.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2010Blue
        Me.gridOccupancy.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridOccupancy.Name = "gridOccupancy"
        Me.gridOccupancy.NumberedRowHeaders = False
        Me.gridOccupancy.Office2016ScrollBars = True
        Me.gridOccupancy.Office2016ScrollBarsColorScheme = Syncfusion.Windows.Forms.ScrollBarOffice2016ColorScheme.White
        Me.gridOccupancy.Properties.Buttons3D = False
        Me.gridOccupancy.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridOccupancy.RowCount = 7
        Me.gridOccupancy.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 32)})
        Me.gridOccupancy.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridOccupancy.SmartSizeBox = False
        Me.gridOccupancy.ThemeName = "Office2016White"
        Me.gridOccupancy.ThemesEnabled = True
        Me.ToolTip1.SetToolTip(Me.gridOccupancy, resources.GetString("gridOccupancy.ToolTip"))
        Me.gridOccupancy.UseRightToLeftCompatibleTextBox = True
        Me.gridOccupancy.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelInfoOcc
        '
        Me.PanelInfoOcc.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.PanelInfoOcc, "PanelInfoOcc")
        Me.PanelInfoOcc.Name = "PanelInfoOcc"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelOccupato)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label23)
        Me.FlowLayoutPanel1.Controls.Add(Me.PanelNonOccupato)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label22)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'PanelOccupato
        '
        resources.ApplyResources(Me.PanelOccupato, "PanelOccupato")
        Me.PanelOccupato.Name = "PanelOccupato"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'PanelNonOccupato
        '
        resources.ApplyResources(Me.PanelNonOccupato, "PanelNonOccupato")
        Me.PanelNonOccupato.Name = "PanelNonOccupato"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'cmbDestinazione
        '
        Me.cmbDestinazione.DisplayMember = "Text"
        Me.cmbDestinazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDestinazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDestinazione, "cmbDestinazione")
        Me.cmbDestinazione.ForeColor = System.Drawing.Color.Black
        Me.cmbDestinazione.FormattingEnabled = True
        Me.cmbDestinazione.Name = "cmbDestinazione"
        Me.cmbDestinazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ToolTip1.SetToolTip(Me.cmbDestinazione, resources.GetString("cmbDestinazione.ToolTip"))
        '
        'btnAprimodello
        '
        Me.btnAprimodello.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAprimodello.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAprimodello.FocusCuesEnabled = False
        Me.btnAprimodello.Image = My.Resources.Resources.apri_16
        resources.ApplyResources(Me.btnAprimodello, "btnAprimodello")
        Me.btnAprimodello.Name = "btnAprimodello"
        Me.btnAprimodello.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'btnSalvaModello
        '
        Me.btnSalvaModello.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalvaModello.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSalvaModello.FocusCuesEnabled = False
        Me.btnSalvaModello.Image = My.Resources.Resources.salva_16
        resources.ApplyResources(Me.btnSalvaModello, "btnSalvaModello")
        Me.btnSalvaModello.Name = "btnSalvaModello"
        Me.btnSalvaModello.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.Border.Class = "TextBoxBorder"
        Me.txtNome.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNome.DisabledBackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Name = "txtNome"
        Me.txtNome.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        Me.txtNome.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtNome.WatermarkFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelC.SetColumnSpan(Me.Label29, 3)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelV.SetColumnSpan(Me.Label31, 3)
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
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
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'TableLayoutPanelH
        '
        resources.ApplyResources(Me.TableLayoutPanelH, "TableLayoutPanelH")
        Me.TableLayoutPanelH.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanelH.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanelH.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanelH.Controls.Add(Me.cmbMaxH, 1, 1)
        Me.TableLayoutPanelH.Controls.Add(Me.cmbMinH, 1, 2)
        Me.TableLayoutPanelH.Controls.Add(Me.txtTetaHSetPoint, 2, 1)
        Me.TableLayoutPanelH.Controls.Add(Me.txtTetaHSetBack, 2, 2)
        Me.TableLayoutPanelH.Controls.Add(Me.Label18, 3, 1)
        Me.TableLayoutPanelH.Controls.Add(Me.Label26, 3, 2)
        Me.TableLayoutPanelH.Name = "TableLayoutPanelH"
        '
        'TableLayoutPanelC
        '
        resources.ApplyResources(Me.TableLayoutPanelC, "TableLayoutPanelC")
        Me.TableLayoutPanelC.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanelC.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanelC.Controls.Add(Me.cmbMaxC, 1, 1)
        Me.TableLayoutPanelC.Controls.Add(Me.cmbMinC, 1, 2)
        Me.TableLayoutPanelC.Controls.Add(Me.txtTetaCSetPoint, 2, 1)
        Me.TableLayoutPanelC.Controls.Add(Me.txtTetaCSetBack, 2, 2)
        Me.TableLayoutPanelC.Controls.Add(Me.Label19, 3, 1)
        Me.TableLayoutPanelC.Controls.Add(Me.Label30, 3, 2)
        Me.TableLayoutPanelC.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanelC.Name = "TableLayoutPanelC"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TableLayoutPanelHum
        '
        resources.ApplyResources(Me.TableLayoutPanelHum, "TableLayoutPanelHum")
        Me.TableLayoutPanelHum.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanelHum.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanelHum.Controls.Add(Me.txtHumidity_Max, 1, 1)
        Me.TableLayoutPanelHum.Controls.Add(Me.txtHumidity_Min, 1, 2)
        Me.TableLayoutPanelHum.Controls.Add(Me.Label32, 2, 1)
        Me.TableLayoutPanelHum.Controls.Add(Me.Label17, 2, 2)
        Me.TableLayoutPanelHum.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanelHum.Name = "TableLayoutPanelHum"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TableLayoutPanelV
        '
        resources.ApplyResources(Me.TableLayoutPanelV, "TableLayoutPanelV")
        Me.TableLayoutPanelV.Controls.Add(Me.cmbImmMax, 4, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.cmbImmMin, 4, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.txtImmMax, 5, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.txtImmMin, 5, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.Label27, 6, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.Label28, 6, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanelV.Controls.Add(Me.Label34, 0, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.Label35, 0, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.txtVentilation_Max, 1, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.txtVentilation_Min, 1, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.Label21, 2, 3)
        Me.TableLayoutPanelV.Controls.Add(Me.Label33, 2, 2)
        Me.TableLayoutPanelV.Controls.Add(Me.cmbmc, 1, 4)
        Me.TableLayoutPanelV.Controls.Add(Me.Label36, 2, 4)
        Me.TableLayoutPanelV.Controls.Add(Me.txtmc, 4, 4)
        Me.TableLayoutPanelV.Controls.Add(Me.labelmc, 5, 4)
        Me.TableLayoutPanelV.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanelV.Controls.Add(Me.Label15, 4, 0)
        Me.TableLayoutPanelV.Name = "TableLayoutPanelV"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanelV.SetColumnSpan(Me.Label15, 3)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'TableLayoutPanelG
        '
        resources.ApplyResources(Me.TableLayoutPanelG, "TableLayoutPanelG")
        Me.TableLayoutPanelG.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanelG.Controls.Add(Me.Label38, 0, 2)
        Me.TableLayoutPanelG.Controls.Add(Me.Label39, 0, 3)
        Me.TableLayoutPanelG.Controls.Add(Me.Label20, 2, 2)
        Me.TableLayoutPanelG.Controls.Add(Me.Label40, 2, 3)
        Me.TableLayoutPanelG.Controls.Add(Me.txtInternalGain_Min, 1, 3)
        Me.TableLayoutPanelG.Controls.Add(Me.txtInternalGain_Max, 1, 2)
        Me.TableLayoutPanelG.Controls.Add(Me.cmbmq, 1, 4)
        Me.TableLayoutPanelG.Controls.Add(Me.Label37, 2, 4)
        Me.TableLayoutPanelG.Controls.Add(Me.txtmq, 3, 4)
        Me.TableLayoutPanelG.Controls.Add(Me.lablmq, 4, 4)
        Me.TableLayoutPanelG.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanelG.Name = "TableLayoutPanelG"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DateTimeAl)
        Me.Panel1.Controls.Add(Me.DateTimeDal)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.txtNome)
        Me.FlowLayoutPanel2.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnAprimodello)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'ctrScheduleNuovo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.btnSalvaModello)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanelG)
        Me.Controls.Add(Me.TableLayoutPanelV)
        Me.Controls.Add(Me.TableLayoutPanelHum)
        Me.Controls.Add(Me.TableLayoutPanelC)
        Me.Controls.Add(Me.TableLayoutPanelH)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbDestinazione)
        Me.Controls.Add(Me.PanelGriglia)
        Me.Name = "ctrScheduleNuovo"
        CType(Me.txtTetaCSetPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTetaCSetBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHumidity_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHumidity_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInternalGain_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInternalGain_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVentilation_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVentilation_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtImmMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtImmMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTetaHSetPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTetaHSetBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGriglia.ResumeLayout(False)
        Me.PanelGriglia.PerformLayout()
        CType(Me.gridOccupancy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInfoOcc.ResumeLayout(False)
        Me.PanelInfoOcc.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanelH.ResumeLayout(False)
        Me.TableLayoutPanelH.PerformLayout()
        Me.TableLayoutPanelC.ResumeLayout(False)
        Me.TableLayoutPanelC.PerformLayout()
        Me.TableLayoutPanelHum.ResumeLayout(False)
        Me.TableLayoutPanelHum.PerformLayout()
        Me.TableLayoutPanelV.ResumeLayout(False)
        Me.TableLayoutPanelV.PerformLayout()
        Me.TableLayoutPanelG.ResumeLayout(False)
        Me.TableLayoutPanelG.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimeAl As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DateTimeDal As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDestinazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHumidity_Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtHumidity_Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTetaHSetBack As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtVentilation_Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtVentilation_Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTetaCSetPoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTetaCSetBack As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtInternalGain_Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtInternalGain_Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents txtTetaHSetPoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbMaxH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbMaxC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbMinH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbMinC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbmq As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbmc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem12 As DevComponents.Editors.ComboItem
    Friend WithEvents txtmq As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtmc As System.Windows.Forms.NumericUpDown
    Friend WithEvents lablmq As System.Windows.Forms.Label
    Friend WithEvents labelmc As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelOccupato As System.Windows.Forms.Panel
    Friend WithEvents PanelNonOccupato As System.Windows.Forms.Panel
    Friend WithEvents gridOccupancy As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents cmbImmMax As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem13 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem14 As DevComponents.Editors.ComboItem
    Friend WithEvents cmbImmMin As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem15 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem16 As DevComponents.Editors.ComboItem
    Friend WithEvents txtImmMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtImmMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnAprimodello As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalvaModello As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNome As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanelH As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelC As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelHum As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelV As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelG As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents PanelInfoOcc As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
End Class

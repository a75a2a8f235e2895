<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_cc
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
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ChartControl2 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTInt = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTEst = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtTterra = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtTZNR = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.cmbAmbienteEsterno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTZNRLock = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.chkMuffa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTipoCalcolo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtV = New System.Windows.Forms.TextBox()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTterra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTZNR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbComune
        '
        Me.cmbComune.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.ItemHeight = 16
        Me.cmbComune.Location = New System.Drawing.Point(0, 41)
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Size = New System.Drawing.Size(338, 22)
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbComune.TabIndex = 30
        Me.cmbComune.Visible = False
        '
        'ChartControl2
        '
        Me.ChartControl2.AddRandomSeries = False
        Me.ChartControl2.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl2.ChartArea.CursorReDraw = False
        Me.ChartControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl2.IsWindowLess = False
        Me.ChartControl2.Legend.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartControl2.Legend.Location = New System.Drawing.Point(504, 31)
        Me.ChartControl2.Legend.Visible = False
        Me.ChartControl2.Localize = Nothing
        Me.ChartControl2.Location = New System.Drawing.Point(0, 0)
        Me.ChartControl2.Name = "ChartControl2"
        Me.ChartControl2.PrimaryXAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl2.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl2.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.None
        Me.ChartControl2.PrimaryXAxis.Margin = True
        Me.ChartControl2.PrimaryYAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl2.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl2.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.None
        Me.ChartControl2.PrimaryYAxis.Margin = True
        Me.ChartControl2.Size = New System.Drawing.Size(492, 264)
        Me.ChartControl2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl2.TabIndex = 5
        Me.ChartControl2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl2.Title.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartControl2.Title.Name = "Default"
        Me.ChartControl2.Titles.Add(Me.ChartControl2.Title)
        Me.ChartControl2.VisualTheme = ""
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.DataSourceName = "[none]"
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(504, 31)
        Me.ChartControl1.Legend.Visible = False
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(0, 0)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.None
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.None
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.Size = New System.Drawing.Size(492, 268)
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl1.TabIndex = 5
        Me.ChartControl1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl1.Title.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtTInt, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTEst, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label39, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTterra, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label43, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtTZNR, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbAmbienteEsterno, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkTZNRLock, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtComune, 1, 0)
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(26, 22)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 18
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(484, 198)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtTInt
        '
        Me.txtTInt.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtTInt.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTInt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTInt.DecimalPlaces = 2
        Me.txtTInt.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTInt.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTInt.Location = New System.Drawing.Point(144, 34)
        Me.txtTInt.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTInt.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtTInt.Name = "txtTInt"
        Me.txtTInt.Size = New System.Drawing.Size(61, 25)
        Me.txtTInt.TabIndex = 2
        Me.txtTInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTInt.ThemeName = "Metro"
        Me.txtTInt.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtTInt.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 19)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Temperatura interna"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 19)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Comune"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 19)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Temperatura esterna"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTEst
        '
        Me.txtTEst.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtTEst.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTEst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEst.DecimalPlaces = 2
        Me.txtTEst.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTEst.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTEst.Location = New System.Drawing.Point(144, 65)
        Me.txtTEst.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTEst.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTEst.Name = "txtTEst"
        Me.txtTEst.Size = New System.Drawing.Size(61, 25)
        Me.txtTEst.TabIndex = 3
        Me.txtTEst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTEst.ThemeName = "Metro"
        Me.txtTEst.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(214, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 19)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "°C"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(214, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 19)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "°C"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label39.AutoSize = True
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(3, 99)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(135, 19)
        Me.Label39.TabIndex = 24
        Me.Label39.Text = "Temperatura terreno"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTterra
        '
        Me.txtTterra.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.txtTterra.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtTterra.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTterra.DecimalPlaces = 2
        Me.txtTterra.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTterra.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTterra.Location = New System.Drawing.Point(144, 96)
        Me.txtTterra.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtTterra.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtTterra.Name = "txtTterra"
        Me.txtTterra.Size = New System.Drawing.Size(61, 25)
        Me.txtTterra.TabIndex = 4
        Me.txtTterra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTterra.ThemeName = "Metro"
        Me.txtTterra.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label43.AutoSize = True
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(214, 99)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 19)
        Me.Label43.TabIndex = 24
        Me.Label43.Text = "°C"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 19)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Temperatura ZNR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(3, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 19)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Tipo ZNR"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtTZNR
        '
        Me.TxtTZNR.BeforeTouchSize = New System.Drawing.Size(61, 25)
        Me.TxtTZNR.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TxtTZNR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTZNR.DecimalPlaces = 2
        Me.TxtTZNR.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.TxtTZNR.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TxtTZNR.Location = New System.Drawing.Point(144, 127)
        Me.TxtTZNR.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.TxtTZNR.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.TxtTZNR.Name = "TxtTZNR"
        Me.TxtTZNR.Size = New System.Drawing.Size(61, 25)
        Me.TxtTZNR.TabIndex = 5
        Me.TxtTZNR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtTZNR.ThemeName = "Metro"
        Me.TxtTZNR.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Metro
        '
        'cmbAmbienteEsterno
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbAmbienteEsterno, 2)
        Me.cmbAmbienteEsterno.DisplayMember = "Text"
        Me.cmbAmbienteEsterno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 500
        Me.cmbAmbienteEsterno.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbAmbienteEsterno.ForeColor = System.Drawing.Color.Black
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.ItemHeight = 19
        Me.cmbAmbienteEsterno.Location = New System.Drawing.Point(144, 158)
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        Me.cmbAmbienteEsterno.Size = New System.Drawing.Size(301, 25)
        Me.cmbAmbienteEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAmbienteEsterno.TabIndex = 7
        '
        'chkTZNRLock
        '
        Me.chkTZNRLock.Anchor = System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.chkTZNRLock.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTZNRLock.Location = New System.Drawing.Point(214, 130)
        Me.chkTZNRLock.Name = "chkTZNRLock"
        Me.chkTZNRLock.Size = New System.Drawing.Size(52, 19)
        Me.chkTZNRLock.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTZNRLock.TabIndex = 6
        Me.chkTZNRLock.Text = "°C"
        Me.ToolTip1.SetToolTip(Me.chkTZNRLock, "Calcolo automatico della temperatura della zona non riscaldata")
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(456, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 24)
        Me.Button1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button1, "Cerca il comune nell'archivio")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtComune
        '
        Me.txtComune.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtComune, 2)
        Me.txtComune.DisabledBackColor = System.Drawing.Color.White
        Me.txtComune.ForeColor = System.Drawing.Color.Black
        Me.txtComune.Location = New System.Drawing.Point(144, 3)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(304, 25)
        Me.txtComune.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChartControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartControl2)
        Me.SplitContainer1.Size = New System.Drawing.Size(492, 536)
        Me.SplitContainer1.SplitterDistance = 268
        Me.SplitContainer1.TabIndex = 31
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkMuffa)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmbTipoCalcolo)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtV)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtG)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1049, 536)
        Me.SplitContainer2.SplitterDistance = 640
        Me.SplitContainer2.TabIndex = 32
        '
        'chkMuffa
        '
        Me.chkMuffa.AutoSize = True
        '
        '
        '
        Me.chkMuffa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkMuffa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkMuffa.Location = New System.Drawing.Point(33, 349)
        Me.chkMuffa.Name = "chkMuffa"
        Me.chkMuffa.Size = New System.Drawing.Size(460, 20)
        Me.chkMuffa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkMuffa.TabIndex = 11
        Me.chkMuffa.Text = "Applica resistenza superficiale interna (Rsi 0,25 m²K/W) - UNI 13788 - 4.4.1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(526, 316)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 19)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "m³"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(271, 316)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 19)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "kg/h"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(29, 249)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(221, 19)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Verifica di formazione della muffa"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(29, 284)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 19)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Tipo di calcolo"
        '
        'cmbTipoCalcolo
        '
        Me.cmbTipoCalcolo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCalcolo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCalcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbTipoCalcolo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCalcolo.FormattingEnabled = True
        Me.cmbTipoCalcolo.ItemHeight = 19
        Me.cmbTipoCalcolo.Items.AddRange(New Object() {"Classi di concentrazione", "Umidita relativa interna costante", "Ricambio aria costante e produzione di vapore nota", "Ricambio aria variabile e produzione di vapore nota"})
        Me.cmbTipoCalcolo.Location = New System.Drawing.Point(202, 281)
        Me.cmbTipoCalcolo.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbTipoCalcolo.Name = "cmbTipoCalcolo"
        Me.cmbTipoCalcolo.Size = New System.Drawing.Size(319, 25)
        Me.cmbTipoCalcolo.TabIndex = 8
        '
        'txtV
        '
        Me.txtV.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtV.Location = New System.Drawing.Point(457, 313)
        Me.txtV.Margin = New System.Windows.Forms.Padding(2)
        Me.txtV.Name = "txtV"
        Me.txtV.Size = New System.Drawing.Size(64, 25)
        Me.txtV.TabIndex = 10
        Me.txtV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtG
        '
        Me.txtG.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtG.Location = New System.Drawing.Point(202, 313)
        Me.txtG.Margin = New System.Windows.Forms.Padding(2)
        Me.txtG.Name = "txtG"
        Me.txtG.Size = New System.Drawing.Size(64, 25)
        Me.txtG.TabIndex = 9
        Me.txtG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(29, 318)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 19)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Produzione vapore G"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(336, 316)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 19)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Volume interno V"
        '
        'ctrWizard_cc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.cmbComune)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizard_cc"
        Me.Size = New System.Drawing.Size(1049, 536)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtTInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTEst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTterra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTZNR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbComune As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ChartControl2 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTInt As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTEst As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtTterra As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtTZNR As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents cmbAmbienteEsterno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTZNRLock As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkMuffa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCalcolo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtV As System.Windows.Forms.TextBox
    Friend WithEvents txtG As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class

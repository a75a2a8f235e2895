<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Verifica
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Verifica))
        Dim GridBaseStyle51 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle52 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle53 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle54 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle55 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle56 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle57 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle58 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle59 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle60 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle61 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle62 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle63 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle64 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle65 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle66 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.f1bookRis = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.f1bookCond = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbToolGrafici = New System.Windows.Forms.ComboBox()
        Me.cmbToolMese = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pct01 = New System.Windows.Forms.PictureBox()
        Me.pct02 = New System.Windows.Forms.PictureBox()
        Me.pct03 = New System.Windows.Forms.PictureBox()
        Me.pct04 = New System.Windows.Forms.PictureBox()
        Me.pct05 = New System.Windows.Forms.PictureBox()
        Me.pct06 = New System.Windows.Forms.PictureBox()
        Me.pct07 = New System.Windows.Forms.PictureBox()
        Me.pct08 = New System.Windows.Forms.PictureBox()
        Me.pct09 = New System.Windows.Forms.PictureBox()
        Me.pct10 = New System.Windows.Forms.PictureBox()
        Me.pct11 = New System.Windows.Forms.PictureBox()
        Me.pct12 = New System.Windows.Forms.PictureBox()
        Me.PicGLASER = New System.Windows.Forms.PictureBox()
        Me.foglioTemperature = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.foglioPressioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.f1bookFres = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblfrsimax = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TabControlAdv2 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv5 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv6 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControlAdv1 = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageAdv1 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv2 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv3 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.TabPageAdv4 = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        CType(Me.f1bookRis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.f1bookCond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pct01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGLASER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.foglioTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.foglioPressioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.f1bookFres, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv2.SuspendLayout()
        Me.TabPageAdv5.SuspendLayout()
        Me.TabPageAdv6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAdv1.SuspendLayout()
        Me.TabPageAdv1.SuspendLayout()
        Me.TabPageAdv2.SuspendLayout()
        Me.TabPageAdv3.SuspendLayout()
        Me.TabPageAdv4.SuspendLayout()
        Me.SuspendLayout()
        '
        'f1bookRis
        '
        Me.f1bookRis.AccessibilityEnabled = True
        resources.ApplyResources(Me.f1bookRis, "f1bookRis")
        Me.f1bookRis.Name = "f1bookRis"
        Me.f1bookRis.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.f1bookRis.SmartSizeBox = False
        Me.f1bookRis.SmoothMouseWheelScrolling = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Name = "Label2"
        '
        'f1bookCond
        '
        GridBaseStyle51.Name = "Header"
        GridBaseStyle51.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle51.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle51.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle51.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle51.StyleInfo.CellType = "Header"
        GridBaseStyle51.StyleInfo.Font.Bold = True
        GridBaseStyle51.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle51.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle51.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle52.Name = "Standard"
        GridBaseStyle52.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle52.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle53.Name = "Column Header"
        GridBaseStyle53.StyleInfo.BaseStyle = "Header"
        GridBaseStyle53.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle53.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle54.Name = "Row Header"
        GridBaseStyle54.StyleInfo.BaseStyle = "Header"
        GridBaseStyle54.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle54.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle54.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.f1bookCond.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle51, GridBaseStyle52, GridBaseStyle53, GridBaseStyle54})
        resources.ApplyResources(Me.f1bookCond, "f1bookCond")
        Me.f1bookCond.Name = "f1bookCond"
        Me.f1bookCond.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.f1bookCond.SmartSizeBox = False
        '
        'Text1
        '
        Me.Text1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Text1, "Text1")
        Me.Text1.Name = "Text1"
        Me.Text1.ReadOnly = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LinkLabel1)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.cmbToolGrafici)
        Me.GroupBox4.Controls.Add(Me.cmbToolMese)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbToolGrafici
        '
        Me.cmbToolGrafici.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToolGrafici.FormattingEnabled = True
        Me.cmbToolGrafici.Items.AddRange(New Object() {resources.GetString("cmbToolGrafici.Items"), resources.GetString("cmbToolGrafici.Items1"), resources.GetString("cmbToolGrafici.Items2")})
        resources.ApplyResources(Me.cmbToolGrafici, "cmbToolGrafici")
        Me.cmbToolGrafici.Name = "cmbToolGrafici"
        '
        'cmbToolMese
        '
        Me.cmbToolMese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToolMese.FormattingEnabled = True
        Me.cmbToolMese.Items.AddRange(New Object() {resources.GetString("cmbToolMese.Items"), resources.GetString("cmbToolMese.Items1"), resources.GetString("cmbToolMese.Items2"), resources.GetString("cmbToolMese.Items3"), resources.GetString("cmbToolMese.Items4"), resources.GetString("cmbToolMese.Items5"), resources.GetString("cmbToolMese.Items6"), resources.GetString("cmbToolMese.Items7"), resources.GetString("cmbToolMese.Items8"), resources.GetString("cmbToolMese.Items9"), resources.GetString("cmbToolMese.Items10"), resources.GetString("cmbToolMese.Items11")})
        resources.ApplyResources(Me.cmbToolMese, "cmbToolMese")
        Me.cmbToolMese.Name = "cmbToolMese"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.pct01, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pct02, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pct03, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pct04, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pct05, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pct06, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pct07, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pct08, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pct09, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pct10, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pct11, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pct12, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'pct01
        '
        Me.pct01.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct01, "pct01")
        Me.pct01.Name = "pct01"
        Me.pct01.TabStop = False
        '
        'pct02
        '
        Me.pct02.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct02, "pct02")
        Me.pct02.Name = "pct02"
        Me.pct02.TabStop = False
        '
        'pct03
        '
        Me.pct03.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct03, "pct03")
        Me.pct03.Name = "pct03"
        Me.pct03.TabStop = False
        '
        'pct04
        '
        Me.pct04.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct04, "pct04")
        Me.pct04.Name = "pct04"
        Me.pct04.TabStop = False
        '
        'pct05
        '
        Me.pct05.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct05, "pct05")
        Me.pct05.Name = "pct05"
        Me.pct05.TabStop = False
        '
        'pct06
        '
        Me.pct06.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct06, "pct06")
        Me.pct06.Name = "pct06"
        Me.pct06.TabStop = False
        '
        'pct07
        '
        Me.pct07.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct07, "pct07")
        Me.pct07.Name = "pct07"
        Me.pct07.TabStop = False
        '
        'pct08
        '
        Me.pct08.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct08, "pct08")
        Me.pct08.Name = "pct08"
        Me.pct08.TabStop = False
        '
        'pct09
        '
        Me.pct09.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct09, "pct09")
        Me.pct09.Name = "pct09"
        Me.pct09.TabStop = False
        '
        'pct10
        '
        Me.pct10.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct10, "pct10")
        Me.pct10.Name = "pct10"
        Me.pct10.TabStop = False
        '
        'pct11
        '
        Me.pct11.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct11, "pct11")
        Me.pct11.Name = "pct11"
        Me.pct11.TabStop = False
        '
        'pct12
        '
        Me.pct12.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pct12, "pct12")
        Me.pct12.Name = "pct12"
        Me.pct12.TabStop = False
        '
        'PicGLASER
        '
        resources.ApplyResources(Me.PicGLASER, "PicGLASER")
        Me.PicGLASER.BackColor = System.Drawing.Color.White
        Me.PicGLASER.Name = "PicGLASER"
        Me.PicGLASER.TabStop = False
        '
        'foglioTemperature
        '
        Me.foglioTemperature.AccessibilityEnabled = True
        GridBaseStyle55.Name = "Header"
        GridBaseStyle55.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle55.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle55.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle55.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle55.StyleInfo.CellType = "Header"
        GridBaseStyle55.StyleInfo.Font.Bold = True
        GridBaseStyle55.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle55.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle55.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle56.Name = "Standard"
        GridBaseStyle56.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle56.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle57.Name = "Column Header"
        GridBaseStyle57.StyleInfo.BaseStyle = "Header"
        GridBaseStyle57.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle57.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle58.Name = "Row Header"
        GridBaseStyle58.StyleInfo.BaseStyle = "Header"
        GridBaseStyle58.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle58.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle58.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.foglioTemperature.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle55, GridBaseStyle56, GridBaseStyle57, GridBaseStyle58})
        resources.ApplyResources(Me.foglioTemperature, "foglioTemperature")
        Me.foglioTemperature.Name = "foglioTemperature"
        Me.foglioTemperature.RowCount = 12
        Me.foglioTemperature.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.foglioTemperature.SmartSizeBox = False
        Me.foglioTemperature.SmoothMouseWheelScrolling = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'foglioPressioni
        '
        Me.foglioPressioni.AccessibilityEnabled = True
        GridBaseStyle59.Name = "Header"
        GridBaseStyle59.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle59.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle59.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle59.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle59.StyleInfo.CellType = "Header"
        GridBaseStyle59.StyleInfo.Font.Bold = True
        GridBaseStyle59.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle59.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle59.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle60.Name = "Standard"
        GridBaseStyle60.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle60.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle61.Name = "Column Header"
        GridBaseStyle61.StyleInfo.BaseStyle = "Header"
        GridBaseStyle61.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle61.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle62.Name = "Row Header"
        GridBaseStyle62.StyleInfo.BaseStyle = "Header"
        GridBaseStyle62.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle62.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle62.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.foglioPressioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle59, GridBaseStyle60, GridBaseStyle61, GridBaseStyle62})
        resources.ApplyResources(Me.foglioPressioni, "foglioPressioni")
        Me.foglioPressioni.Name = "foglioPressioni"
        Me.foglioPressioni.RowCount = 24
        Me.foglioPressioni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.foglioPressioni.SmartSizeBox = False
        Me.foglioPressioni.SmoothMouseWheelScrolling = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.f1bookFres)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'f1bookFres
        '
        Me.f1bookFres.AccessibilityEnabled = True
        GridBaseStyle63.Name = "Header"
        GridBaseStyle63.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle63.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle63.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle63.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle63.StyleInfo.CellType = "Header"
        GridBaseStyle63.StyleInfo.Font.Bold = True
        GridBaseStyle63.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle63.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle63.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle64.Name = "Standard"
        GridBaseStyle64.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle64.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle65.Name = "Column Header"
        GridBaseStyle65.StyleInfo.BaseStyle = "Header"
        GridBaseStyle65.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle65.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle66.Name = "Row Header"
        GridBaseStyle66.StyleInfo.BaseStyle = "Header"
        GridBaseStyle66.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle66.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle66.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.f1bookFres.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle63, GridBaseStyle64, GridBaseStyle65, GridBaseStyle66})
        resources.ApplyResources(Me.f1bookFres, "f1bookFres")
        Me.f1bookFres.Name = "f1bookFres"
        Me.f1bookFres.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.f1bookFres.SmartSizeBox = False
        Me.f1bookFres.SmoothMouseWheelScrolling = False
        Me.f1bookFres.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.lblfrsimax)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblfrsimax
        '
        resources.ApplyResources(Me.lblfrsimax, "lblfrsimax")
        Me.lblfrsimax.Name = "lblfrsimax"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TabControlAdv2)
        Me.Panel6.Controls.Add(Me.Text1)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'TabControlAdv2
        '
        Me.TabControlAdv2.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv2.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.AdjustTopGap = 10
        Me.TabControlAdv2.BackColor = System.Drawing.Color.White
        Me.TabControlAdv2.BeforeTouchSize = New System.Drawing.Size(1060, 577)
        Me.TabControlAdv2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv2.BorderVisible = True
        Me.TabControlAdv2.BorderWidth = 1
        Me.TabControlAdv2.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.CloseTabOnMiddleClick = False
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv5)
        Me.TabControlAdv2.Controls.Add(Me.TabPageAdv6)
        resources.ApplyResources(Me.TabControlAdv2, "TabControlAdv2")
        Me.TabControlAdv2.FocusOnTabClick = False
        Me.TabControlAdv2.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv2.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv2.Name = "TabControlAdv2"
        Me.TabControlAdv2.RotateTextWhenVertical = True
        Me.TabControlAdv2.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv2.ShowSeparator = False
        Me.TabControlAdv2.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv2.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv2.ThemeName = "TabRendererMetro"
        Me.TabControlAdv2.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv2.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabPageAdv5
        '
        resources.ApplyResources(Me.TabPageAdv5, "TabPageAdv5")
        Me.TabPageAdv5.Controls.Add(Me.f1bookCond)
        Me.TabPageAdv5.Image = Nothing
        Me.TabPageAdv5.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv5.Name = "TabPageAdv5"
        Me.TabPageAdv5.ShowCloseButton = True
        Me.TabPageAdv5.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdv5.ThemesEnabled = False
        '
        'TabPageAdv6
        '
        Me.TabPageAdv6.Controls.Add(Me.ChartControl1)
        Me.TabPageAdv6.Controls.Add(Me.Panel1)
        Me.TabPageAdv6.Image = Nothing
        Me.TabPageAdv6.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv6, "TabPageAdv6")
        Me.TabPageAdv6.Name = "TabPageAdv6"
        Me.TabPageAdv6.ShowCloseButton = True
        Me.TabPageAdv6.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv6.ThemesEnabled = False
        '
        'ChartControl1
        '
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo()
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo()
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.ChartArea.XAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.Stacking
        Me.ChartControl1.ChartArea.YAxesLayoutMode = Syncfusion.Windows.Forms.Chart.ChartAxesLayoutMode.Stacking
        Me.ChartControl1.ChartAreaMargins = New Syncfusion.Windows.Forms.Chart.ChartMargins(5, 5, 5, 5)
        Me.ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo()
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = CType(resources.GetObject("ChartControl1.Legend.Font"), System.Drawing.Font)
        Me.ChartControl1.Legend.ForeColor = System.Drawing.Color.Black
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.RepresentationType = Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType.None
        Me.ChartControl1.Legend.Visible = CType(resources.GetObject("ChartControl1.Legend.Visible"), Boolean)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.DateTimeFormat = "MMM"
        Me.ChartControl1.PrimaryXAxis.DesiredIntervals = 12
        Me.ChartControl1.PrimaryXAxis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryXAxis.ForeColor = System.Drawing.Color.Black
        Me.ChartControl1.PrimaryXAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.IntervalType = Syncfusion.Windows.Forms.Chart.ChartDateTimeIntervalType.Months
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryXAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(1, 12, 1)
        Me.ChartControl1.PrimaryXAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.Set
        Me.ChartControl1.PrimaryXAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.DateTime
        Me.ChartControl1.PrimaryYAxis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.Title.Font = CType(resources.GetObject("ChartControl1.Title.Font"), System.Drawing.Font)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.ToolBar.ShowBorder = False
        Me.ChartControl1.VisualTheme = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.f1bookRis)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TabControlAdv1
        '
        Me.TabControlAdv1.ActiveTabColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.BackColor = System.Drawing.Color.White
        Me.TabControlAdv1.BeforeTouchSize = New System.Drawing.Size(1062, 661)
        Me.TabControlAdv1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControlAdv1.BorderVisible = True
        Me.TabControlAdv1.BorderWidth = 1
        Me.TabControlAdv1.CloseButtonForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonHoverForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseButtonPressedForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.CloseTabOnMiddleClick = False
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv1)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv2)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv3)
        Me.TabControlAdv1.Controls.Add(Me.TabPageAdv4)
        resources.ApplyResources(Me.TabControlAdv1, "TabControlAdv1")
        Me.TabControlAdv1.FocusOnTabClick = False
        Me.TabControlAdv1.InactiveTabColor = System.Drawing.Color.White
        Me.TabControlAdv1.InActiveTabForeColor = System.Drawing.Color.Empty
        Me.TabControlAdv1.Name = "TabControlAdv1"
        Me.TabControlAdv1.SeparatorColor = System.Drawing.SystemColors.ControlDark
        Me.TabControlAdv1.ShowSeparator = False
        Me.TabControlAdv1.TabPanelBackColor = System.Drawing.Color.White
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.ThemeName = "TabRendererMetro"
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveBorderColor = System.Drawing.Color.Silver
        Me.TabControlAdv1.ThemeStyle.TabStyle.ActiveFont = New System.Drawing.Font("Segoe UI", 10.0!)
        '
        'TabPageAdv1
        '
        resources.ApplyResources(Me.TabPageAdv1, "TabPageAdv1")
        Me.TabPageAdv1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPageAdv1.Controls.Add(Me.GroupBox4)
        Me.TabPageAdv1.Controls.Add(Me.PicGLASER)
        Me.TabPageAdv1.Image = Nothing
        Me.TabPageAdv1.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabPageAdv1.Name = "TabPageAdv1"
        Me.TabPageAdv1.ShowCloseButton = True
        Me.TabPageAdv1.TabBackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdv1.ThemesEnabled = False
        '
        'TabPageAdv2
        '
        Me.TabPageAdv2.Controls.Add(Me.foglioTemperature)
        Me.TabPageAdv2.Controls.Add(Me.Panel3)
        Me.TabPageAdv2.Controls.Add(Me.foglioPressioni)
        Me.TabPageAdv2.Controls.Add(Me.Panel2)
        Me.TabPageAdv2.Controls.Add(Me.Label2)
        Me.TabPageAdv2.Image = Nothing
        Me.TabPageAdv2.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv2, "TabPageAdv2")
        Me.TabPageAdv2.Name = "TabPageAdv2"
        Me.TabPageAdv2.ShowCloseButton = True
        Me.TabPageAdv2.TabBackColor = System.Drawing.Color.White
        Me.TabPageAdv2.ThemesEnabled = False
        '
        'TabPageAdv3
        '
        Me.TabPageAdv3.Controls.Add(Me.Panel5)
        Me.TabPageAdv3.Controls.Add(Me.Panel4)
        Me.TabPageAdv3.Image = Nothing
        Me.TabPageAdv3.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv3, "TabPageAdv3")
        Me.TabPageAdv3.Name = "TabPageAdv3"
        Me.TabPageAdv3.ShowCloseButton = True
        Me.TabPageAdv3.ThemesEnabled = False
        '
        'TabPageAdv4
        '
        Me.TabPageAdv4.Controls.Add(Me.Panel6)
        Me.TabPageAdv4.Image = Nothing
        Me.TabPageAdv4.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageAdv4, "TabPageAdv4")
        Me.TabPageAdv4.Name = "TabPageAdv4"
        Me.TabPageAdv4.ShowCloseButton = True
        Me.TabPageAdv4.ThemesEnabled = False
        '
        'frm_Verifica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TabControlAdv1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frm_Verifica"
        CType(Me.f1bookRis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.f1bookCond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pct01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGLASER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.foglioTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.foglioPressioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.f1bookFres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.TabControlAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv2.ResumeLayout(False)
        Me.TabPageAdv5.ResumeLayout(False)
        Me.TabPageAdv6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.TabControlAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAdv1.ResumeLayout(False)
        Me.TabPageAdv1.ResumeLayout(False)
        Me.TabPageAdv2.ResumeLayout(False)
        Me.TabPageAdv2.PerformLayout()
        Me.TabPageAdv3.ResumeLayout(False)
        Me.TabPageAdv4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents f1bookRis As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents f1bookCond As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbToolGrafici As System.Windows.Forms.ComboBox
    Friend WithEvents cmbToolMese As System.Windows.Forms.ComboBox
    Friend WithEvents PicGLASER As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents f1bookFres As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblfrsimax As System.Windows.Forms.Label
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pct01 As System.Windows.Forms.PictureBox
    Friend WithEvents pct02 As System.Windows.Forms.PictureBox
    Friend WithEvents pct03 As System.Windows.Forms.PictureBox
    Friend WithEvents pct04 As System.Windows.Forms.PictureBox
    Friend WithEvents pct05 As System.Windows.Forms.PictureBox
    Friend WithEvents pct06 As System.Windows.Forms.PictureBox
    Friend WithEvents pct07 As System.Windows.Forms.PictureBox
    Friend WithEvents pct08 As System.Windows.Forms.PictureBox
    Friend WithEvents pct09 As System.Windows.Forms.PictureBox
    Friend WithEvents pct10 As System.Windows.Forms.PictureBox
    Friend WithEvents pct11 As System.Windows.Forms.PictureBox
    Friend WithEvents pct12 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents foglioPressioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents foglioTemperature As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TabControlAdv1 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv1 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv2 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv3 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv4 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabControlAdv2 As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageAdv5 As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents TabPageAdv6 As Syncfusion.Windows.Forms.Tools.TabPageAdv

End Class

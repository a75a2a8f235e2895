Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLocale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLocale))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo
        Me.lblArea = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblVol = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNRicambiAria = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtArea = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtTEsterna = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtVolume = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtTInterna = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkImportato = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDistanzaDalPerimetro = New System.Windows.Forms.NumericUpDown
        Me.chkDistanzaDaBordo = New System.Windows.Forms.CheckBox
        Me.chkGrigliaInterna = New System.Windows.Forms.CheckBox
        Me.txtGriglia = New System.Windows.Forms.NumericUpDown
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtLocale = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtZona = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.PanelTitolo = New System.Windows.Forms.Panel
        Me.lblTitolo = New System.Windows.Forms.Label
        Me.PanelLocale = New System.Windows.Forms.Panel
        Me.TextBoxX3 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelTerminali = New System.Windows.Forms.Panel
        Me.gridTerminali = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.PanelDettagliLocale = New System.Windows.Forms.TableLayoutPanel
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line
        Me.txtwatt = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.lblArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDistanzaDalPerimetro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelLocale.SuspendLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTerminali.SuspendLayout()
        CType(Me.gridTerminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDettagliLocale.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblArea
        '
        resources.ApplyResources(Me.lblArea, "lblArea")
        Me.lblArea.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblArea.Name = "lblArea"
        Me.lblArea.TabStop = False
        '
        'lblVol
        '
        resources.ApplyResources(Me.lblVol, "lblVol")
        Me.lblVol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVol.Name = "lblVol"
        Me.lblVol.TabStop = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtNRicambiAria
        '
        resources.ApplyResources(Me.txtNRicambiAria, "txtNRicambiAria")
        '
        '
        '
        Me.txtNRicambiAria.Border.Class = "TextBoxBorder"
        Me.txtNRicambiAria.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNRicambiAria.Name = "txtNRicambiAria"
        '
        'txtArea
        '
        resources.ApplyResources(Me.txtArea, "txtArea")
        '
        '
        '
        Me.txtArea.Border.Class = "TextBoxBorder"
        Me.txtArea.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtArea.Name = "txtArea"
        '
        'txtTEsterna
        '
        resources.ApplyResources(Me.txtTEsterna, "txtTEsterna")
        '
        '
        '
        Me.txtTEsterna.Border.Class = "TextBoxBorder"
        Me.txtTEsterna.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTEsterna.Name = "txtTEsterna"
        '
        'txtVolume
        '
        resources.ApplyResources(Me.txtVolume, "txtVolume")
        '
        '
        '
        Me.txtVolume.Border.Class = "TextBoxBorder"
        Me.txtVolume.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtVolume.Name = "txtVolume"
        '
        'txtTInterna
        '
        resources.ApplyResources(Me.txtTInterna, "txtTInterna")
        '
        '
        '
        Me.txtTInterna.Border.Class = "TextBoxBorder"
        Me.txtTInterna.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTInterna.Name = "txtTInterna"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'chkImportato
        '
        resources.ApplyResources(Me.chkImportato, "chkImportato")
        Me.chkImportato.Name = "chkImportato"
        Me.chkImportato.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.White
        '
        'txtDistanzaDalPerimetro
        '
        resources.ApplyResources(Me.txtDistanzaDalPerimetro, "txtDistanzaDalPerimetro")
        Me.txtDistanzaDalPerimetro.DecimalPlaces = 1
        Me.txtDistanzaDalPerimetro.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtDistanzaDalPerimetro.Name = "txtDistanzaDalPerimetro"
        Me.ToolTip1.SetToolTip(Me.txtDistanzaDalPerimetro, resources.GetString("txtDistanzaDalPerimetro.ToolTip"))
        '
        'chkDistanzaDaBordo
        '
        resources.ApplyResources(Me.chkDistanzaDaBordo, "chkDistanzaDaBordo")
        Me.chkDistanzaDaBordo.Name = "chkDistanzaDaBordo"
        Me.ToolTip1.SetToolTip(Me.chkDistanzaDaBordo, resources.GetString("chkDistanzaDaBordo.ToolTip"))
        Me.chkDistanzaDaBordo.UseVisualStyleBackColor = True
        '
        'chkGrigliaInterna
        '
        resources.ApplyResources(Me.chkGrigliaInterna, "chkGrigliaInterna")
        Me.chkGrigliaInterna.Name = "chkGrigliaInterna"
        Me.ToolTip1.SetToolTip(Me.chkGrigliaInterna, resources.GetString("chkGrigliaInterna.ToolTip"))
        Me.chkGrigliaInterna.UseVisualStyleBackColor = True
        '
        'txtGriglia
        '
        Me.txtGriglia.DecimalPlaces = 1
        Me.txtGriglia.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        resources.ApplyResources(Me.txtGriglia, "txtGriglia")
        Me.txtGriglia.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtGriglia.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtGriglia.Name = "txtGriglia"
        Me.ToolTip1.SetToolTip(Me.txtGriglia, resources.GetString("txtGriglia.ToolTip"))
        Me.txtGriglia.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ToolTip1.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtLocale
        '
        resources.ApplyResources(Me.txtLocale, "txtLocale")
        Me.txtLocale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtLocale.Border.Class = "TextBoxBorder"
        Me.txtLocale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLocale.Name = "txtLocale"
        Me.txtLocale.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtLocale, resources.GetString("txtLocale.ToolTip"))
        Me.txtLocale.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtLocale.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'txtZona
        '
        resources.ApplyResources(Me.txtZona, "txtZona")
        Me.txtZona.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtZona.Border.Class = "TextBoxBorder"
        Me.txtZona.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtZona.Name = "txtZona"
        Me.txtZona.PreventEnterBeep = True
        Me.ToolTip1.SetToolTip(Me.txtZona, resources.GetString("txtZona.ToolTip"))
        Me.txtZona.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtZona.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PanelTitolo
        '
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'PanelLocale
        '
        resources.ApplyResources(Me.PanelLocale, "PanelLocale")
        Me.PanelLocale.Controls.Add(Me.txtLocale)
        Me.PanelLocale.Controls.Add(Me.txtZona)
        Me.PanelLocale.Controls.Add(Me.Button2)
        Me.PanelLocale.Controls.Add(Me.TextBoxX3)
        Me.PanelLocale.Controls.Add(Me.Label11)
        Me.PanelLocale.Name = "PanelLocale"
        '
        'TextBoxX3
        '
        '
        '
        '
        Me.TextBoxX3.Border.Class = "TextBoxBorder"
        Me.TextBoxX3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.TextBoxX3, "TextBoxX3")
        Me.TextBoxX3.Name = "TextBoxX3"
        Me.TextBoxX3.PreventEnterBeep = True
        Me.TextBoxX3.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.TextBoxX3.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'PanelTerminali
        '
        resources.ApplyResources(Me.PanelTerminali, "PanelTerminali")
        Me.PanelTerminali.Controls.Add(Me.gridTerminali)
        Me.PanelTerminali.Name = "PanelTerminali"
        '
        'gridTerminali
        '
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
        Me.gridTerminali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridTerminali.ColCount = 4
        Me.gridTerminali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridTerminali, "gridTerminali")
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridTerminali.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1, GridCellInfo2})
        Me.gridTerminali.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Metro
        Me.gridTerminali.MetroScrollBars = True
        Me.gridTerminali.Name = "gridTerminali"
        Me.gridTerminali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridTerminali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridTerminali.SmartSizeBox = False
        Me.gridTerminali.ThemesEnabled = True
        Me.gridTerminali.UseRightToLeftCompatibleTextBox = True
        Me.gridTerminali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelDettagliLocale
        '
        resources.ApplyResources(Me.PanelDettagliLocale, "PanelDettagliLocale")
        Me.PanelDettagliLocale.Controls.Add(Me.Line2, 0, 10)
        Me.PanelDettagliLocale.Controls.Add(Me.Label44, 2, 12)
        Me.PanelDettagliLocale.Controls.Add(Me.chkDistanzaDaBordo, 0, 12)
        Me.PanelDettagliLocale.Controls.Add(Me.txtDistanzaDalPerimetro, 1, 12)
        Me.PanelDettagliLocale.Controls.Add(Me.lblArea, 3, 2)
        Me.PanelDettagliLocale.Controls.Add(Me.Label15, 2, 2)
        Me.PanelDettagliLocale.Controls.Add(Me.Label14, 0, 2)
        Me.PanelDettagliLocale.Controls.Add(Me.txtwatt, 1, 5)
        Me.PanelDettagliLocale.Controls.Add(Me.txtArea, 1, 2)
        Me.PanelDettagliLocale.Controls.Add(Me.lblVol, 3, 1)
        Me.PanelDettagliLocale.Controls.Add(Me.Label17, 2, 1)
        Me.PanelDettagliLocale.Controls.Add(Me.Label16, 0, 1)
        Me.PanelDettagliLocale.Controls.Add(Me.Button1, 3, 8)
        Me.PanelDettagliLocale.Controls.Add(Me.txtVolume, 1, 1)
        Me.PanelDettagliLocale.Controls.Add(Me.txtNRicambiAria, 1, 7)
        Me.PanelDettagliLocale.Controls.Add(Me.Label3, 0, 7)
        Me.PanelDettagliLocale.Controls.Add(Me.Label9, 2, 9)
        Me.PanelDettagliLocale.Controls.Add(Me.txtTInterna, 1, 9)
        Me.PanelDettagliLocale.Controls.Add(Me.Label5, 2, 7)
        Me.PanelDettagliLocale.Controls.Add(Me.txtTEsterna, 1, 8)
        Me.PanelDettagliLocale.Controls.Add(Me.Label7, 0, 9)
        Me.PanelDettagliLocale.Controls.Add(Me.Label6, 0, 8)
        Me.PanelDettagliLocale.Controls.Add(Me.Label8, 2, 8)
        Me.PanelDettagliLocale.Controls.Add(Me.Label1, 4, 7)
        Me.PanelDettagliLocale.Controls.Add(Me.Label2, 4, 1)
        Me.PanelDettagliLocale.Controls.Add(Me.Label4, 4, 2)
        Me.PanelDettagliLocale.Controls.Add(Me.Label12, 4, 8)
        Me.PanelDettagliLocale.Controls.Add(Me.Label13, 4, 9)
        Me.PanelDettagliLocale.Controls.Add(Me.Label18, 0, 4)
        Me.PanelDettagliLocale.Controls.Add(Me.Label19, 0, 5)
        Me.PanelDettagliLocale.Controls.Add(Me.Label20, 2, 5)
        Me.PanelDettagliLocale.Controls.Add(Me.Label21, 4, 5)
        Me.PanelDettagliLocale.Controls.Add(Me.Label10, 0, 6)
        Me.PanelDettagliLocale.Controls.Add(Me.Line1, 0, 3)
        Me.PanelDettagliLocale.Controls.Add(Me.Label22, 4, 12)
        Me.PanelDettagliLocale.Name = "PanelDettagliLocale"
        '
        'Line2
        '
        Me.PanelDettagliLocale.SetColumnSpan(Me.Line2, 5)
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.Name = "Line2"
        '
        'txtwatt
        '
        '
        '
        '
        Me.txtwatt.Border.Class = "TextBoxBorder"
        Me.txtwatt.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtwatt, "txtwatt")
        Me.txtwatt.Name = "txtwatt"
        Me.txtwatt.PreventEnterBeep = True
        Me.txtwatt.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtwatt.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.PanelDettagliLocale.SetColumnSpan(Me.Label18, 4)
        Me.Label18.Name = "Label18"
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
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.PanelDettagliLocale.SetColumnSpan(Me.Label10, 4)
        Me.Label10.Name = "Label10"
        '
        'Line1
        '
        Me.PanelDettagliLocale.SetColumnSpan(Me.Line1, 5)
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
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
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.txtGriglia)
        Me.Panel1.Controls.Add(Me.LogicalTipBox1)
        Me.Panel1.Controls.Add(Me.chkImportato)
        Me.Panel1.Controls.Add(Me.PanelDettagliLocale)
        Me.Panel1.Controls.Add(Me.chkGrigliaInterna)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Name = "Panel1"
        '
        'ctrLocale
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTerminali)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelLocale)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Name = "ctrLocale"
        CType(Me.lblArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDistanzaDalPerimetro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelLocale.ResumeLayout(False)
        Me.PanelLocale.PerformLayout()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTerminali.ResumeLayout(False)
        CType(Me.gridTerminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDettagliLocale.ResumeLayout(False)
        Me.PanelDettagliLocale.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNRicambiAria As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtArea As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTEsterna As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtVolume As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTInterna As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents chkImportato As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents PanelLocale As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PanelTerminali As System.Windows.Forms.Panel
    Friend WithEvents gridTerminali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents txtDistanzaDalPerimetro As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents chkDistanzaDaBordo As System.Windows.Forms.CheckBox
    Friend WithEvents txtGriglia As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkGrigliaInterna As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblArea As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblVol As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtLocale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX3 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtZona As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelDettagliLocale As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtwatt As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

End Class
End Namespace

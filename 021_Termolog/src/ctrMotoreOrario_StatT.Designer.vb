<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_StatT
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
        Dim GridBaseStyle19 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle20 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle21 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle22 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle23 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle24 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle17 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle18 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelTemperature = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.PanelUnderOverH = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.ChartJS_UnderOverH = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.GridUnderOverH = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.GridTitoloUnderOverH = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelUnderOverHOccupancy = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.ChartJS_UnderOverHOccupancy = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.GridUnderOverHOccupancy = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.GridTitoloUnderOverHOccupancy = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelStatTemp = New RensaTra.Controlli.PanelNoScrollOnFocus()
        Me.gridTemp = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ChartJS_Temperature = New TERMOLOG.Strumenti.Chart.ctrChartJS()
        Me.GridTempTitolo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelTemperature.SuspendLayout()
        Me.PanelUnderOverH.SuspendLayout()
        CType(Me.GridUnderOverH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTitoloUnderOverH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUnderOverHOccupancy.SuspendLayout()
        CType(Me.GridUnderOverHOccupancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTitoloUnderOverHOccupancy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelStatTemp.SuspendLayout()
        CType(Me.gridTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTempTitolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTemperature
        '
        Me.PanelTemperature.AutoScroll = True
        Me.PanelTemperature.Controls.Add(Me.PanelUnderOverH)
        Me.PanelTemperature.Controls.Add(Me.GridTitoloUnderOverH)
        Me.PanelTemperature.Controls.Add(Me.PanelUnderOverHOccupancy)
        Me.PanelTemperature.Controls.Add(Me.GridTitoloUnderOverHOccupancy)
        Me.PanelTemperature.Controls.Add(Me.PanelStatTemp)
        Me.PanelTemperature.Controls.Add(Me.GridTempTitolo)
        Me.PanelTemperature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTemperature.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelTemperature.Location = New System.Drawing.Point(0, 0)
        Me.PanelTemperature.Name = "PanelTemperature"
        Me.PanelTemperature.Size = New System.Drawing.Size(646, 426)
        Me.PanelTemperature.TabIndex = 101
        '
        'PanelUnderOverH
        '
        Me.PanelUnderOverH.AutoScroll = True
        Me.PanelUnderOverH.Controls.Add(Me.ChartJS_UnderOverH)
        Me.PanelUnderOverH.Controls.Add(Me.GridUnderOverH)
        Me.PanelUnderOverH.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUnderOverH.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelUnderOverH.Location = New System.Drawing.Point(0, 836)
        Me.PanelUnderOverH.Name = "PanelUnderOverH"
        Me.PanelUnderOverH.Size = New System.Drawing.Size(629, 261)
        Me.PanelUnderOverH.TabIndex = 103
        '
        'ChartJS_UnderOverH
        '
        Me.ChartJS_UnderOverH.BackColor = System.Drawing.Color.White
        Me.ChartJS_UnderOverH.Bordo = False
        Me.ChartJS_UnderOverH.Dock = System.Windows.Forms.DockStyle.Left
        Me.ChartJS_UnderOverH.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartJS_UnderOverH.Location = New System.Drawing.Point(664, 0)
        Me.ChartJS_UnderOverH.Name = "ChartJS_UnderOverH"
        Me.ChartJS_UnderOverH.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartJS_UnderOverH.Size = New System.Drawing.Size(605, 244)
        Me.ChartJS_UnderOverH.TabIndex = 102
        '
        'GridUnderOverH
        '
        GridBaseStyle19.Name = "Standard"
        GridBaseStyle19.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle19.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle20.Name = "Header"
        GridBaseStyle20.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle20.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle20.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle20.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle20.StyleInfo.CellType = "Header"
        GridBaseStyle20.StyleInfo.Font.Bold = True
        GridBaseStyle20.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle20.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle21.Name = "Row Header"
        GridBaseStyle21.StyleInfo.BaseStyle = "Header"
        GridBaseStyle21.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle21.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle22.Name = "Column Header"
        GridBaseStyle22.StyleInfo.BaseStyle = "Header"
        GridBaseStyle22.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridUnderOverH.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle19, GridBaseStyle20, GridBaseStyle21, GridBaseStyle22})
        Me.GridUnderOverH.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridUnderOverH.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridUnderOverH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridUnderOverH.Location = New System.Drawing.Point(0, 0)
        Me.GridUnderOverH.Name = "GridUnderOverH"
        Me.GridUnderOverH.Properties.RowHeaders = False
        Me.GridUnderOverH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridUnderOverH.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridUnderOverH.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridUnderOverH.ShowRowHeaders = False
        Me.GridUnderOverH.Size = New System.Drawing.Size(664, 244)
        Me.GridUnderOverH.SmartSizeBox = False
        Me.GridUnderOverH.TabIndex = 101
        Me.GridUnderOverH.UseRightToLeftCompatibleTextBox = True
        Me.GridUnderOverH.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'GridTitoloUnderOverH
        '
        GridBaseStyle23.Name = "Standard"
        GridBaseStyle23.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle23.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle24.Name = "Header"
        GridBaseStyle24.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle24.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle24.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle24.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle24.StyleInfo.CellType = "Header"
        GridBaseStyle24.StyleInfo.Font.Bold = True
        GridBaseStyle24.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle24.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTitoloUnderOverH.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle23, GridBaseStyle24, GridBaseStyle7, GridBaseStyle8})
        Me.GridTitoloUnderOverH.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTitoloUnderOverH.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridTitoloUnderOverH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTitoloUnderOverH.Location = New System.Drawing.Point(0, 807)
        Me.GridTitoloUnderOverH.Name = "GridTitoloUnderOverH"
        Me.GridTitoloUnderOverH.Properties.RowHeaders = False
        Me.GridTitoloUnderOverH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridTitoloUnderOverH.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridTitoloUnderOverH.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridTitoloUnderOverH.ShowRowHeaders = False
        Me.GridTitoloUnderOverH.Size = New System.Drawing.Size(629, 29)
        Me.GridTitoloUnderOverH.SmartSizeBox = False
        Me.GridTitoloUnderOverH.TabIndex = 102
        Me.GridTitoloUnderOverH.UseRightToLeftCompatibleTextBox = True
        Me.GridTitoloUnderOverH.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'PanelUnderOverHOccupancy
        '
        Me.PanelUnderOverHOccupancy.AutoScroll = True
        Me.PanelUnderOverHOccupancy.Controls.Add(Me.ChartJS_UnderOverHOccupancy)
        Me.PanelUnderOverHOccupancy.Controls.Add(Me.GridUnderOverHOccupancy)
        Me.PanelUnderOverHOccupancy.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUnderOverHOccupancy.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelUnderOverHOccupancy.Location = New System.Drawing.Point(0, 546)
        Me.PanelUnderOverHOccupancy.Name = "PanelUnderOverHOccupancy"
        Me.PanelUnderOverHOccupancy.Size = New System.Drawing.Size(629, 261)
        Me.PanelUnderOverHOccupancy.TabIndex = 104
        '
        'ChartJS_UnderOverHOccupancy
        '
        Me.ChartJS_UnderOverHOccupancy.BackColor = System.Drawing.Color.White
        Me.ChartJS_UnderOverHOccupancy.Bordo = False
        Me.ChartJS_UnderOverHOccupancy.Dock = System.Windows.Forms.DockStyle.Left
        Me.ChartJS_UnderOverHOccupancy.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartJS_UnderOverHOccupancy.Location = New System.Drawing.Point(664, 0)
        Me.ChartJS_UnderOverHOccupancy.Name = "ChartJS_UnderOverHOccupancy"
        Me.ChartJS_UnderOverHOccupancy.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartJS_UnderOverHOccupancy.Size = New System.Drawing.Size(605, 244)
        Me.ChartJS_UnderOverHOccupancy.TabIndex = 102
        '
        'GridUnderOverHOccupancy
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        Me.GridUnderOverHOccupancy.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridUnderOverHOccupancy.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridUnderOverHOccupancy.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridUnderOverHOccupancy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridUnderOverHOccupancy.Location = New System.Drawing.Point(0, 0)
        Me.GridUnderOverHOccupancy.Name = "GridUnderOverHOccupancy"
        Me.GridUnderOverHOccupancy.Properties.RowHeaders = False
        Me.GridUnderOverHOccupancy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridUnderOverHOccupancy.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridUnderOverHOccupancy.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridUnderOverHOccupancy.ShowRowHeaders = False
        Me.GridUnderOverHOccupancy.Size = New System.Drawing.Size(664, 244)
        Me.GridUnderOverHOccupancy.SmartSizeBox = False
        Me.GridUnderOverHOccupancy.TabIndex = 101
        Me.GridUnderOverHOccupancy.UseRightToLeftCompatibleTextBox = True
        Me.GridUnderOverHOccupancy.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'GridTitoloUnderOverHOccupancy
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle9.Name = "Row Header"
        GridBaseStyle9.StyleInfo.BaseStyle = "Header"
        GridBaseStyle9.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle10.Name = "Column Header"
        GridBaseStyle10.StyleInfo.BaseStyle = "Header"
        GridBaseStyle10.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTitoloUnderOverHOccupancy.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle9, GridBaseStyle10})
        Me.GridTitoloUnderOverHOccupancy.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTitoloUnderOverHOccupancy.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridTitoloUnderOverHOccupancy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTitoloUnderOverHOccupancy.Location = New System.Drawing.Point(0, 517)
        Me.GridTitoloUnderOverHOccupancy.Name = "GridTitoloUnderOverHOccupancy"
        Me.GridTitoloUnderOverHOccupancy.Properties.RowHeaders = False
        Me.GridTitoloUnderOverHOccupancy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridTitoloUnderOverHOccupancy.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridTitoloUnderOverHOccupancy.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridTitoloUnderOverHOccupancy.ShowRowHeaders = False
        Me.GridTitoloUnderOverHOccupancy.Size = New System.Drawing.Size(629, 29)
        Me.GridTitoloUnderOverHOccupancy.SmartSizeBox = False
        Me.GridTitoloUnderOverHOccupancy.TabIndex = 105
        Me.GridTitoloUnderOverHOccupancy.UseRightToLeftCompatibleTextBox = True
        Me.GridTitoloUnderOverHOccupancy.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'PanelStatTemp
        '
        Me.PanelStatTemp.AutoScroll = True
        Me.PanelStatTemp.AutoSize = True
        Me.PanelStatTemp.Controls.Add(Me.gridTemp)
        Me.PanelStatTemp.Controls.Add(Me.ChartJS_Temperature)
        Me.PanelStatTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStatTemp.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.PanelStatTemp.Location = New System.Drawing.Point(0, 29)
        Me.PanelStatTemp.Name = "PanelStatTemp"
        Me.PanelStatTemp.Size = New System.Drawing.Size(629, 488)
        Me.PanelStatTemp.TabIndex = 102
        '
        'gridTemp
        '
        GridBaseStyle11.Name = "Standard"
        GridBaseStyle11.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle11.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle12.Name = "Header"
        GridBaseStyle12.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle12.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle12.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle12.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle12.StyleInfo.CellType = "Header"
        GridBaseStyle12.StyleInfo.Font.Bold = True
        GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle12.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle13.Name = "Row Header"
        GridBaseStyle13.StyleInfo.BaseStyle = "Header"
        GridBaseStyle13.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle14.Name = "Column Header"
        GridBaseStyle14.StyleInfo.BaseStyle = "Header"
        GridBaseStyle14.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridTemp.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle11, GridBaseStyle12, GridBaseStyle13, GridBaseStyle14})
        Me.gridTemp.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTemp.Location = New System.Drawing.Point(0, 200)
        Me.gridTemp.Name = "gridTemp"
        Me.gridTemp.Properties.RowHeaders = False
        Me.gridTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridTemp.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridTemp.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridTemp.ShowRowHeaders = False
        Me.gridTemp.Size = New System.Drawing.Size(629, 288)
        Me.gridTemp.SmartSizeBox = False
        Me.gridTemp.TabIndex = 100
        Me.gridTemp.UseRightToLeftCompatibleTextBox = True
        Me.gridTemp.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'ChartJS_Temperature
        '
        Me.ChartJS_Temperature.BackColor = System.Drawing.Color.White
        Me.ChartJS_Temperature.Bordo = False
        Me.ChartJS_Temperature.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChartJS_Temperature.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartJS_Temperature.Location = New System.Drawing.Point(0, 0)
        Me.ChartJS_Temperature.Name = "ChartJS_Temperature"
        Me.ChartJS_Temperature.Padding = New System.Windows.Forms.Padding(3)
        Me.ChartJS_Temperature.Size = New System.Drawing.Size(629, 200)
        Me.ChartJS_Temperature.TabIndex = 101
        '
        'GridTempTitolo
        '
        GridBaseStyle15.Name = "Standard"
        GridBaseStyle15.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle15.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle16.Name = "Header"
        GridBaseStyle16.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle16.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle16.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle16.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle16.StyleInfo.CellType = "Header"
        GridBaseStyle16.StyleInfo.Font.Bold = True
        GridBaseStyle16.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle16.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle17.Name = "Row Header"
        GridBaseStyle17.StyleInfo.BaseStyle = "Header"
        GridBaseStyle17.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle17.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle18.Name = "Column Header"
        GridBaseStyle18.StyleInfo.BaseStyle = "Header"
        GridBaseStyle18.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridTempTitolo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle15, GridBaseStyle16, GridBaseStyle17, GridBaseStyle18})
        Me.GridTempTitolo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTempTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridTempTitolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTempTitolo.Location = New System.Drawing.Point(0, 0)
        Me.GridTempTitolo.Name = "GridTempTitolo"
        Me.GridTempTitolo.Properties.RowHeaders = False
        Me.GridTempTitolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridTempTitolo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridTempTitolo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.GridTempTitolo.ShowRowHeaders = False
        Me.GridTempTitolo.Size = New System.Drawing.Size(629, 29)
        Me.GridTempTitolo.SmartSizeBox = False
        Me.GridTempTitolo.TabIndex = 97
        Me.GridTempTitolo.UseRightToLeftCompatibleTextBox = True
        Me.GridTempTitolo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Normal
        '
        'ctrMotoreOrario_StatT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTemperature)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_StatT"
        Me.Size = New System.Drawing.Size(646, 426)
        Me.PanelTemperature.ResumeLayout(False)
        Me.PanelTemperature.PerformLayout()
        Me.PanelUnderOverH.ResumeLayout(False)
        CType(Me.GridUnderOverH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTitoloUnderOverH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUnderOverHOccupancy.ResumeLayout(False)
        CType(Me.GridUnderOverHOccupancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTitoloUnderOverHOccupancy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelStatTemp.ResumeLayout(False)
        CType(Me.gridTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTempTitolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelTemperature As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents PanelUnderOverH As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents ChartJS_UnderOverH As Strumenti.Chart.ctrChartJS
    Public WithEvents GridUnderOverH As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents GridTitoloUnderOverH As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelUnderOverHOccupancy As RensaTra.Controlli.PanelNoScrollOnFocus
    Friend WithEvents ChartJS_UnderOverHOccupancy As Strumenti.Chart.ctrChartJS
    Public WithEvents GridUnderOverHOccupancy As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents GridTitoloUnderOverHOccupancy As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelStatTemp As RensaTra.Controlli.PanelNoScrollOnFocus
    Public WithEvents gridTemp As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartJS_Temperature As Strumenti.Chart.ctrChartJS
    Public WithEvents GridTempTitolo As Syncfusion.Windows.Forms.Grid.GridControl
End Class

Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Input
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Tools

Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Finestra))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelSchedule_Schermature.Name = "PanelSchedule_Schermature"
        resources.ApplyResources(Me.PanelSchedule_SchermatureBottom, "PanelSchedule_SchermatureBottom")
        Me.PanelSchedule_SchermatureBottom.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.Label103)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelSchedule_Uw)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelSchedule_Tau)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelTop)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.gridSchedule)
        Me.PanelSchedule_SchermatureBottom.Name = "PanelSchedule_SchermatureBottom"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.Name = "Label103"
        '
        'PanelSchedule_Uw
        '
        Me.PanelSchedule_Uw.Controls.Add(Me.Label105)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label104)
        Me.PanelSchedule_Uw.Controls.Add(Me.txtSchedule_UwOFF)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label13)
        Me.PanelSchedule_Uw.Controls.Add(Me.txtSchedule_UwON)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label102)
        resources.ApplyResources(Me.PanelSchedule_Uw, "PanelSchedule_Uw")
        Me.PanelSchedule_Uw.Name = "PanelSchedule_Uw"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.BackColor = System.Drawing.Color.White
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label105.Name = "Label105"
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.BackColor = System.Drawing.Color.White
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label104.Name = "Label104"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.Name = "Label102"
        '
        'PanelSchedule_Tau
        '
        resources.ApplyResources(Me.PanelSchedule_Tau, "PanelSchedule_Tau")
        Me.PanelSchedule_Tau.Controls.Add(Me.PanelSchedule_Soglia)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label106)
        Me.PanelSchedule_Tau.Controls.Add(Me.cmbSchedule_ControlloSchermature)
        Me.PanelSchedule_Tau.Controls.Add(Me.chkTau)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauOFF)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label33)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauON)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label40)
        Me.PanelSchedule_Tau.Name = "PanelSchedule_Tau"
        '
        'PanelSchedule_Soglia
        '
        resources.ApplyResources(Me.PanelSchedule_Soglia, "PanelSchedule_Soglia")
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtTimeShift)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label109)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label110)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_max)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label107)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label108)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_min)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label67)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label93)
        Me.PanelSchedule_Soglia.Name = "PanelSchedule_Soglia"
        '
        'txtTimeShift
        '
        resources.ApplyResources(Me.txtTimeShift, "txtTimeShift")
        Me.txtTimeShift.Name = "txtTimeShift"
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.Name = "Label109"
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.Name = "Label110"
        '
        'txtISoglia_max
        '
        resources.ApplyResources(Me.txtISoglia_max, "txtISoglia_max")
        Me.txtISoglia_max.Name = "txtISoglia_max"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.Name = "Label107"
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.Name = "Label108"
        '
        'txtISoglia_min
        '
        resources.ApplyResources(Me.txtISoglia_min, "txtISoglia_min")
        Me.txtISoglia_min.Name = "txtISoglia_min"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.Name = "Label67"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.Name = "Label106"
        '
        'cmbSchedule_ControlloSchermature
        '
        Me.cmbSchedule_ControlloSchermature.DisplayMember = "Text"
        Me.cmbSchedule_ControlloSchermature.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchedule_ControlloSchermature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchedule_ControlloSchermature.ForeColor = System.Drawing.Color.Black
        Me.cmbSchedule_ControlloSchermature.FormattingEnabled = True
        resources.ApplyResources(Me.cmbSchedule_ControlloSchermature, "cmbSchedule_ControlloSchermature")
        Me.cmbSchedule_ControlloSchermature.Name = "cmbSchedule_ControlloSchermature"
        Me.cmbSchedule_ControlloSchermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkTau
        '
        resources.ApplyResources(Me.chkTau, "chkTau")
        Me.chkTau.BackColor = System.Drawing.Color.White
        Me.chkTau.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTau.Name = "chkTau"
        Me.chkTau.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Label7)
        Me.PanelTop.Controls.Add(Me.Label8)
        Me.PanelTop.Controls.Add(Me.dataEnd)
        Me.PanelTop.Controls.Add(Me.dataStart)
        Me.PanelTop.Controls.Add(Me.txtSchedule_Nome)
        Me.PanelTop.Controls.Add(Me.Label27)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'dataEnd
        '
        resources.ApplyResources(Me.dataEnd, "dataEnd")
        Me.dataEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataEnd.Name = "dataEnd"
        '
        'dataStart
        '
        resources.ApplyResources(Me.dataStart, "dataStart")
        Me.dataStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataStart.Name = "dataStart"
        '
        'txtSchedule_Nome
        '
        resources.ApplyResources(Me.txtSchedule_Nome, "txtSchedule_Nome")
        Me.txtSchedule_Nome.Name = "txtSchedule_Nome"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'gridSchedule
        '
        Me.gridSchedule.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.DragOrScroll
        Me.gridSchedule.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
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
        Me.gridSchedule.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridSchedule.ColCount = 24
        Me.gridSchedule.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 90)})
        Me.gridSchedule.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridSchedule.DefaultColWidth = 25
        Me.gridSchedule.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Blocks3D
        Me.gridSchedule.DefaultRowHeight = 18
        Me.gridSchedule.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridSchedule.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSchedule.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridSchedule.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        resources.ApplyResources(Me.gridSchedule, "gridSchedule")
        Me.gridSchedule.Name = "gridSchedule"
        Me.gridSchedule.OptimizeInsertRemoveCells = True
        Me.gridSchedule.RowCount = 2
        Me.gridSchedule.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridSchedule.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridSchedule.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridSchedule.SmartSizeBox = False
        Me.gridSchedule.ThemeName = "Office2007Silver"
        Me.gridSchedule.ThemesEnabled = True
        Me.gridSchedule.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'PanelSchedule_Top
        '
        Me.PanelSchedule_Top.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_Top.Controls.Add(Me.lstSchedule)
        Me.PanelSchedule_Top.Controls.Add(Me.ToolStrip2)
        resources.ApplyResources(Me.PanelSchedule_Top, "PanelSchedule_Top")
        Me.PanelSchedule_Top.Name = "PanelSchedule_Top"
        '
        'lstSchedule
        '
        Me.lstSchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        resources.ApplyResources(Me.lstSchedule, "lstSchedule")
        Me.lstSchedule.FullRowSelect = True
        Me.lstSchedule.HideSelection = False
        Me.lstSchedule.Name = "lstSchedule"
        Me.lstSchedule.UseCompatibleStateImageBehavior = False
        Me.lstSchedule.View = System.Windows.Forms.View.Details
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScheduleNew, Me.btnScheduleDuplica, Me.btnScheduleElimina, Me.btnImportaDa})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'btnScheduleNew
        '
        Me.btnScheduleNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnScheduleNew, "btnScheduleNew")
        Me.btnScheduleNew.Name = "btnScheduleNew"
        '
        'btnScheduleDuplica
        '
        Me.btnScheduleDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnScheduleDuplica, "btnScheduleDuplica")
        Me.btnScheduleDuplica.Name = "btnScheduleDuplica"
        '
        'btnScheduleElimina
        '
        Me.btnScheduleElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnScheduleElimina, "btnScheduleElimina")
        Me.btnScheduleElimina.Name = "btnScheduleElimina"
        '
        'btnImportaDa
        '
        Me.btnImportaDa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnImportaDa, "btnImportaDa")
        Me.btnImportaDa.Name = "btnImportaDa"
        '
        'ExpandablePanelSchedule_Uso
        '
        resources.ApplyResources(Me.ExpandablePanelSchedule_Uso, "ExpandablePanelSchedule_Uso")
        Me.ExpandablePanelSchedule_Uso.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelSchedule_Uso.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelSchedule_Uso.Controls.Add(Me.Panel15)
        Me.ExpandablePanelSchedule_Uso.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelSchedule_Uso.HideControlsWhenCollapsed = True
        Me.ExpandablePanelSchedule_Uso.Name = "ExpandablePanelSchedule_Uso"
        Me.ExpandablePanelSchedule_Uso.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Uso.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Uso.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelSchedule_Uso.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelSchedule_Uso.Style.GradientAngle = 90
        Me.ExpandablePanelSchedule_Uso.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelSchedule_Uso.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelSchedule_Uso.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelSchedule_Uso.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelSchedule_Uso.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelSchedule_Uso.TitleStyle.GradientAngle = 90
        '
        'Panel15
        '
        resources.ApplyResources(Me.Panel15, "Panel15")
        Me.Panel15.BackColor = System.Drawing.Color.White
        Me.Panel15.Controls.Add(Me.nudLastreVetro)
        Me.Panel15.Controls.Add(Me.Label70)
        Me.Panel15.Controls.Add(Me.Label55)
        Me.Panel15.Controls.Add(Me.cmbRivestimentoVertro)
        Me.Panel15.Controls.Add(Me.txtUso_hApribile)
        Me.Panel15.Controls.Add(Me.txtUso_Ore)
        Me.Panel15.Controls.Add(Me.Label2)
        Me.Panel15.Controls.Add(Me.Label3)
        Me.Panel15.Controls.Add(Me.Label1)
        Me.Panel15.Name = "Panel15"
        '
        'nudLastreVetro
        '
        resources.ApplyResources(Me.nudLastreVetro, "nudLastreVetro")
        Me.nudLastreVetro.Name = "nudLastreVetro"
        Me.nudLastreVetro.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Name = "Label70"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.BackColor = System.Drawing.Color.White
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Name = "Label55"
        '
        'cmbRivestimentoVertro
        '
        Me.cmbRivestimentoVertro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivestimentoVertro.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRivestimentoVertro, "cmbRivestimentoVertro")
        Me.cmbRivestimentoVertro.Name = "cmbRivestimentoVertro"
        '
        'txtUso_hApribile
        '
        Me.txtUso_hApribile.DecimalPlaces = 2
        resources.ApplyResources(Me.txtUso_hApribile, "txtUso_hApribile")
        Me.txtUso_hApribile.Name = "txtUso_hApribile"
        Me.txtUso_hApribile.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtUso_Ore
        '
        Me.txtUso_Ore.DecimalPlaces = 1
        resources.ApplyResources(Me.txtUso_Ore, "txtUso_Ore")
        Me.txtUso_Ore.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtUso_Ore.Name = "txtUso_Ore"
        Me.txtUso_Ore.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'ExpandablePanelCoeff
        '
        Me.ExpandablePanelCoeff.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelCoeff.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelCoeff.Controls.Add(Me.Panel16)
        Me.ExpandablePanelCoeff.DisabledBackColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ExpandablePanelCoeff, "ExpandablePanelCoeff")
        Me.ExpandablePanelCoeff.Expanded = False
        Me.ExpandablePanelCoeff.ExpandedBounds = New System.Drawing.Rectangle(3, 3, 1015, 100)
        Me.ExpandablePanelCoeff.HideControlsWhenCollapsed = True
        Me.ExpandablePanelCoeff.Name = "ExpandablePanelCoeff"
        Me.ExpandablePanelCoeff.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeff.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeff.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelCoeff.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelCoeff.Style.GradientAngle = 90
        Me.ExpandablePanelCoeff.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelCoeff.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelCoeff.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelCoeff.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelCoeff.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelCoeff.TitleStyle.GradientAngle = 90
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.White
        Me.Panel16.Controls.Add(Me.btnDinamico)
        Me.Panel16.Controls.Add(Me.Label94)
        Me.Panel16.Controls.Add(Me.Label95)
        Me.Panel16.Controls.Add(Me.Label96)
        Me.Panel16.Controls.Add(Me.Label97)
        Me.Panel16.Controls.Add(Me.Label98)
        Me.Panel16.Controls.Add(Me.Label99)
        Me.Panel16.Controls.Add(Me.Label100)
        Me.Panel16.Controls.Add(Me.Label101)
        Me.Panel16.Controls.Add(Me.txthci)
        Me.Panel16.Controls.Add(Me.txthri)
        Me.Panel16.Controls.Add(Me.txthce)
        Me.Panel16.Controls.Add(Me.txthre)
        resources.ApplyResources(Me.Panel16, "Panel16")
        Me.Panel16.Name = "Panel16"
        '
        'btnDinamico
        '
        Me.btnDinamico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDinamico.AutoExpandOnClick = True
        Me.btnDinamico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDinamico.Image = My.Resources.Resources._037_Colorize_16x16_72
        resources.ApplyResources(Me.btnDinamico, "btnDinamico")
        Me.btnDinamico.Name = "btnDinamico"
        Me.btnDinamico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDinamico.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2})
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.GlobalItem = False
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.Name = "Label94"
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.Name = "Label95"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.Name = "Label96"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.Name = "Label97"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.Name = "Label98"
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.Name = "Label99"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.Name = "Label100"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        '
        'txthci
        '
        resources.ApplyResources(Me.txthci, "txthci")
        Me.txthci.Name = "txthci"
        '
        'txthri
        '
        resources.ApplyResources(Me.txthri, "txthri")
        Me.txthri.Name = "txthri"
        '
        'txthce
        '
        resources.ApplyResources(Me.txthce, "txthce")
        Me.txthce.Name = "txthce"
        '
        'txthre
        '
        resources.ApplyResources(Me.txthre, "txthre")
        Me.txthre.Name = "txthre"
        '
        'TabPageEstivo
        '
        resources.ApplyResources(Me.TabPageEstivo, "TabPageEstivo")
        Me.TabPageEstivo.Name = "TabPageEstivo"
        Me.TabPageEstivo.UseVisualStyleBackColor = True
        '
        'TabPageDocumenti
        '
        resources.ApplyResources(Me.TabPageDocumenti, "TabPageDocumenti")
        Me.TabPageDocumenti.Name = "TabPageDocumenti"
        Me.TabPageDocumenti.UseVisualStyleBackColor = True
        '
        'tblBottoni
        '
        resources.ApplyResources(Me.tblBottoni, "tblBottoni")
        Me.tblBottoni.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tblBottoni.Controls.Add(Me.OK_Button, 0, 0)
        Me.tblBottoni.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.tblBottoni.Name = "tblBottoni"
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
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.cmdRegistra, Me.butElimina, Me.butDuplica, Me.btnCondividi, Me.btnCENED2, Me.butStampa, Me.btnDocumenti})
        Me.RibbonBar1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        '
        'butDuplica
        '
        Me.butDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butDuplica.Name = "butDuplica"
        Me.butDuplica.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        '
        'btnCENED2
        '
        Me.btnCENED2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCENED2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCENED2.Name = "btnCENED2"
        resources.ApplyResources(Me.btnCENED2, "btnCENED2")
        Me.btnCENED2.SubItemsExpandWidth = 14
        '
        'butStampa
        '
        Me.butStampa.BeginGroup = True
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        '
        'btnDocumenti
        '
        Me.btnDocumenti.AutoCheckOnClick = True
        Me.btnDocumenti.BeginGroup = True
        Me.btnDocumenti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDocumenti.Name = "btnDocumenti"
        Me.btnDocumenti.SubItemsExpandWidth = 14
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'ComboItem3
        '
        resources.ApplyResources(Me.ComboItem3, "ComboItem3")
        '
        'ComboItem4
        '
        resources.ApplyResources(Me.ComboItem4, "ComboItem4")
        '
        'ComboItem5
        '
        resources.ApplyResources(Me.ComboItem5, "ComboItem5")
        '
        'ComboItem6
        '
        resources.ApplyResources(Me.ComboItem6, "ComboItem6")
        '
        'ComboItem7
        '
        resources.ApplyResources(Me.ComboItem7, "ComboItem7")
        '
        'ComboItem8
        '
        resources.ApplyResources(Me.ComboItem8, "ComboItem8")
        '
        'PanelBottom
        '
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Controls.Add(Me.tblBottoni)
        Me.PanelBottom.Name = "PanelBottom"
        '
        'frm_Finestra
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Controls.Add(Me._Label8_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Finestra"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageHome.ResumeLayout(False)
        Me.TabPageHome.PerformLayout()
        Me.PanelImmagine.ResumeLayout(False)
        Me.PanelImmagine.PerformLayout()
        CType(Me.pctImmagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.ExpandablePanelComputo.ResumeLayout(False)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ExpandablePanelComputoCAM.ResumeLayout(False)
        Me.ExpandablePanelComputoCAM.PerformLayout()
        Me.PanelComputo.ResumeLayout(False)
        Me.PanelComputo.PerformLayout()
        Me.ExpandablePanelTrasmittanza.ResumeLayout(False)
        Me.ExpandablePanelTrasmittanza.PerformLayout()
        Me.PanelTrasmittanza.ResumeLayout(False)
        Me.PanelTrasmittanza.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDatiGenerali.ResumeLayout(False)
        Me.ExpandablePanelDatiGenerali.PerformLayout()
        Me.PanelDatiGenerali.ResumeLayout(False)
        Me.PanelDatiGenerali.PerformLayout()
        CType(Me.PctHelpTipoSerramento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageGeometria.ResumeLayout(False)
        Me.PanelDrawGeometria.ResumeLayout(False)
        Me.PanelDisegnoGeometria.ResumeLayout(False)
        Me.PanelDisegnoGeometria.PerformLayout()
        CType(Me.PictureGeometria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpPanelInfo.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.PanelUCalcolata.ResumeLayout(False)
        Me.PanelUCalcolata.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.PanelVerifiche.ResumeLayout(False)
        Me.PanelPrimoSecondo.ResumeLayout(False)
        Me.PanelPrimoSecondo.PerformLayout()
        Me.PanelPrimoSecondoGeometria.ResumeLayout(False)
        Me.PanelPrimoSecondoGeometria.PerformLayout()
        Me.PanelDatiGeometria.ResumeLayout(False)
        Me.GradientPanel3.ResumeLayout(False)
        Me.GradientPanel3.PerformLayout()
        Me.ExpPanelSopraSotto.ResumeLayout(False)
        Me.ExpPanelSopraSotto.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ExpPanelForma.ResumeLayout(False)
        Me.ExpPanelForma.PerformLayout()
        Me.PanelPanes.ResumeLayout(False)
        Me.PanelPanes.PerformLayout()
        Me.PanelPercApribile.ResumeLayout(False)
        Me.PanelPercApribile.PerformLayout()
        CType(Me.tipAreaApribile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_Perc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        CType(Me.txtNumLati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNDivVert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNDivOrizz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDisegnoGeometria_Dimensioni.ResumeLayout(False)
        Me.PanelDisegnoGeometria_Dimensioni.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.PanelForme.ResumeLayout(False)
        Me.TabPageVetroETElaio.ResumeLayout(False)
        Me.PanelDatiVetroTelaio.ResumeLayout(False)
        Me.PanelDatiVetroTelaio.PerformLayout()
        Me.ExpPanelTelaio.ResumeLayout(False)
        Me.ExpPanelTelaio.PerformLayout()
        Me.ExpPanelTrasmittanzaLineica.ResumeLayout(False)
        Me.ExpPanelTrasmittanzaLineica.PerformLayout()
        Me.ExpPanelSuperficieVetrata.ResumeLayout(False)
        Me.ExpPanelSuperficieVetrata.PerformLayout()
        CType(Me.PctEmissivita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageApportiSolari.ResumeLayout(False)
        Me.PanelApportiSolari.ResumeLayout(False)
        Me.PanelApportiSolari.PerformLayout()
        Me.ExpPanelResistenzaTermica.ResumeLayout(False)
        Me.ExpPanelResistenzaTermica.PerformLayout()
        Me.PanelRs.ResumeLayout(False)
        Me.PanelRs.PerformLayout()
        Me.ExpPanelChiusure.ResumeLayout(False)
        Me.ExpPanelChiusure.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.PanelTapparelle.ResumeLayout(False)
        Me.PanelTapparelle.PerformLayout()
        CType(Me.PctFshut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpPanelSchermature.ResumeLayout(False)
        Me.ExpPanelSchermature.PerformLayout()
        Me.PanelSchermatureMobili.ResumeLayout(False)
        Me.PanelSchermatureMobili.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel_SchermaturaTenda.ResumeLayout(False)
        Me.Panel_SchermaturaTenda.PerformLayout()
        Me.Panel_SchermaturaAltro.ResumeLayout(False)
        Me.Panel_SchermaturaAltro.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpPanelTrasmittanzaDiEnergiaSol.ResumeLayout(False)
        Me.ExpPanelTrasmittanzaDiEnergiaSol.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabPageDispersioniAssociate.ResumeLayout(False)
        Me.TabPageSchedule.ResumeLayout(False)
        Me.TabPageSchedule.PerformLayout()
        Me.ExpandablePanelSchedule_Schermature.ResumeLayout(False)
        Me.ExpandablePanelSchedule_Schermature.PerformLayout()
        Me.PanelSchedule_Schermature.ResumeLayout(False)
        Me.PanelSchedule_Schermature.PerformLayout()
        Me.PanelSchedule_SchermatureBottom.ResumeLayout(False)
        Me.PanelSchedule_SchermatureBottom.PerformLayout()
        Me.PanelSchedule_Uw.ResumeLayout(False)
        Me.PanelSchedule_Uw.PerformLayout()
        Me.PanelSchedule_Tau.ResumeLayout(False)
        Me.PanelSchedule_Tau.PerformLayout()
        Me.PanelSchedule_Soglia.ResumeLayout(False)
        Me.PanelSchedule_Soglia.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSchedule_Top.ResumeLayout(False)
        Me.PanelSchedule_Top.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ExpandablePanelSchedule_Uso.ResumeLayout(False)
        Me.ExpandablePanelSchedule_Uso.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelCoeff.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.tblBottoni.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrScheduleSerramento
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
        Dim LArowInfoStandard As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim LArowInfoHeader As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim LArowInfoRowHDR As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim LArowInfoColHDR As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrScheduleSerramento))
        Me.PanelSchedule_Schermature = New System.Windows.Forms.Panel()
        Me.PanelSchedule_SchermatureBottom = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.gridSchedule = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Tau = New System.Windows.Forms.Panel()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Soglia = New System.Windows.Forms.Panel()
        Me.txtTimeShift = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtISoglia_max = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtISoglia_min = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtSchedule_UwOFF = New System.Windows.Forms.TextBox()
        Me.cmbSchedule_ControlloSchermature = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSchedule_UwON = New System.Windows.Forms.TextBox()
        Me.chkTau = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtSchedule_TauOFF = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSchedule_TauON = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dataEnd = New System.Windows.Forms.DateTimePicker()
        Me.dataStart = New System.Windows.Forms.DateTimePicker()
        Me.txtSchedule_Nome = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Top = New System.Windows.Forms.Panel()
        Me.lstSchedule = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnScheduleNew = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnScheduleElimina = New System.Windows.Forms.ToolStripButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkSenzaChiusureOscuranti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSenzaSchermatureMobili = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelCoeffRadConv = New System.Windows.Forms.Panel()
        Me.btnDinamico = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txthci = New System.Windows.Forms.TextBox()
        Me.txthri = New System.Windows.Forms.TextBox()
        Me.txthce = New System.Windows.Forms.TextBox()
        Me.txthre = New System.Windows.Forms.TextBox()
        Me.PanelRivestimentoVetro = New System.Windows.Forms.Panel()
        Me.nudLastreVetro = New System.Windows.Forms.NumericUpDown()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cmbRivestimentoVertro = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtUso_hApribile = New System.Windows.Forms.NumericUpDown()
        Me.txtUso_Ore = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEdit = New DevComponents.DotNetBar.ButtonX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnRegistra = New DevComponents.DotNetBar.ButtonX()
        Me.PanelSchedule_Schermature.SuspendLayout()
        Me.PanelSchedule_SchermatureBottom.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSchedule_Tau.SuspendLayout()
        Me.PanelSchedule_Soglia.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelSchedule_Top.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelCoeffRadConv.SuspendLayout()
        Me.PanelRivestimentoVetro.SuspendLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelSchedule_Schermature
        '
        Me.PanelSchedule_Schermature.AutoSize = True
        Me.PanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_SchermatureBottom)
        Me.PanelSchedule_Schermature.Controls.Add(Me.PanelSchedule_Top)
        Me.PanelSchedule_Schermature.Controls.Add(Me.Panel4)
        Me.PanelSchedule_Schermature.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_Schermature.Location = New System.Drawing.Point(0, 182)
        Me.PanelSchedule_Schermature.Name = "PanelSchedule_Schermature"
        Me.PanelSchedule_Schermature.Size = New System.Drawing.Size(885, 382)
        Me.PanelSchedule_Schermature.TabIndex = 3
        Me.PanelSchedule_Schermature.Visible = False
        '
        'PanelSchedule_SchermatureBottom
        '
        Me.PanelSchedule_SchermatureBottom.AutoSize = True
        Me.PanelSchedule_SchermatureBottom.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.Panel5)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelSchedule_Tau)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelTop)
        Me.PanelSchedule_SchermatureBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_SchermatureBottom.Enabled = False
        Me.PanelSchedule_SchermatureBottom.Location = New System.Drawing.Point(0, 174)
        Me.PanelSchedule_SchermatureBottom.Name = "PanelSchedule_SchermatureBottom"
        Me.PanelSchedule_SchermatureBottom.Size = New System.Drawing.Size(885, 208)
        Me.PanelSchedule_SchermatureBottom.TabIndex = 3
        Me.PanelSchedule_SchermatureBottom.Visible = False
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.Controls.Add(Me.gridSchedule)
        Me.Panel5.Controls.Add(Me.Label103)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 108)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(885, 100)
        Me.Panel5.TabIndex = 14
        '
        'gridSchedule
        '
        Me.gridSchedule.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Vertical
        Me.gridSchedule.AllowDrop = True
        LArowInfoStandard.Name = "Standard"
        LArowInfoStandard.StyleInfo.Font.Facename = "Tahoma"
        LArowInfoStandard.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        LArowInfoHeader.Name = "Header"
        LArowInfoHeader.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        LArowInfoHeader.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        LArowInfoHeader.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        LArowInfoHeader.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        LArowInfoHeader.StyleInfo.CellType = "Header"
        LArowInfoHeader.StyleInfo.Font.Bold = True
        LArowInfoHeader.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        LArowInfoHeader.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        LArowInfoRowHDR.Name = "Row Header"
        LArowInfoRowHDR.StyleInfo.BaseStyle = "Header"
        LArowInfoRowHDR.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        LArowInfoRowHDR.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        LArowInfoColHDR.Name = "Column Header"
        LArowInfoColHDR.StyleInfo.BaseStyle = "Header"
        LArowInfoColHDR.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridSchedule.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {LArowInfoStandard, LArowInfoHeader, LArowInfoRowHDR, LArowInfoColHDR})
        Me.gridSchedule.ColCount = 24
        Me.gridSchedule.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 90)})
        Me.gridSchedule.ControllerOptions = CType((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridSchedule.DefaultColWidth = 25
        Me.gridSchedule.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted
        Me.gridSchedule.DefaultRowHeight = 18
        Me.gridSchedule.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridSchedule.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.gridSchedule.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 10.0!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridSchedule.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridSchedule.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridSchedule.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridSchedule.Location = New System.Drawing.Point(26, 37)
        Me.gridSchedule.Name = "gridSchedule"
        Me.gridSchedule.OptimizeInsertRemoveCells = True
        Me.gridSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridSchedule.RowCount = 2
        Me.gridSchedule.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridSchedule.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridSchedule.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridSchedule.Size = New System.Drawing.Size(843, 60)
        Me.gridSchedule.SmartSizeBox = False
        Me.gridSchedule.TabIndex = 6
        Me.gridSchedule.ThemeName = "Office2007Silver"
        Me.gridSchedule.ThemesEnabled = True
        Me.gridSchedule.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label103.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label103.Location = New System.Drawing.Point(23, 15)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(425, 19)
        Me.Label103.TabIndex = 13
        Me.Label103.Text = "Seleziona gli orari in cui la schermatura o la chiusura sono abbassate"
        '
        'PanelSchedule_Tau
        '
        Me.PanelSchedule_Tau.AutoSize = True
        Me.PanelSchedule_Tau.Controls.Add(Me.Label105)
        Me.PanelSchedule_Tau.Controls.Add(Me.PanelSchedule_Soglia)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label104)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label106)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_UwOFF)
        Me.PanelSchedule_Tau.Controls.Add(Me.cmbSchedule_ControlloSchermature)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label13)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_UwON)
        Me.PanelSchedule_Tau.Controls.Add(Me.chkTau)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label102)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauOFF)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label33)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauON)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label40)
        Me.PanelSchedule_Tau.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_Tau.Location = New System.Drawing.Point(0, 42)
        Me.PanelSchedule_Tau.Name = "PanelSchedule_Tau"
        Me.PanelSchedule_Tau.Size = New System.Drawing.Size(885, 66)
        Me.PanelSchedule_Tau.TabIndex = 11
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.BackColor = System.Drawing.Color.White
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label105.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label105.Location = New System.Drawing.Point(803, 41)
        Me.Label105.Name = "Label105"
        Me.Label105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label105.Size = New System.Drawing.Size(56, 19)
        Me.Label105.TabIndex = 16
        Me.Label105.Text = "W/m² K"
        '
        'PanelSchedule_Soglia
        '
        Me.PanelSchedule_Soglia.AutoSize = True
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtTimeShift)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label109)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label110)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_max)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label107)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label108)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_min)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label67)
        Me.PanelSchedule_Soglia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelSchedule_Soglia.Location = New System.Drawing.Point(364, -2)
        Me.PanelSchedule_Soglia.Name = "PanelSchedule_Soglia"
        Me.PanelSchedule_Soglia.Size = New System.Drawing.Size(476, 31)
        Me.PanelSchedule_Soglia.TabIndex = 16
        '
        'txtTimeShift
        '
        Me.txtTimeShift.Location = New System.Drawing.Point(378, 2)
        Me.txtTimeShift.Name = "txtTimeShift"
        Me.txtTimeShift.Size = New System.Drawing.Size(55, 25)
        Me.txtTimeShift.TabIndex = 18
        Me.txtTimeShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label109.Location = New System.Drawing.Point(309, 5)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(56, 19)
        Me.Label109.TabIndex = 16
        Me.Label109.Text = "Latenza"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label110.Location = New System.Drawing.Point(439, 5)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(17, 19)
        Me.Label110.TabIndex = 17
        Me.Label110.Text = "h"
        '
        'txtISoglia_max
        '
        Me.txtISoglia_max.Location = New System.Drawing.Point(201, 2)
        Me.txtISoglia_max.Name = "txtISoglia_max"
        Me.txtISoglia_max.Size = New System.Drawing.Size(55, 25)
        Me.txtISoglia_max.TabIndex = 15
        Me.txtISoglia_max.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label107.Location = New System.Drawing.Point(146, 5)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(34, 19)
        Me.Label107.TabIndex = 13
        Me.Label107.Text = "max"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label108.Location = New System.Drawing.Point(262, 5)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(44, 19)
        Me.Label108.TabIndex = 14
        Me.Label108.Text = "W/m²"
        '
        'txtISoglia_min
        '
        Me.txtISoglia_min.Location = New System.Drawing.Point(88, 2)
        Me.txtISoglia_min.Name = "txtISoglia_min"
        Me.txtISoglia_min.Size = New System.Drawing.Size(55, 25)
        Me.txtISoglia_min.TabIndex = 12
        Me.txtISoglia_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(3, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(78, 19)
        Me.Label67.TabIndex = 11
        Me.Label67.Text = "I soglia,min"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.BackColor = System.Drawing.Color.White
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(626, 41)
        Me.Label104.Name = "Label104"
        Me.Label104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label104.Size = New System.Drawing.Size(56, 19)
        Me.Label104.TabIndex = 15
        Me.Label104.Text = "W/m² K"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(23, 6)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(33, 19)
        Me.Label106.TabIndex = 15
        Me.Label106.Text = "Uso"
        '
        'txtSchedule_UwOFF
        '
        Me.txtSchedule_UwOFF.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSchedule_UwOFF.Location = New System.Drawing.Point(742, 38)
        Me.txtSchedule_UwOFF.Name = "txtSchedule_UwOFF"
        Me.txtSchedule_UwOFF.ReadOnly = True
        Me.txtSchedule_UwOFF.Size = New System.Drawing.Size(55, 25)
        Me.txtSchedule_UwOFF.TabIndex = 14
        Me.txtSchedule_UwOFF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbSchedule_ControlloSchermature
        '
        Me.cmbSchedule_ControlloSchermature.DisplayMember = "Text"
        Me.cmbSchedule_ControlloSchermature.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchedule_ControlloSchermature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchedule_ControlloSchermature.DropDownWidth = 350
        Me.cmbSchedule_ControlloSchermature.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbSchedule_ControlloSchermature.ForeColor = System.Drawing.Color.Black
        Me.cmbSchedule_ControlloSchermature.FormattingEnabled = True
        Me.cmbSchedule_ControlloSchermature.ItemHeight = 19
        Me.cmbSchedule_ControlloSchermature.Location = New System.Drawing.Point(74, 3)
        Me.cmbSchedule_ControlloSchermature.Name = "cmbSchedule_ControlloSchermature"
        Me.cmbSchedule_ControlloSchermature.Size = New System.Drawing.Size(284, 25)
        Me.cmbSchedule_ControlloSchermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSchedule_ControlloSchermature.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(511, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 19)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Uw,on"
        '
        'txtSchedule_UwON
        '
        Me.txtSchedule_UwON.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSchedule_UwON.Location = New System.Drawing.Point(565, 38)
        Me.txtSchedule_UwON.Name = "txtSchedule_UwON"
        Me.txtSchedule_UwON.ReadOnly = True
        Me.txtSchedule_UwON.Size = New System.Drawing.Size(55, 25)
        Me.txtSchedule_UwON.TabIndex = 13
        Me.txtSchedule_UwON.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTau
        '
        Me.chkTau.AutoSize = True
        Me.chkTau.BackColor = System.Drawing.Color.White
        Me.chkTau.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTau.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkTau.Location = New System.Drawing.Point(26, 41)
        Me.chkTau.Name = "chkTau"
        Me.chkTau.Size = New System.Drawing.Size(237, 20)
        Me.chkTau.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTau.TabIndex = 2
        Me.chkTau.Text = "Valutazione automatica schermatura"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label102.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label102.Location = New System.Drawing.Point(688, 41)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(48, 19)
        Me.Label102.TabIndex = 12
        Me.Label102.Text = "Uw,off"
        '
        'txtSchedule_TauOFF
        '
        Me.txtSchedule_TauOFF.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSchedule_TauOFF.Location = New System.Drawing.Point(452, 38)
        Me.txtSchedule_TauOFF.Name = "txtSchedule_TauOFF"
        Me.txtSchedule_TauOFF.Size = New System.Drawing.Size(55, 25)
        Me.txtSchedule_TauOFF.TabIndex = 10
        Me.txtSchedule_TauOFF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(314, 41)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 19)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "τ,on"
        '
        'txtSchedule_TauON
        '
        Me.txtSchedule_TauON.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSchedule_TauON.Location = New System.Drawing.Point(355, 38)
        Me.txtSchedule_TauON.Name = "txtSchedule_TauON"
        Me.txtSchedule_TauON.Size = New System.Drawing.Size(55, 25)
        Me.txtSchedule_TauON.TabIndex = 9
        Me.txtSchedule_TauON.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(416, 41)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 19)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "τ,off"
        '
        'PanelTop
        '
        Me.PanelTop.AutoSize = True
        Me.PanelTop.Controls.Add(Me.Label7)
        Me.PanelTop.Controls.Add(Me.Label8)
        Me.PanelTop.Controls.Add(Me.dataEnd)
        Me.PanelTop.Controls.Add(Me.dataStart)
        Me.PanelTop.Controls.Add(Me.txtSchedule_Nome)
        Me.PanelTop.Controls.Add(Me.Label27)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelTop.Size = New System.Drawing.Size(885, 42)
        Me.PanelTop.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(487, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 19)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Al"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(364, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 19)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Dal"
        '
        'dataEnd
        '
        Me.dataEnd.CustomFormat = "dd/MM"
        Me.dataEnd.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataEnd.Location = New System.Drawing.Point(514, 9)
        Me.dataEnd.Name = "dataEnd"
        Me.dataEnd.Size = New System.Drawing.Size(67, 25)
        Me.dataEnd.TabIndex = 2
        '
        'dataStart
        '
        Me.dataStart.CustomFormat = "dd/MM"
        Me.dataStart.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.dataStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataStart.Location = New System.Drawing.Point(399, 9)
        Me.dataStart.Name = "dataStart"
        Me.dataStart.Size = New System.Drawing.Size(67, 25)
        Me.dataStart.TabIndex = 1
        '
        'txtSchedule_Nome
        '
        Me.txtSchedule_Nome.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtSchedule_Nome.Location = New System.Drawing.Point(74, 9)
        Me.txtSchedule_Nome.Name = "txtSchedule_Nome"
        Me.txtSchedule_Nome.Size = New System.Drawing.Size(284, 25)
        Me.txtSchedule_Nome.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(22, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 19)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Nome"
        '
        'PanelSchedule_Top
        '
        Me.PanelSchedule_Top.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_Top.Controls.Add(Me.lstSchedule)
        Me.PanelSchedule_Top.Controls.Add(Me.ToolStrip2)
        Me.PanelSchedule_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_Top.Location = New System.Drawing.Point(0, 35)
        Me.PanelSchedule_Top.Name = "PanelSchedule_Top"
        Me.PanelSchedule_Top.Padding = New System.Windows.Forms.Padding(20, 10, 10, 10)
        Me.PanelSchedule_Top.Size = New System.Drawing.Size(885, 139)
        Me.PanelSchedule_Top.TabIndex = 4
        '
        'lstSchedule
        '
        Me.lstSchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSchedule.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lstSchedule.FullRowSelect = True
        Me.lstSchedule.HideSelection = False
        Me.lstSchedule.Location = New System.Drawing.Point(20, 35)
        Me.lstSchedule.Name = "lstSchedule"
        Me.lstSchedule.Size = New System.Drawing.Size(855, 94)
        Me.lstSchedule.TabIndex = 2
        Me.lstSchedule.UseCompatibleStateImageBehavior = False
        Me.lstSchedule.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 84
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 84
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnScheduleNew, Me.btnScheduleDuplica, Me.btnScheduleElimina})
        Me.ToolStrip2.Location = New System.Drawing.Point(20, 10)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(855, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnScheduleNew
        '
        Me.btnScheduleNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleNew.Image = CType(resources.GetObject("btnScheduleNew.Image"), System.Drawing.Image)
        Me.btnScheduleNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleNew.Name = "btnScheduleNew"
        Me.btnScheduleNew.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleNew.Text = "Nuovo"
        Me.btnScheduleNew.ToolTipText = "Nuovo"
        '
        'btnScheduleDuplica
        '
        Me.btnScheduleDuplica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleDuplica.Image = CType(resources.GetObject("btnScheduleDuplica.Image"), System.Drawing.Image)
        Me.btnScheduleDuplica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleDuplica.Name = "btnScheduleDuplica"
        Me.btnScheduleDuplica.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleDuplica.Text = "Duplica"
        Me.btnScheduleDuplica.ToolTipText = "Duplica"
        '
        'btnScheduleElimina
        '
        Me.btnScheduleElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnScheduleElimina.Image = CType(resources.GetObject("btnScheduleElimina.Image"), System.Drawing.Image)
        Me.btnScheduleElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScheduleElimina.Name = "btnScheduleElimina"
        Me.btnScheduleElimina.Size = New System.Drawing.Size(23, 22)
        Me.btnScheduleElimina.Text = "Elimina"
        Me.btnScheduleElimina.ToolTipText = "Elimina"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.Line3)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(885, 35)
        Me.Panel4.TabIndex = 114
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(0, 32)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(885, 3)
        Me.Line3.TabIndex = 106
        Me.Line3.Text = "Line3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.Label6.Size = New System.Drawing.Size(322, 25)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Profili d'uso delle schermature e delle chiusure"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkSenzaChiusureOscuranti)
        Me.Panel1.Controls.Add(Me.chkSenzaSchermatureMobili)
        Me.Panel1.Location = New System.Drawing.Point(724, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 40)
        Me.Panel1.TabIndex = 4
        Me.Panel1.Visible = False
        '
        'chkSenzaChiusureOscuranti
        '
        Me.chkSenzaChiusureOscuranti.AutoSize = True
        Me.chkSenzaChiusureOscuranti.BackColor = System.Drawing.Color.White
        Me.chkSenzaChiusureOscuranti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaChiusureOscuranti.Location = New System.Drawing.Point(-6, 50)
        Me.chkSenzaChiusureOscuranti.Name = "chkSenzaChiusureOscuranti"
        Me.chkSenzaChiusureOscuranti.Size = New System.Drawing.Size(229, 17)
        Me.chkSenzaChiusureOscuranti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSenzaChiusureOscuranti.TabIndex = 4
        Me.chkSenzaChiusureOscuranti.Text = "Valutazione automatica coeff. schermatura"
        '
        'chkSenzaSchermatureMobili
        '
        Me.chkSenzaSchermatureMobili.AutoSize = True
        Me.chkSenzaSchermatureMobili.BackColor = System.Drawing.Color.White
        Me.chkSenzaSchermatureMobili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSenzaSchermatureMobili.Location = New System.Drawing.Point(-8, 18)
        Me.chkSenzaSchermatureMobili.Name = "chkSenzaSchermatureMobili"
        Me.chkSenzaSchermatureMobili.Size = New System.Drawing.Size(229, 17)
        Me.chkSenzaSchermatureMobili.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSenzaSchermatureMobili.TabIndex = 3
        Me.chkSenzaSchermatureMobili.Text = "Valutazione automatica coeff. schermatura"
        '
        'PanelCoeffRadConv
        '
        Me.PanelCoeffRadConv.AutoSize = True
        Me.PanelCoeffRadConv.BackColor = System.Drawing.Color.White
        Me.PanelCoeffRadConv.Controls.Add(Me.Panel1)
        Me.PanelCoeffRadConv.Controls.Add(Me.btnDinamico)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label94)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label95)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label96)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label97)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label98)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label99)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label100)
        Me.PanelCoeffRadConv.Controls.Add(Me.Label101)
        Me.PanelCoeffRadConv.Controls.Add(Me.txthci)
        Me.PanelCoeffRadConv.Controls.Add(Me.txthri)
        Me.PanelCoeffRadConv.Controls.Add(Me.txthce)
        Me.PanelCoeffRadConv.Controls.Add(Me.txthre)
        Me.PanelCoeffRadConv.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCoeffRadConv.Location = New System.Drawing.Point(0, 35)
        Me.PanelCoeffRadConv.Name = "PanelCoeffRadConv"
        Me.PanelCoeffRadConv.Size = New System.Drawing.Size(885, 65)
        Me.PanelCoeffRadConv.TabIndex = 18
        Me.PanelCoeffRadConv.Visible = False
        '
        'btnDinamico
        '
        Me.btnDinamico.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDinamico.AutoExpandOnClick = True
        Me.btnDinamico.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDinamico.Location = New System.Drawing.Point(564, 10)
        Me.btnDinamico.Name = "btnDinamico"
        Me.btnDinamico.Size = New System.Drawing.Size(38, 22)
        Me.btnDinamico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDinamico.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2})
        Me.btnDinamico.TabIndex = 109
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Flusso di calore orizzontale"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.GlobalItem = False
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "Flusso di calore ascendente"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label94.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label94.Location = New System.Drawing.Point(301, 41)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(148, 19)
        Me.Label94.TabIndex = 98
        Me.Label94.Text = "Convettivo interno, hci"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label95.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label95.Location = New System.Drawing.Point(301, 14)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(136, 19)
        Me.Label95.TabIndex = 99
        Me.Label95.Text = "Radiativo interno, hri"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label96.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label96.Location = New System.Drawing.Point(22, 40)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(154, 19)
        Me.Label96.TabIndex = 100
        Me.Label96.Text = "Convettivo esterno, hce"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label97.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label97.Location = New System.Drawing.Point(502, 41)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(52, 19)
        Me.Label97.TabIndex = 101
        Me.Label97.Text = "W/m²K"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label98.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label98.Location = New System.Drawing.Point(502, 14)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(52, 19)
        Me.Label98.TabIndex = 102
        Me.Label98.Text = "W/m²K"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label99.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label99.Location = New System.Drawing.Point(229, 41)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(52, 19)
        Me.Label99.TabIndex = 103
        Me.Label99.Text = "W/m²K"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label100.Location = New System.Drawing.Point(229, 14)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(52, 19)
        Me.Label100.TabIndex = 104
        Me.Label100.Text = "W/m²K"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label101.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label101.Location = New System.Drawing.Point(22, 13)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(142, 19)
        Me.Label101.TabIndex = 105
        Me.Label101.Text = "Radiativo esterno, hre"
        '
        'txthci
        '
        Me.txthci.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txthci.Location = New System.Drawing.Point(455, 37)
        Me.txthci.Name = "txthci"
        Me.txthci.Size = New System.Drawing.Size(41, 25)
        Me.txthci.TabIndex = 108
        Me.txthci.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthri
        '
        Me.txthri.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txthri.Location = New System.Drawing.Point(455, 10)
        Me.txthri.Name = "txthri"
        Me.txthri.Size = New System.Drawing.Size(41, 25)
        Me.txthri.TabIndex = 107
        Me.txthri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthce
        '
        Me.txthce.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txthce.Location = New System.Drawing.Point(182, 37)
        Me.txthce.Name = "txthce"
        Me.txthce.Size = New System.Drawing.Size(41, 25)
        Me.txthce.TabIndex = 106
        Me.txthce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txthre
        '
        Me.txthre.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txthre.Location = New System.Drawing.Point(182, 10)
        Me.txthre.Name = "txthre"
        Me.txthre.Size = New System.Drawing.Size(41, 25)
        Me.txthre.TabIndex = 97
        Me.txthre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelRivestimentoVetro
        '
        Me.PanelRivestimentoVetro.AutoSize = True
        Me.PanelRivestimentoVetro.BackColor = System.Drawing.Color.White
        Me.PanelRivestimentoVetro.Controls.Add(Me.nudLastreVetro)
        Me.PanelRivestimentoVetro.Controls.Add(Me.Label70)
        Me.PanelRivestimentoVetro.Controls.Add(Me.Label55)
        Me.PanelRivestimentoVetro.Controls.Add(Me.cmbRivestimentoVertro)
        Me.PanelRivestimentoVetro.Controls.Add(Me.txtUso_hApribile)
        Me.PanelRivestimentoVetro.Controls.Add(Me.txtUso_Ore)
        Me.PanelRivestimentoVetro.Controls.Add(Me.Label2)
        Me.PanelRivestimentoVetro.Controls.Add(Me.Label3)
        Me.PanelRivestimentoVetro.Controls.Add(Me.Label1)
        Me.PanelRivestimentoVetro.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRivestimentoVetro.Location = New System.Drawing.Point(0, 135)
        Me.PanelRivestimentoVetro.Name = "PanelRivestimentoVetro"
        Me.PanelRivestimentoVetro.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PanelRivestimentoVetro.Size = New System.Drawing.Size(885, 47)
        Me.PanelRivestimentoVetro.TabIndex = 25
        '
        'nudLastreVetro
        '
        Me.nudLastreVetro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.nudLastreVetro.Location = New System.Drawing.Point(818, 14)
        Me.nudLastreVetro.Name = "nudLastreVetro"
        Me.nudLastreVetro.Size = New System.Drawing.Size(51, 25)
        Me.nudLastreVetro.TabIndex = 63
        Me.nudLastreVetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLastreVetro.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.White
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label70.Location = New System.Drawing.Point(736, 17)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(76, 19)
        Me.Label70.TabIndex = 62
        Me.Label70.Text = "Num lastre"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.White
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(424, 17)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label55.Size = New System.Drawing.Size(88, 19)
        Me.Label55.TabIndex = 61
        Me.Label55.Text = "Rivestimento"
        '
        'cmbRivestimentoVertro
        '
        Me.cmbRivestimentoVertro.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRivestimentoVertro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivestimentoVertro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbRivestimentoVertro.FormattingEnabled = True
        Me.cmbRivestimentoVertro.ItemHeight = 19
        Me.cmbRivestimentoVertro.Location = New System.Drawing.Point(518, 14)
        Me.cmbRivestimentoVertro.Name = "cmbRivestimentoVertro"
        Me.cmbRivestimentoVertro.Size = New System.Drawing.Size(211, 25)
        Me.cmbRivestimentoVertro.TabIndex = 60
        '
        'txtUso_hApribile
        '
        Me.txtUso_hApribile.DecimalPlaces = 2
        Me.txtUso_hApribile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUso_hApribile.Location = New System.Drawing.Point(328, 14)
        Me.txtUso_hApribile.Name = "txtUso_hApribile"
        Me.txtUso_hApribile.Size = New System.Drawing.Size(69, 25)
        Me.txtUso_hApribile.TabIndex = 59
        Me.txtUso_hApribile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUso_hApribile.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'txtUso_Ore
        '
        Me.txtUso_Ore.DecimalPlaces = 1
        Me.txtUso_Ore.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtUso_Ore.Location = New System.Drawing.Point(182, 14)
        Me.txtUso_Ore.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtUso_Ore.Name = "txtUso_Ore"
        Me.txtUso_Ore.Size = New System.Drawing.Size(51, 25)
        Me.txtUso_Ore.TabIndex = 57
        Me.txtUso_Ore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUso_Ore.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(403, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(21, 19)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "m"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(255, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(67, 19)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "H apribile"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(22, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(133, 19)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Ore apertura/giorno"
        '
        'btnEdit
        '
        Me.btnEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEdit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnEdit.FocusCuesEnabled = False
        Me.btnEdit.Location = New System.Drawing.Point(474, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(173, 29)
        Me.btnEdit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEdit.TabIndex = 111
        Me.btnEdit.Text = "Modifica il serramento"
        Me.btnEdit.Visible = False
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.Line1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(885, 35)
        Me.Panel2.TabIndex = 112
        Me.Panel2.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 32)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(885, 3)
        Me.Line1.TabIndex = 106
        Me.Line1.Text = "Line1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.Label4.Size = New System.Drawing.Size(227, 25)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Coefficienti radiativi e convettivi"
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.Line2)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 100)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(885, 35)
        Me.Panel3.TabIndex = 113
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 32)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(885, 3)
        Me.Line2.TabIndex = 106
        Me.Line2.Text = "Line2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.Label5.Size = New System.Drawing.Size(306, 25)
        Me.Label5.TabIndex = 105
        Me.Label5.Text = "Apertura serramenti e trattamento del vetro"
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.Controls.Add(Me.btnRegistra)
        Me.Panel6.Controls.Add(Me.btnEdit)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 575)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(885, 38)
        Me.Panel6.TabIndex = 114
        '
        'btnRegistra
        '
        Me.btnRegistra.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRegistra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegistra.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRegistra.FocusCuesEnabled = False
        Me.btnRegistra.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnRegistra.Location = New System.Drawing.Point(743, 6)
        Me.btnRegistra.Name = "btnRegistra"
        Me.btnRegistra.Size = New System.Drawing.Size(122, 29)
        Me.btnRegistra.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRegistra.TabIndex = 112
        Me.btnRegistra.Text = "Registra e chiudi"
        '
        'ctrScheduleSerramento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PanelSchedule_Schermature)
        Me.Controls.Add(Me.PanelRivestimentoVetro)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelCoeffRadConv)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrScheduleSerramento"
        Me.Size = New System.Drawing.Size(885, 613)
        Me.PanelSchedule_Schermature.ResumeLayout(False)
        Me.PanelSchedule_Schermature.PerformLayout()
        Me.PanelSchedule_SchermatureBottom.ResumeLayout(False)
        Me.PanelSchedule_SchermatureBottom.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSchedule_Tau.ResumeLayout(False)
        Me.PanelSchedule_Tau.PerformLayout()
        Me.PanelSchedule_Soglia.ResumeLayout(False)
        Me.PanelSchedule_Soglia.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.PanelSchedule_Top.ResumeLayout(False)
        Me.PanelSchedule_Top.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelCoeffRadConv.ResumeLayout(False)
        Me.PanelCoeffRadConv.PerformLayout()
        Me.PanelRivestimentoVetro.ResumeLayout(False)
        Me.PanelRivestimentoVetro.PerformLayout()
        CType(Me.nudLastreVetro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_hApribile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUso_Ore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelSchedule_Schermature As System.Windows.Forms.Panel
    Friend WithEvents PanelSchedule_SchermatureBottom As System.Windows.Forms.Panel
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Public WithEvents Label105 As System.Windows.Forms.Label
    Public WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txtSchedule_UwOFF As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSchedule_UwON As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents PanelSchedule_Tau As System.Windows.Forms.Panel
    Friend WithEvents PanelSchedule_Soglia As System.Windows.Forms.Panel
    Friend WithEvents txtTimeShift As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txtISoglia_max As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtISoglia_min As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents cmbSchedule_ControlloSchermature As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTau As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtSchedule_TauOFF As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtSchedule_TauON As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dataEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dataStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSchedule_Nome As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents gridSchedule As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelSchedule_Top As System.Windows.Forms.Panel
    Friend WithEvents lstSchedule As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnScheduleNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnScheduleDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnScheduleElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkSenzaChiusureOscuranti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSenzaSchermatureMobili As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelCoeffRadConv As System.Windows.Forms.Panel
    Friend WithEvents btnDinamico As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents txthci As System.Windows.Forms.TextBox
    Friend WithEvents txthri As System.Windows.Forms.TextBox
    Friend WithEvents txthce As System.Windows.Forms.TextBox
    Friend WithEvents txthre As System.Windows.Forms.TextBox
    Friend WithEvents PanelRivestimentoVetro As System.Windows.Forms.Panel
    Friend WithEvents nudLastreVetro As System.Windows.Forms.NumericUpDown
    Public WithEvents Label70 As System.Windows.Forms.Label
    Public WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cmbRivestimentoVertro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtUso_hApribile As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtUso_Ore As System.Windows.Forms.NumericUpDown
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnRegistra As DevComponents.DotNetBar.ButtonX

End Class

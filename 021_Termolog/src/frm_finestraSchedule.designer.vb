<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_finestraSchedule
    Inherits RensaTra.LogicalForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dataEnd = New System.Windows.Forms.DateTimePicker()
        Me.dataStart = New System.Windows.Forms.DateTimePicker()
        Me.txtSchedule_Nome = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PanelSchedule_SchermatureBottom = New System.Windows.Forms.Panel()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Uw = New System.Windows.Forms.Panel()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtSchedule_UwOFF = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSchedule_UwON = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.PanelSchedule_Tau = New System.Windows.Forms.Panel()
        Me.PanelSchedule_Soglia = New System.Windows.Forms.Panel()
        Me.txtTimeShift = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtISoglia_max = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtISoglia_min = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cmbSchedule_ControlloSchermature = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkTau = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSchedule_TauOFF = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSchedule_TauON = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.gridSchedule = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.PanelTop.SuspendLayout()
        Me.PanelSchedule_SchermatureBottom.SuspendLayout()
        Me.PanelSchedule_Uw.SuspendLayout()
        Me.PanelSchedule_Tau.SuspendLayout()
        Me.PanelSchedule_Soglia.SuspendLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.Label7)
        Me.PanelTop.Controls.Add(Me.Label8)
        Me.PanelTop.Controls.Add(Me.dataEnd)
        Me.PanelTop.Controls.Add(Me.dataStart)
        Me.PanelTop.Controls.Add(Me.txtSchedule_Nome)
        Me.PanelTop.Controls.Add(Me.Label27)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(970, 35)
        Me.PanelTop.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(548, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Al"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(430, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Dal"
        '
        'dataEnd
        '
        Me.dataEnd.CustomFormat = "dd/MM"
        Me.dataEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataEnd.Location = New System.Drawing.Point(570, 9)
        Me.dataEnd.Name = "dataEnd"
        Me.dataEnd.Size = New System.Drawing.Size(67, 22)
        Me.dataEnd.TabIndex = 2
        '
        'dataStart
        '
        Me.dataStart.CustomFormat = "dd/MM"
        Me.dataStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dataStart.Location = New System.Drawing.Point(470, 8)
        Me.dataStart.Name = "dataStart"
        Me.dataStart.Size = New System.Drawing.Size(67, 22)
        Me.dataStart.TabIndex = 1
        '
        'txtSchedule_Nome
        '
        Me.txtSchedule_Nome.Location = New System.Drawing.Point(50, 9)
        Me.txtSchedule_Nome.Name = "txtSchedule_Nome"
        Me.txtSchedule_Nome.Size = New System.Drawing.Size(342, 22)
        Me.txtSchedule_Nome.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(10, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Nome"
        '
        'PanelSchedule_SchermatureBottom
        '
        Me.PanelSchedule_SchermatureBottom.AutoSize = True
        Me.PanelSchedule_SchermatureBottom.BackColor = System.Drawing.Color.White
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.Label103)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelSchedule_Uw)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelSchedule_Tau)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.PanelTop)
        Me.PanelSchedule_SchermatureBottom.Controls.Add(Me.gridSchedule)
        Me.PanelSchedule_SchermatureBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSchedule_SchermatureBottom.Enabled = False
        Me.PanelSchedule_SchermatureBottom.Location = New System.Drawing.Point(0, 0)
        Me.PanelSchedule_SchermatureBottom.Name = "PanelSchedule_SchermatureBottom"
        Me.PanelSchedule_SchermatureBottom.Size = New System.Drawing.Size(970, 175)
        Me.PanelSchedule_SchermatureBottom.TabIndex = 4
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label103.Location = New System.Drawing.Point(10, 94)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(361, 13)
        Me.Label103.TabIndex = 13
        Me.Label103.Text = "Seleziona gli orari in cui la schermatura o la chiusura sono abbassate"
        '
        'PanelSchedule_Uw
        '
        Me.PanelSchedule_Uw.Controls.Add(Me.Label105)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label104)
        Me.PanelSchedule_Uw.Controls.Add(Me.txtSchedule_UwOFF)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label13)
        Me.PanelSchedule_Uw.Controls.Add(Me.txtSchedule_UwON)
        Me.PanelSchedule_Uw.Controls.Add(Me.Label102)
        Me.PanelSchedule_Uw.Location = New System.Drawing.Point(551, 65)
        Me.PanelSchedule_Uw.Name = "PanelSchedule_Uw"
        Me.PanelSchedule_Uw.Size = New System.Drawing.Size(451, 27)
        Me.PanelSchedule_Uw.TabIndex = 12
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.BackColor = System.Drawing.Color.White
        Me.Label105.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label105.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label105.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label105.Location = New System.Drawing.Point(359, 7)
        Me.Label105.Name = "Label105"
        Me.Label105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label105.Size = New System.Drawing.Size(44, 13)
        Me.Label105.TabIndex = 16
        Me.Label105.Text = "W/m² K"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.BackColor = System.Drawing.Color.White
        Me.Label104.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label104.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(183, 6)
        Me.Label104.Name = "Label104"
        Me.Label104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label104.Size = New System.Drawing.Size(44, 13)
        Me.Label104.TabIndex = 15
        Me.Label104.Text = "W/m² K"
        '
        'txtSchedule_UwOFF
        '
        Me.txtSchedule_UwOFF.Location = New System.Drawing.Point(286, 4)
        Me.txtSchedule_UwOFF.Name = "txtSchedule_UwOFF"
        Me.txtSchedule_UwOFF.ReadOnly = True
        Me.txtSchedule_UwOFF.Size = New System.Drawing.Size(67, 22)
        Me.txtSchedule_UwOFF.TabIndex = 14
        Me.txtSchedule_UwOFF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(66, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Uw,on"
        '
        'txtSchedule_UwON
        '
        Me.txtSchedule_UwON.Location = New System.Drawing.Point(110, 3)
        Me.txtSchedule_UwON.Name = "txtSchedule_UwON"
        Me.txtSchedule_UwON.ReadOnly = True
        Me.txtSchedule_UwON.Size = New System.Drawing.Size(67, 22)
        Me.txtSchedule_UwON.TabIndex = 13
        Me.txtSchedule_UwON.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label102.Location = New System.Drawing.Point(240, 7)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(42, 13)
        Me.Label102.TabIndex = 12
        Me.Label102.Text = "Uw,off"
        '
        'PanelSchedule_Tau
        '
        Me.PanelSchedule_Tau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSchedule_Tau.Controls.Add(Me.PanelSchedule_Soglia)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label106)
        Me.PanelSchedule_Tau.Controls.Add(Me.cmbSchedule_ControlloSchermature)
        Me.PanelSchedule_Tau.Controls.Add(Me.chkTau)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauOFF)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label33)
        Me.PanelSchedule_Tau.Controls.Add(Me.txtSchedule_TauON)
        Me.PanelSchedule_Tau.Controls.Add(Me.Label40)
        Me.PanelSchedule_Tau.Location = New System.Drawing.Point(5, 37)
        Me.PanelSchedule_Tau.Name = "PanelSchedule_Tau"
        Me.PanelSchedule_Tau.Size = New System.Drawing.Size(955, 53)
        Me.PanelSchedule_Tau.TabIndex = 11
        '
        'PanelSchedule_Soglia
        '
        Me.PanelSchedule_Soglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtTimeShift)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label109)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label110)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_max)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label107)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label108)
        Me.PanelSchedule_Soglia.Controls.Add(Me.txtISoglia_min)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label67)
        Me.PanelSchedule_Soglia.Controls.Add(Me.Label93)
        Me.PanelSchedule_Soglia.Location = New System.Drawing.Point(393, 0)
        Me.PanelSchedule_Soglia.Name = "PanelSchedule_Soglia"
        Me.PanelSchedule_Soglia.Size = New System.Drawing.Size(784, 27)
        Me.PanelSchedule_Soglia.TabIndex = 16
        '
        'txtTimeShift
        '
        Me.txtTimeShift.Location = New System.Drawing.Point(439, 4)
        Me.txtTimeShift.Name = "txtTimeShift"
        Me.txtTimeShift.Size = New System.Drawing.Size(67, 22)
        Me.txtTimeShift.TabIndex = 18
        Me.txtTimeShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label109.Location = New System.Drawing.Point(382, 7)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(46, 13)
        Me.Label109.TabIndex = 16
        Me.Label109.Text = "Latenza"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label110.Location = New System.Drawing.Point(512, 8)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(14, 13)
        Me.Label110.TabIndex = 17
        Me.Label110.Text = "h"
        '
        'txtISoglia_max
        '
        Me.txtISoglia_max.Location = New System.Drawing.Point(263, 4)
        Me.txtISoglia_max.Name = "txtISoglia_max"
        Me.txtISoglia_max.Size = New System.Drawing.Size(67, 22)
        Me.txtISoglia_max.TabIndex = 15
        Me.txtISoglia_max.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label107.Location = New System.Drawing.Point(193, 7)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(70, 13)
        Me.Label107.TabIndex = 13
        Me.Label107.Text = "I soglia, max"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label108.Location = New System.Drawing.Point(336, 8)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(35, 13)
        Me.Label108.TabIndex = 14
        Me.Label108.Text = "W/m²"
        '
        'txtISoglia_min
        '
        Me.txtISoglia_min.Location = New System.Drawing.Point(72, 4)
        Me.txtISoglia_min.Name = "txtISoglia_min"
        Me.txtISoglia_min.Size = New System.Drawing.Size(67, 22)
        Me.txtISoglia_min.TabIndex = 12
        Me.txtISoglia_min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(5, 8)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(66, 13)
        Me.Label67.TabIndex = 11
        Me.Label67.Text = "I soglia,min"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label93.Location = New System.Drawing.Point(145, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(35, 13)
        Me.Label93.TabIndex = 11
        Me.Label93.Text = "W/m²"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(5, 7)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(122, 13)
        Me.Label106.TabIndex = 15
        Me.Label106.Text = "Controllo schermature"
        '
        'cmbSchedule_ControlloSchermature
        '
        Me.cmbSchedule_ControlloSchermature.DisplayMember = "Text"
        Me.cmbSchedule_ControlloSchermature.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSchedule_ControlloSchermature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSchedule_ControlloSchermature.ForeColor = System.Drawing.Color.Black
        Me.cmbSchedule_ControlloSchermature.FormattingEnabled = True
        Me.cmbSchedule_ControlloSchermature.ItemHeight = 16
        Me.cmbSchedule_ControlloSchermature.Location = New System.Drawing.Point(122, 4)
        Me.cmbSchedule_ControlloSchermature.Name = "cmbSchedule_ControlloSchermature"
        Me.cmbSchedule_ControlloSchermature.Size = New System.Drawing.Size(265, 22)
        Me.cmbSchedule_ControlloSchermature.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmbSchedule_ControlloSchermature.TabIndex = 14
        '
        'chkTau
        '
        Me.chkTau.AutoSize = True
        Me.chkTau.BackColor = System.Drawing.Color.White
        Me.chkTau.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTau.Location = New System.Drawing.Point(8, 31)
        Me.chkTau.Name = "chkTau"
        Me.chkTau.Size = New System.Drawing.Size(223, 17)
        Me.chkTau.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkTau.TabIndex = 2
        Me.chkTau.Text = "Valutazione automatica coeff. schermatura"
        '
        'txtSchedule_TauOFF
        '
        Me.txtSchedule_TauOFF.Location = New System.Drawing.Point(465, 30)
        Me.txtSchedule_TauOFF.Name = "txtSchedule_TauOFF"
        Me.txtSchedule_TauOFF.Size = New System.Drawing.Size(67, 22)
        Me.txtSchedule_TauOFF.TabIndex = 10
        Me.txtSchedule_TauOFF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(281, 33)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 13)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "τ,on"
        '
        'txtSchedule_TauON
        '
        Me.txtSchedule_TauON.Location = New System.Drawing.Point(315, 30)
        Me.txtSchedule_TauON.Name = "txtSchedule_TauON"
        Me.txtSchedule_TauON.Size = New System.Drawing.Size(72, 22)
        Me.txtSchedule_TauON.TabIndex = 9
        Me.txtSchedule_TauON.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(429, 33)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(30, 13)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "τ,off"
        '
        'gridSchedule
        '
        Me.gridSchedule.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Medium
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
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridSchedule.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridSchedule.ColCount = 24
        Me.gridSchedule.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridSchedule.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridSchedule.DefaultColWidth = 25
        Me.gridSchedule.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom
        Me.gridSchedule.DefaultRowHeight = 18
        Me.gridSchedule.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridSchedule.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSchedule.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridSchedule.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridSchedule.Location = New System.Drawing.Point(13, 112)
        Me.gridSchedule.Name = "gridSchedule"
        Me.gridSchedule.OptimizeInsertRemoveCells = True
        Me.gridSchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridSchedule.RowCount = 2
        Me.gridSchedule.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridSchedule.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridSchedule.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridSchedule.Size = New System.Drawing.Size(706, 60)
        Me.gridSchedule.SmartSizeBox = False
        Me.gridSchedule.TabIndex = 6
        Me.gridSchedule.ThemeName = "Office2007Silver"
        Me.gridSchedule.ThemesEnabled = True
        Me.gridSchedule.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OK_Button.Location = New System.Drawing.Point(903, 181)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        '
        'frm_finestraSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 205)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.PanelSchedule_SchermatureBottom)
        Me.Name = "frm_finestraSchedule"
        Me.Text = "Schedule"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.PanelSchedule_SchermatureBottom.ResumeLayout(False)
        Me.PanelSchedule_SchermatureBottom.PerformLayout()
        Me.PanelSchedule_Uw.ResumeLayout(False)
        Me.PanelSchedule_Uw.PerformLayout()
        Me.PanelSchedule_Tau.ResumeLayout(False)
        Me.PanelSchedule_Tau.PerformLayout()
        Me.PanelSchedule_Soglia.ResumeLayout(False)
        Me.PanelSchedule_Soglia.PerformLayout()
        CType(Me.gridSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelTop As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents dataEnd As DateTimePicker
    Friend WithEvents dataStart As DateTimePicker
    Friend WithEvents txtSchedule_Nome As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents PanelSchedule_SchermatureBottom As Panel
    Friend WithEvents Label103 As Label
    Friend WithEvents PanelSchedule_Uw As Panel
    Public WithEvents Label105 As Label
    Public WithEvents Label104 As Label
    Friend WithEvents txtSchedule_UwOFF As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtSchedule_UwON As TextBox
    Friend WithEvents Label102 As Label
    Friend WithEvents PanelSchedule_Tau As Panel
    Friend WithEvents PanelSchedule_Soglia As Panel
    Friend WithEvents txtTimeShift As TextBox
    Friend WithEvents Label109 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents txtISoglia_max As TextBox
    Friend WithEvents Label107 As Label
    Friend WithEvents Label108 As Label
    Friend WithEvents txtISoglia_min As TextBox
    Friend WithEvents Label67 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents cmbSchedule_ControlloSchermature As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkTau As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtSchedule_TauOFF As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents txtSchedule_TauON As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents gridSchedule As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents OK_Button As Button
End Class

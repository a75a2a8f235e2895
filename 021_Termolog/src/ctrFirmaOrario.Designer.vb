<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrFirmaOrario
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartSeries1 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo1 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Dim ChartLineInfo1 As Syncfusion.Windows.Forms.Chart.ChartLineInfo = New Syncfusion.Windows.Forms.Chart.ChartLineInfo()
        Dim ChartSeries2 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo2 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Dim ChartSeries3 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries()
        Dim ChartCustomShapeInfo3 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo()
        Me.PanelStat = New System.Windows.Forms.Panel()
        Me.PanelStat_C = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridViewX2 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.lblCMax = New System.Windows.Forms.Label()
        Me.lblCMedia = New System.Windows.Forms.Label()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.Line3 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelStat_H = New System.Windows.Forms.Panel()
        Me.lblLimita = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPMaxMin = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRicalcolaH = New DevComponents.DotNetBar.ButtonX()
        Me.txtLimH_P = New System.Windows.Forms.NumericUpDown()
        Me.chkH_LimP = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtLimH_T = New System.Windows.Forms.NumericUpDown()
        Me.chkH_LimT = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.lblHMax = New System.Windows.Forms.Label()
        Me.lblHMedia = New System.Windows.Forms.Label()
        Me.lblHCorrelazione = New System.Windows.Forms.Label()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.Line4 = New DevComponents.DotNetBar.Controls.Line()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.PanelChiudi = New System.Windows.Forms.Panel()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        Me.Line5 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelStat.SuspendLayout()
        Me.PanelStat_C.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.DataGridViewX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelStat_H.SuspendLayout()
        CType(Me.txtLimH_P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLimH_T, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelGrafico.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelStat
        '
        Me.PanelStat.Controls.Add(Me.PanelStat_C)
        Me.PanelStat.Controls.Add(Me.Line3)
        Me.PanelStat.Controls.Add(Me.PanelStat_H)
        Me.PanelStat.Controls.Add(Me.Line4)
        Me.PanelStat.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelStat.Location = New System.Drawing.Point(899, 0)
        Me.PanelStat.Name = "PanelStat"
        Me.PanelStat.Size = New System.Drawing.Size(250, 605)
        Me.PanelStat.TabIndex = 6
        Me.PanelStat.Visible = False
        '
        'PanelStat_C
        '
        Me.PanelStat_C.AutoSize = True
        Me.PanelStat_C.Controls.Add(Me.FlowLayoutPanel3)
        Me.PanelStat_C.Controls.Add(Me.LabelX3)
        Me.PanelStat_C.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStat_C.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelStat_C.Location = New System.Drawing.Point(2, 408)
        Me.PanelStat_C.Name = "PanelStat_C"
        Me.PanelStat_C.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelStat_C.Size = New System.Drawing.Size(248, 187)
        Me.PanelStat_C.TabIndex = 1
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.DataGridViewX2)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblCMax)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblCMedia)
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(24, 32)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(216, 142)
        Me.FlowLayoutPanel3.TabIndex = 2
        '
        'DataGridViewX2
        '
        Me.DataGridViewX2.AllowUserToAddRows = False
        Me.DataGridViewX2.AllowUserToDeleteRows = False
        Me.DataGridViewX2.AllowUserToResizeColumns = False
        Me.DataGridViewX2.AllowUserToResizeRows = False
        Me.DataGridViewX2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewX2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewX2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX2.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewX2.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX2.HighlightSelectedColumnHeaders = False
        Me.DataGridViewX2.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewX2.MultiSelect = False
        Me.DataGridViewX2.Name = "DataGridViewX2"
        Me.DataGridViewX2.PaintEnhancedSelection = False
        Me.DataGridViewX2.ReadOnly = True
        Me.DataGridViewX2.RowTemplate.Height = 20
        Me.DataGridViewX2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewX2.Size = New System.Drawing.Size(210, 92)
        Me.DataGridViewX2.TabIndex = 11
        '
        'lblCMax
        '
        Me.lblCMax.AutoSize = True
        Me.lblCMax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCMax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCMax.Location = New System.Drawing.Point(3, 101)
        Me.lblCMax.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblCMax.Name = "lblCMax"
        Me.lblCMax.Size = New System.Drawing.Size(49, 19)
        Me.lblCMax.TabIndex = 2
        Me.lblCMax.Text = "Label2"
        '
        'lblCMedia
        '
        Me.lblCMedia.AutoSize = True
        Me.lblCMedia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCMedia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCMedia.Location = New System.Drawing.Point(3, 123)
        Me.lblCMedia.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblCMedia.Name = "lblCMedia"
        Me.lblCMedia.Size = New System.Drawing.Size(49, 19)
        Me.lblCMedia.TabIndex = 3
        Me.lblCMedia.Text = "Label2"
        '
        'LabelX3
        '
        Me.LabelX3.AutoSize = True
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX3.Location = New System.Drawing.Point(16, 5)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(116, 20)
        Me.LabelX3.TabIndex = 0
        Me.LabelX3.Text = "RAFFRESCAMENTO"
        '
        'Line3
        '
        Me.Line3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line3.ForeColor = System.Drawing.Color.Silver
        Me.Line3.Location = New System.Drawing.Point(2, 405)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(248, 3)
        Me.Line3.TabIndex = 2
        Me.Line3.Text = "Line3"
        '
        'PanelStat_H
        '
        Me.PanelStat_H.AutoSize = True
        Me.PanelStat_H.Controls.Add(Me.lblLimita)
        Me.PanelStat_H.Controls.Add(Me.Label4)
        Me.PanelStat_H.Controls.Add(Me.lblPMaxMin)
        Me.PanelStat_H.Controls.Add(Me.Label2)
        Me.PanelStat_H.Controls.Add(Me.btnRicalcolaH)
        Me.PanelStat_H.Controls.Add(Me.txtLimH_P)
        Me.PanelStat_H.Controls.Add(Me.chkH_LimP)
        Me.PanelStat_H.Controls.Add(Me.txtLimH_T)
        Me.PanelStat_H.Controls.Add(Me.chkH_LimT)
        Me.PanelStat_H.Controls.Add(Me.FlowLayoutPanel2)
        Me.PanelStat_H.Controls.Add(Me.LabelX2)
        Me.PanelStat_H.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStat_H.Location = New System.Drawing.Point(2, 0)
        Me.PanelStat_H.Name = "PanelStat_H"
        Me.PanelStat_H.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelStat_H.Size = New System.Drawing.Size(248, 405)
        Me.PanelStat_H.TabIndex = 0
        '
        'lblLimita
        '
        Me.lblLimita.AutoSize = True
        Me.lblLimita.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblLimita.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLimita.Location = New System.Drawing.Point(31, 339)
        Me.lblLimita.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblLimita.Name = "lblLimita"
        Me.lblLimita.Size = New System.Drawing.Size(40, 13)
        Me.lblLimita.TabIndex = 10
        Me.lblLimita.Text = "Limita:"
        Me.lblLimita.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(113, 263)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "°C"
        '
        'lblPMaxMin
        '
        Me.lblPMaxMin.AutoSize = True
        Me.lblPMaxMin.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblPMaxMin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPMaxMin.Location = New System.Drawing.Point(113, 316)
        Me.lblPMaxMin.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblPMaxMin.Name = "lblPMaxMin"
        Me.lblPMaxMin.Size = New System.Drawing.Size(33, 13)
        Me.lblPMaxMin.TabIndex = 9
        Me.lblPMaxMin.Text = "0 kW"
        Me.lblPMaxMin.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(20, 206)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 19)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Limita calcolo firma energetica"
        '
        'btnRicalcolaH
        '
        Me.btnRicalcolaH.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRicalcolaH.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnRicalcolaH.Enabled = False
        Me.btnRicalcolaH.FocusCuesEnabled = False
        Me.btnRicalcolaH.Location = New System.Drawing.Point(34, 365)
        Me.btnRicalcolaH.Name = "btnRicalcolaH"
        Me.btnRicalcolaH.Size = New System.Drawing.Size(90, 27)
        Me.btnRicalcolaH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRicalcolaH.TabIndex = 8
        Me.btnRicalcolaH.Text = "Ricalcola"
        '
        'txtLimH_P
        '
        Me.txtLimH_P.DecimalPlaces = 2
        Me.txtLimH_P.Enabled = False
        Me.txtLimH_P.Location = New System.Drawing.Point(34, 311)
        Me.txtLimH_P.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtLimH_P.Name = "txtLimH_P"
        Me.txtLimH_P.Size = New System.Drawing.Size(73, 22)
        Me.txtLimH_P.TabIndex = 7
        Me.txtLimH_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLimH_P.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'chkH_LimP
        '
        Me.chkH_LimP.AutoSize = True
        Me.chkH_LimP.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_LimP.FocusCuesEnabled = False
        Me.chkH_LimP.Location = New System.Drawing.Point(34, 289)
        Me.chkH_LimP.Name = "chkH_LimP"
        Me.chkH_LimP.Size = New System.Drawing.Size(102, 17)
        Me.chkH_LimP.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkH_LimP.TabIndex = 6
        Me.chkH_LimP.Text = "Potenza erogata"
        '
        'txtLimH_T
        '
        Me.txtLimH_T.DecimalPlaces = 2
        Me.txtLimH_T.Enabled = False
        Me.txtLimH_T.Location = New System.Drawing.Point(34, 261)
        Me.txtLimH_T.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.txtLimH_T.Name = "txtLimH_T"
        Me.txtLimH_T.Size = New System.Drawing.Size(73, 22)
        Me.txtLimH_T.TabIndex = 5
        Me.txtLimH_T.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLimH_T.Value = New Decimal(New Integer() {30, 0, 0, -2147483648})
        '
        'chkH_LimT
        '
        Me.chkH_LimT.AutoSize = True
        Me.chkH_LimT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkH_LimT.FocusCuesEnabled = False
        Me.chkH_LimT.Location = New System.Drawing.Point(34, 239)
        Me.chkH_LimT.Name = "chkH_LimT"
        Me.chkH_LimT.Size = New System.Drawing.Size(123, 17)
        Me.chkH_LimT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkH_LimT.TabIndex = 4
        Me.chkH_LimT.Text = "Temperatura esterna"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.DataGridViewX1)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblHMax)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblHMedia)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblHCorrelazione)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(24, 32)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(216, 168)
        Me.FlowLayoutPanel2.TabIndex = 2
        '
        'DataGridViewX1
        '
        Me.DataGridViewX1.AllowUserToAddRows = False
        Me.DataGridViewX1.AllowUserToDeleteRows = False
        Me.DataGridViewX1.AllowUserToResizeColumns = False
        Me.DataGridViewX1.AllowUserToResizeRows = False
        Me.DataGridViewX1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewX1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewX1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewX1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewX1.GridColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.DataGridViewX1.HighlightSelectedColumnHeaders = False
        Me.DataGridViewX1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewX1.MultiSelect = False
        Me.DataGridViewX1.Name = "DataGridViewX1"
        Me.DataGridViewX1.PaintEnhancedSelection = False
        Me.DataGridViewX1.ReadOnly = True
        Me.DataGridViewX1.RowTemplate.Height = 20
        Me.DataGridViewX1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewX1.Size = New System.Drawing.Size(210, 92)
        Me.DataGridViewX1.TabIndex = 10
        '
        'lblHMax
        '
        Me.lblHMax.AutoSize = True
        Me.lblHMax.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblHMax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHMax.Location = New System.Drawing.Point(3, 101)
        Me.lblHMax.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblHMax.Name = "lblHMax"
        Me.lblHMax.Size = New System.Drawing.Size(49, 19)
        Me.lblHMax.TabIndex = 2
        Me.lblHMax.Text = "Label2"
        '
        'lblHMedia
        '
        Me.lblHMedia.AutoSize = True
        Me.lblHMedia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblHMedia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHMedia.Location = New System.Drawing.Point(3, 123)
        Me.lblHMedia.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblHMedia.Name = "lblHMedia"
        Me.lblHMedia.Size = New System.Drawing.Size(49, 19)
        Me.lblHMedia.TabIndex = 3
        Me.lblHMedia.Text = "Label2"
        '
        'lblHCorrelazione
        '
        Me.lblHCorrelazione.AutoSize = True
        Me.lblHCorrelazione.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblHCorrelazione.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHCorrelazione.Location = New System.Drawing.Point(3, 145)
        Me.lblHCorrelazione.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblHCorrelazione.Name = "lblHCorrelazione"
        Me.lblHCorrelazione.Size = New System.Drawing.Size(49, 19)
        Me.lblHCorrelazione.TabIndex = 4
        Me.lblHCorrelazione.Text = "Label2"
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX2.Location = New System.Drawing.Point(16, 5)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(108, 20)
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = "RISCALDAMENTO"
        '
        'Line4
        '
        Me.Line4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line4.ForeColor = System.Drawing.Color.Silver
        Me.Line4.Location = New System.Drawing.Point(0, 0)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(2, 605)
        Me.Line4.TabIndex = 3
        Me.Line4.Text = "Line4"
        Me.Line4.VerticalLine = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonX2)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(442, 1)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(264, 33)
        Me.FlowLayoutPanel1.TabIndex = 103
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonX1.Checked = True
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(3, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(122, 26)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 4
        Me.ButtonX1.Text = "Firma energetica"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ButtonX2.Location = New System.Drawing.Point(131, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(122, 26)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 4
        Me.ButtonX2.Text = "Letture consumi"
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 35)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1149, 6)
        Me.Line2.TabIndex = 109
        Me.Line2.Text = "Line2"
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        Me.ChartControl1.AutoHighlight = True
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo()
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        Me.ChartControl1.ChartArea.BorderColor = System.Drawing.Color.Silver
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.CustomPalette = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(187, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(48, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(54, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(106, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(66, Byte), Integer))}
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(759, 66)
        Me.ChartControl1.Legend.RepresentationType = Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType.CheckBoxWithSymbol
        Me.ChartControl1.Legend.ShowSymbol = True
        Me.ChartControl1.Legend.VisibleCheckBox = True
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(0, 0)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.Palette = Syncfusion.Windows.Forms.Chart.ChartColorPalette.Custom
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Auto
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryXAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.TitleColor = System.Drawing.SystemColors.ControlText
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Auto
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.TitleColor = System.Drawing.SystemColors.ControlText
        ChartSeries1.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries1.Name = "Default0"
        ChartSeries1.Resolution = 0R
        ChartSeries1.StackingGroup = "Default Group"
        ChartSeries1.Style.AltTagFormat = ""
        ChartSeries1.Style.DrawTextShape = False
        ChartLineInfo1.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        ChartLineInfo1.Color = System.Drawing.SystemColors.ControlText
        ChartLineInfo1.DashPattern = Nothing
        ChartLineInfo1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ChartLineInfo1.Width = 1.0!
        ChartCustomShapeInfo1.Border = ChartLineInfo1
        ChartCustomShapeInfo1.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo1.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.RoundRectangle
        ChartSeries1.Style.TextShape = ChartCustomShapeInfo1
        ChartSeries1.Text = "Default0"
        ChartSeries1.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        ChartSeries2.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries2.Name = "Default1"
        ChartSeries2.Resolution = 0R
        ChartSeries2.StackingGroup = "Default Group"
        ChartSeries2.Style.AltTagFormat = ""
        ChartSeries2.Style.DrawTextShape = False
        ChartCustomShapeInfo2.Border = ChartLineInfo1
        ChartCustomShapeInfo2.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo2.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.RoundRectangle
        ChartSeries2.Style.TextShape = ChartCustomShapeInfo2
        ChartSeries2.Text = "Default1"
        ChartSeries2.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        ChartSeries3.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries3.Name = "Default2"
        ChartSeries3.Resolution = 0R
        ChartSeries3.StackingGroup = "Default Group"
        ChartSeries3.Style.AltTagFormat = ""
        ChartSeries3.Style.DrawTextShape = False
        ChartCustomShapeInfo3.Border = ChartLineInfo1
        ChartCustomShapeInfo3.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo3.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.RoundRectangle
        ChartSeries3.Style.TextShape = ChartCustomShapeInfo3
        ChartSeries3.Text = "Default2"
        ChartSeries3.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        Me.ChartControl1.Series.Add(ChartSeries1)
        Me.ChartControl1.Series.Add(ChartSeries2)
        Me.ChartControl1.Series.Add(ChartSeries3)
        Me.ChartControl1.Size = New System.Drawing.Size(881, 605)
        Me.ChartControl1.TabIndex = 1
        Me.ChartControl1.Text = "ChartControl1"
        Me.ChartControl1.Title.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'TextControl1
        '
        Me.TextControl1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl1.Location = New System.Drawing.Point(953, 20)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.Size = New System.Drawing.Size(154, 200)
        Me.TextControl1.TabIndex = 104
        Me.TextControl1.Text = "TextControl1"
        Me.TextControl1.UserNames = Nothing
        Me.TextControl1.Visible = False
        '
        'PanelChiudi
        '
        Me.PanelChiudi.BackgroundImage = My.Resources.apriechiudi
        Me.PanelChiudi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelChiudi.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelChiudi.Location = New System.Drawing.Point(883, 0)
        Me.PanelChiudi.Name = "PanelChiudi"
        Me.PanelChiudi.Size = New System.Drawing.Size(16, 605)
        Me.PanelChiudi.TabIndex = 103
        '
        'PanelGrafico
        '
        Me.PanelGrafico.Controls.Add(Me.ChartControl1)
        Me.PanelGrafico.Controls.Add(Me.Line5)
        Me.PanelGrafico.Controls.Add(Me.PanelChiudi)
        Me.PanelGrafico.Controls.Add(Me.PanelStat)
        Me.PanelGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrafico.Location = New System.Drawing.Point(0, 41)
        Me.PanelGrafico.Name = "PanelGrafico"
        Me.PanelGrafico.Size = New System.Drawing.Size(1149, 605)
        Me.PanelGrafico.TabIndex = 107
        '
        'Line5
        '
        Me.Line5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line5.ForeColor = System.Drawing.Color.Silver
        Me.Line5.Location = New System.Drawing.Point(881, 0)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(2, 605)
        Me.Line5.TabIndex = 4
        Me.Line5.Text = "Line5"
        Me.Line5.VerticalLine = True
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1149, 35)
        Me.PanelTop.TabIndex = 110
        '
        'ctrFirmaOrario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGrafico)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.TextControl1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrFirmaOrario"
        Me.Size = New System.Drawing.Size(1149, 646)
        Me.PanelStat.ResumeLayout(False)
        Me.PanelStat.PerformLayout()
        Me.PanelStat_C.ResumeLayout(False)
        Me.PanelStat_C.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.DataGridViewX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelStat_H.ResumeLayout(False)
        Me.PanelStat_H.PerformLayout()
        CType(Me.txtLimH_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLimH_T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.PanelGrafico.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelStat As System.Windows.Forms.Panel
    Friend WithEvents PanelStat_C As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridViewX2 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents lblCMax As System.Windows.Forms.Label
    Friend WithEvents lblCMedia As System.Windows.Forms.Label
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line3 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelStat_H As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPMaxMin As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRicalcolaH As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtLimH_P As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkH_LimP As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtLimH_T As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkH_LimT As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents lblHMax As System.Windows.Forms.Label
    Friend WithEvents lblHMedia As System.Windows.Forms.Label
    Friend WithEvents lblHCorrelazione As System.Windows.Forms.Label
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line4 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Private WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Private WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents PanelChiudi As System.Windows.Forms.Panel
    Friend WithEvents PanelGrafico As System.Windows.Forms.Panel
    Friend WithEvents lblLimita As System.Windows.Forms.Label
    Friend WithEvents Line5 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
End Class

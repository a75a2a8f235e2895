<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_ImpattoAmbientale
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint3 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.PanelImpattoAmbientale = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCo2 = New System.Windows.Forms.Label()
        Me.lblCo2Confronto = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCarbonComp = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.LineCO2 = New DevComponents.DotNetBar.Controls.Line()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pctGauge = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.ChartComb = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panelgpl = New System.Windows.Forms.Panel()
        Me.Panelgasolio = New System.Windows.Forms.Panel()
        Me.Panelenel = New System.Windows.Forms.Panel()
        Me.Panelbio = New System.Windows.Forms.Panel()
        Me.Panelgas = New System.Windows.Forms.Panel()
        Me.lblGasolio = New System.Windows.Forms.Label()
        Me.lblGPL = New System.Windows.Forms.Label()
        Me.lblBio = New System.Windows.Forms.Label()
        Me.lblenel = New System.Windows.Forms.Label()
        Me.lblGas = New System.Windows.Forms.Label()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.ChartQr = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CtrTabella_ImpattoAmbientale1 = New SOSTENIBILITA.ctrTabella_ImpattoAmbientale()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.lblTipoAlberi = New System.Windows.Forms.Label()
        Me.PanelImpattoAmbientale.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartQr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelImpattoAmbientale
        '
        Me.PanelImpattoAmbientale.Controls.Add(Me.lblTipoAlberi)
        Me.PanelImpattoAmbientale.Controls.Add(Me.FlowLayoutPanel3)
        Me.PanelImpattoAmbientale.Controls.Add(Me.Label4)
        Me.PanelImpattoAmbientale.Controls.Add(Me.lblCarbonComp)
        Me.PanelImpattoAmbientale.Controls.Add(Me.Label2)
        Me.PanelImpattoAmbientale.Controls.Add(Me.FlowLayoutPanel2)
        Me.PanelImpattoAmbientale.Controls.Add(Me.LineCO2)
        Me.PanelImpattoAmbientale.Controls.Add(Me.PictureBox2)
        Me.PanelImpattoAmbientale.Controls.Add(Me.pctGauge)
        Me.PanelImpattoAmbientale.Controls.Add(Me.PictureBox1)
        Me.PanelImpattoAmbientale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelImpattoAmbientale.Location = New System.Drawing.Point(0, 30)
        Me.PanelImpattoAmbientale.Name = "PanelImpattoAmbientale"
        Me.PanelImpattoAmbientale.Size = New System.Drawing.Size(448, 158)
        Me.PanelImpattoAmbientale.TabIndex = 29
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.lblCo2)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblCo2Confronto)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(12, 106)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(204, 39)
        Me.FlowLayoutPanel3.TabIndex = 5
        '
        'lblCo2
        '
        Me.lblCo2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCo2.AutoSize = True
        Me.lblCo2.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCo2.Location = New System.Drawing.Point(3, 0)
        Me.lblCo2.Name = "lblCo2"
        Me.lblCo2.Size = New System.Drawing.Size(25, 35)
        Me.lblCo2.TabIndex = 4
        Me.lblCo2.Text = "-"
        '
        'lblCo2Confronto
        '
        Me.lblCo2Confronto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCo2Confronto.AutoSize = True
        Me.lblCo2Confronto.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCo2Confronto.Location = New System.Drawing.Point(34, 7)
        Me.lblCo2Confronto.Name = "lblCo2Confronto"
        Me.lblCo2Confronto.Size = New System.Drawing.Size(16, 21)
        Me.lblCo2Confronto.TabIndex = 5
        Me.lblCo2Confronto.Text = "-"
        Me.lblCo2Confronto.Visible = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.Location = New System.Drawing.Point(289, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 56)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Carbon compensation"
        '
        'lblCarbonComp
        '
        Me.lblCarbonComp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCarbonComp.AutoSize = True
        Me.lblCarbonComp.Font = New System.Drawing.Font("Segoe UI", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCarbonComp.Location = New System.Drawing.Point(233, 106)
        Me.lblCarbonComp.Name = "lblCarbonComp"
        Me.lblCarbonComp.Size = New System.Drawing.Size(25, 35)
        Me.lblCarbonComp.TabIndex = 4
        Me.lblCarbonComp.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(85, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 25)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Emissioni"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox4)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox5)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox6)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox7)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox8)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox9)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox10)
        Me.FlowLayoutPanel2.Controls.Add(Me.PictureBox11)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(235, 70)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(196, 26)
        Me.FlowLayoutPanel2.TabIndex = 3
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox4.Image = My.Resources.Resources.tree_solid
        Me.PictureBox4.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox5.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox5.Location = New System.Drawing.Point(24, 1)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 1
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox6.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox6.Location = New System.Drawing.Point(47, 1)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 2
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox7.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox7.Location = New System.Drawing.Point(70, 1)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 3
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox8.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox8.Location = New System.Drawing.Point(93, 1)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 4
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox9.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox9.Location = New System.Drawing.Point(116, 1)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 5
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox10.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox10.Location = New System.Drawing.Point(139, 1)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 6
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox11.Image = My.Resources.Resources.barra_carbon_off
        Me.PictureBox11.Location = New System.Drawing.Point(162, 1)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(21, 24)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 7
        Me.PictureBox11.TabStop = False
        '
        'LineCO2
        '
        Me.LineCO2.BackColor = System.Drawing.Color.Transparent
        Me.LineCO2.EndLineCap = CType(3, DevComponents.DotNetBar.Controls.eLineEndType)
        Me.LineCO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.LineCO2.Location = New System.Drawing.Point(12, 62)
        Me.LineCO2.Name = "LineCO2"
        Me.LineCO2.Size = New System.Drawing.Size(3, 42)
        Me.LineCO2.StartLineCap = CType(3, DevComponents.DotNetBar.Controls.eLineEndType)
        Me.LineCO2.TabIndex = 2
        Me.LineCO2.Text = "Line3"
        Me.LineCO2.Thickness = 3
        Me.LineCO2.VerticalLine = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.ico_carbon_compesation
        Me.PictureBox2.Location = New System.Drawing.Point(248, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(35, 40)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'pctGauge
        '
        Me.pctGauge.Image = My.Resources.Resources.barra_emissioni
        Me.pctGauge.Location = New System.Drawing.Point(12, 70)
        Me.pctGauge.Name = "pctGauge"
        Me.pctGauge.Size = New System.Drawing.Size(204, 26)
        Me.pctGauge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctGauge.TabIndex = 0
        Me.pctGauge.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ico_emissioni
        Me.PictureBox1.Location = New System.Drawing.Point(24, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(55, 44)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 213)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox14)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChartComb)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox15)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChartQr)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Size = New System.Drawing.Size(448, 120)
        Me.SplitContainer1.SplitterDistance = 224
        Me.SplitContainer1.TabIndex = 39
        Me.SplitContainer1.Visible = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox14.Image = My.Resources.Resources.ico_metano_gas
        Me.PictureBox14.Location = New System.Drawing.Point(33, 44)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(48, 30)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox14.TabIndex = 34
        Me.PictureBox14.TabStop = False
        '
        'ChartComb
        '
        ChartArea1.Name = "ChartArea1"
        Me.ChartComb.ChartAreas.Add(ChartArea1)
        Me.ChartComb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartComb.Location = New System.Drawing.Point(0, 0)
        Me.ChartComb.Name = "ChartComb"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.YValuesPerPoint = 2
        Me.ChartComb.Series.Add(Series1)
        Me.ChartComb.Size = New System.Drawing.Size(114, 120)
        Me.ChartComb.TabIndex = 33
        Me.ChartComb.Text = "Chart1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panelgpl)
        Me.Panel2.Controls.Add(Me.Panelgasolio)
        Me.Panel2.Controls.Add(Me.Panelenel)
        Me.Panel2.Controls.Add(Me.Panelbio)
        Me.Panel2.Controls.Add(Me.Panelgas)
        Me.Panel2.Controls.Add(Me.lblGasolio)
        Me.Panel2.Controls.Add(Me.lblGPL)
        Me.Panel2.Controls.Add(Me.lblBio)
        Me.Panel2.Controls.Add(Me.lblenel)
        Me.Panel2.Controls.Add(Me.lblGas)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(114, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(110, 120)
        Me.Panel2.TabIndex = 35
        '
        'Panelgpl
        '
        Me.Panelgpl.BackColor = System.Drawing.Color.White
        Me.Panelgpl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Panelgpl.Location = New System.Drawing.Point(4, 51)
        Me.Panelgpl.Name = "Panelgpl"
        Me.Panelgpl.Size = New System.Drawing.Size(14, 15)
        Me.Panelgpl.TabIndex = 8
        '
        'Panelgasolio
        '
        Me.Panelgasolio.BackColor = System.Drawing.Color.White
        Me.Panelgasolio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.Panelgasolio.Location = New System.Drawing.Point(4, 72)
        Me.Panelgasolio.Name = "Panelgasolio"
        Me.Panelgasolio.Size = New System.Drawing.Size(14, 15)
        Me.Panelgasolio.TabIndex = 9
        '
        'Panelenel
        '
        Me.Panelenel.BackColor = System.Drawing.Color.White
        Me.Panelenel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Panelenel.Location = New System.Drawing.Point(4, 93)
        Me.Panelenel.Name = "Panelenel"
        Me.Panelenel.Size = New System.Drawing.Size(14, 15)
        Me.Panelenel.TabIndex = 10
        '
        'Panelbio
        '
        Me.Panelbio.BackColor = System.Drawing.Color.White
        Me.Panelbio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Panelbio.Location = New System.Drawing.Point(4, 30)
        Me.Panelbio.Name = "Panelbio"
        Me.Panelbio.Size = New System.Drawing.Size(14, 15)
        Me.Panelbio.TabIndex = 11
        '
        'Panelgas
        '
        Me.Panelgas.BackColor = System.Drawing.Color.White
        Me.Panelgas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.Panelgas.Location = New System.Drawing.Point(4, 9)
        Me.Panelgas.Name = "Panelgas"
        Me.Panelgas.Size = New System.Drawing.Size(14, 15)
        Me.Panelgas.TabIndex = 12
        '
        'lblGasolio
        '
        Me.lblGasolio.AutoSize = True
        Me.lblGasolio.Location = New System.Drawing.Point(21, 73)
        Me.lblGasolio.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblGasolio.Name = "lblGasolio"
        Me.lblGasolio.Size = New System.Drawing.Size(45, 13)
        Me.lblGasolio.TabIndex = 7
        Me.lblGasolio.Text = "gasolio"
        '
        'lblGPL
        '
        Me.lblGPL.AutoSize = True
        Me.lblGPL.Location = New System.Drawing.Point(21, 52)
        Me.lblGPL.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblGPL.Name = "lblGPL"
        Me.lblGPL.Size = New System.Drawing.Size(26, 13)
        Me.lblGPL.TabIndex = 5
        Me.lblGPL.Text = "GPL"
        '
        'lblBio
        '
        Me.lblBio.AutoSize = True
        Me.lblBio.Location = New System.Drawing.Point(21, 31)
        Me.lblBio.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblBio.Name = "lblBio"
        Me.lblBio.Size = New System.Drawing.Size(55, 13)
        Me.lblBio.TabIndex = 3
        Me.lblBio.Text = "biomassa"
        '
        'lblenel
        '
        Me.lblenel.AutoSize = True
        Me.lblenel.Location = New System.Drawing.Point(21, 94)
        Me.lblenel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblenel.Name = "lblenel"
        Me.lblenel.Size = New System.Drawing.Size(55, 13)
        Me.lblenel.TabIndex = 1
        Me.lblenel.Text = "elettricità"
        '
        'lblGas
        '
        Me.lblGas.AutoSize = True
        Me.lblGas.Location = New System.Drawing.Point(21, 10)
        Me.lblGas.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblGas.Name = "lblGas"
        Me.lblGas.Size = New System.Drawing.Size(46, 13)
        Me.lblGas.TabIndex = 1
        Me.lblGas.Text = "metano"
        '
        'PictureBox15
        '
        Me.PictureBox15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox15.Image = My.Resources.Resources.ico_quota_rinnovabile
        Me.PictureBox15.Location = New System.Drawing.Point(37, 42)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(36, 35)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 34
        Me.PictureBox15.TabStop = False
        Me.PictureBox15.Visible = False
        '
        'ChartQr
        '
        ChartArea2.Name = "ChartArea1"
        Me.ChartQr.ChartAreas.Add(ChartArea2)
        Me.ChartQr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartQr.Location = New System.Drawing.Point(0, 0)
        Me.ChartQr.Name = "ChartQr"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series2.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series2.Name = "Series1"
        Series2.Points.Add(DataPoint3)
        Series2.Points.Add(DataPoint4)
        Series2.YValuesPerPoint = 2
        Me.ChartQr.Series.Add(Series2)
        Me.ChartQr.Size = New System.Drawing.Size(108, 120)
        Me.ChartQr.TabIndex = 34
        Me.ChartQr.Text = "Chart2"
        Me.ChartQr.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(108, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(112, 120)
        Me.Panel3.TabIndex = 36
        Me.Panel3.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(29, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 37)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Quota rinnovabile"
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(6, 16)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(20, 20)
        Me.Panel6.TabIndex = 2
        '
        'CtrTabella_ImpattoAmbientale1
        '
        Me.CtrTabella_ImpattoAmbientale1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_ImpattoAmbientale1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_ImpattoAmbientale1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_ImpattoAmbientale1.Location = New System.Drawing.Point(0, 333)
        Me.CtrTabella_ImpattoAmbientale1.Name = "CtrTabella_ImpattoAmbientale1"
        Me.CtrTabella_ImpattoAmbientale1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.CtrTabella_ImpattoAmbientale1.Size = New System.Drawing.Size(448, 146)
        Me.CtrTabella_ImpattoAmbientale1.TabIndex = 40
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 188)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(448, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 6
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(448, 30)
        Me.CtrRisultati_Header1.TabIndex = 0
        Me.CtrRisultati_Header1.Titolo = "Impatto ambientale"
        '
        'lblTipoAlberi
        '
        Me.lblTipoAlberi.AutoSize = True
        Me.lblTipoAlberi.Location = New System.Drawing.Point(239, 142)
        Me.lblTipoAlberi.Name = "lblTipoAlberi"
        Me.lblTipoAlberi.Size = New System.Drawing.Size(43, 13)
        Me.lblTipoAlberi.TabIndex = 6
        Me.lblTipoAlberi.Text = "(Alberi)"
        '
        'ctrRisultati_ImpattoAmbientale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrTabella_ImpattoAmbientale1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelImpattoAmbientale)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_ImpattoAmbientale"
        Me.Size = New System.Drawing.Size(448, 729)
        Me.PanelImpattoAmbientale.ResumeLayout(False)
        Me.PanelImpattoAmbientale.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctGauge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartQr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents PanelImpattoAmbientale As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCarbonComp As System.Windows.Forms.Label
    Friend WithEvents lblCo2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents LineCO2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pctGauge As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents ChartComb As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ChartQr As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblenel As System.Windows.Forms.Label
    Friend WithEvents lblGas As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCo2Confronto As System.Windows.Forms.Label
    Friend WithEvents lblGasolio As System.Windows.Forms.Label
    Friend WithEvents lblGPL As System.Windows.Forms.Label
    Friend WithEvents lblBio As System.Windows.Forms.Label
    Friend WithEvents Panelgpl As System.Windows.Forms.Panel
    Friend WithEvents Panelgasolio As System.Windows.Forms.Panel
    Friend WithEvents Panelenel As System.Windows.Forms.Panel
    Friend WithEvents Panelbio As System.Windows.Forms.Panel
    Friend WithEvents Panelgas As System.Windows.Forms.Panel
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents CtrTabella_ImpattoAmbientale1 As SOSTENIBILITA.ctrTabella_ImpattoAmbientale
    Friend WithEvents lblTipoAlberi As System.Windows.Forms.Label

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Consumi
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
        Dim ChartArea10 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea11 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series11 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint3 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea12 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series12 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint5 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint6 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblum1 = New System.Windows.Forms.Label()
        Me.lblum2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMetano = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDeltaFoto = New System.Windows.Forms.Label()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblDeltaEnel = New System.Windows.Forms.Label()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblDeltaMetano = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblEnel = New System.Windows.Forms.Label()
        Me.lblFoto = New System.Windows.Forms.Label()
        Me.PanelDettagli = New System.Windows.Forms.Panel()
        Me.CtrTabella_Caldaia1 = New SOSTENIBILITA.ctrTabella_Caldaia()
        Me.CtrTabella_Consumi1 = New SOSTENIBILITA.ctrTabella_Consumi()
        Me.PanelPDC = New System.Windows.Forms.Panel()
        Me.lblWarnPdc = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDettagli.SuspendLayout()
        Me.PanelPDC.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblum1, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblum2, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblMetano, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel6, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblEnel, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblFoto, 2, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(466, 179)
        Me.TableLayoutPanel3.TabIndex = 26
        '
        'lblum1
        '
        Me.lblum1.AutoSize = True
        Me.lblum1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblum1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblum1.ForeColor = System.Drawing.Color.Gray
        Me.lblum1.Location = New System.Drawing.Point(0, 162)
        Me.lblum1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblum1.Name = "lblum1"
        Me.lblum1.Size = New System.Drawing.Size(155, 17)
        Me.lblum1.TabIndex = 39
        Me.lblum1.Text = "m³"
        Me.lblum1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblum2
        '
        Me.lblum2.AutoSize = True
        Me.lblum2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblum2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblum2.ForeColor = System.Drawing.Color.Gray
        Me.lblum2.Location = New System.Drawing.Point(155, 162)
        Me.lblum2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblum2.Name = "lblum2"
        Me.lblum2.Size = New System.Drawing.Size(155, 17)
        Me.lblum2.TabIndex = 38
        Me.lblum2.Text = "kWh"
        Me.lblum2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(310, 162)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 17)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "kWh"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMetano
        '
        Me.lblMetano.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMetano.AutoSize = True
        Me.lblMetano.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblMetano.Location = New System.Drawing.Point(39, 137)
        Me.lblMetano.Name = "lblMetano"
        Me.lblMetano.Size = New System.Drawing.Size(76, 25)
        Me.lblMetano.TabIndex = 1
        Me.lblMetano.Text = "Inverno"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblDeltaFoto)
        Me.Panel6.Controls.Add(Me.Chart3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(313, 59)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(150, 75)
        Me.Panel6.TabIndex = 36
        '
        'lblDeltaFoto
        '
        Me.lblDeltaFoto.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaFoto.AutoSize = True
        Me.lblDeltaFoto.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaFoto.Location = New System.Drawing.Point(50, 54)
        Me.lblDeltaFoto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaFoto.Name = "lblDeltaFoto"
        Me.lblDeltaFoto.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaFoto.TabIndex = 34
        Me.lblDeltaFoto.Text = "Inverno"
        '
        'Chart3
        '
        ChartArea10.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea10)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series10.ChartArea = "ChartArea1"
        Series10.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series10.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series10.Name = "Series1"
        Series10.Points.Add(DataPoint1)
        Series10.Points.Add(DataPoint2)
        Series10.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series10)
        Me.Chart3.Size = New System.Drawing.Size(150, 75)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 32
        Me.Chart3.Text = "Chart3"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblDeltaEnel)
        Me.Panel5.Controls.Add(Me.Chart2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(158, 59)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(149, 75)
        Me.Panel5.TabIndex = 35
        '
        'lblDeltaEnel
        '
        Me.lblDeltaEnel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaEnel.AutoSize = True
        Me.lblDeltaEnel.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaEnel.Location = New System.Drawing.Point(49, 54)
        Me.lblDeltaEnel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaEnel.Name = "lblDeltaEnel"
        Me.lblDeltaEnel.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaEnel.TabIndex = 33
        Me.lblDeltaEnel.Text = "Inverno"
        '
        'Chart2
        '
        ChartArea11.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea11)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series11.ChartArea = "ChartArea1"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series11.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series11.Name = "Series1"
        Series11.Points.Add(DataPoint3)
        Series11.Points.Add(DataPoint4)
        Series11.YValuesPerPoint = 2
        Me.Chart2.Series.Add(Series11)
        Me.Chart2.Size = New System.Drawing.Size(149, 75)
        Me.Chart2.SuppressExceptions = True
        Me.Chart2.TabIndex = 32
        Me.Chart2.Text = "Chart2"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblDeltaMetano)
        Me.Panel4.Controls.Add(Me.Chart1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 59)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(149, 75)
        Me.Panel4.TabIndex = 34
        '
        'lblDeltaMetano
        '
        Me.lblDeltaMetano.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaMetano.AutoSize = True
        Me.lblDeltaMetano.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaMetano.Location = New System.Drawing.Point(37, 54)
        Me.lblDeltaMetano.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaMetano.Name = "lblDeltaMetano"
        Me.lblDeltaMetano.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaMetano.TabIndex = 33
        Me.lblDeltaMetano.Text = "Inverno"
        '
        'Chart1
        '
        ChartArea12.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea12)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series12.ChartArea = "ChartArea1"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series12.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series12.Name = "Series1"
        Series12.Points.Add(DataPoint5)
        Series12.Points.Add(DataPoint6)
        Series12.YValuesPerPoint = 2
        Me.Chart1.Series.Add(Series12)
        Me.Chart1.Size = New System.Drawing.Size(149, 75)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 32
        Me.Chart1.Text = "Chart1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(313, 13)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(150, 40)
        Me.Panel3.TabIndex = 2
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.ico_fotovoltaico
        Me.PictureBox3.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(41, 33)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.Location = New System.Drawing.Point(38, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 25)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Fotovoltaico"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(158, 13)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(149, 40)
        Me.Panel2.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.Location = New System.Drawing.Point(39, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Elettricità"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.ico_elettricita
        Me.PictureBox2.Location = New System.Drawing.Point(10, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(26, 35)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(149, 40)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(42, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Metano"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ico_metano
        Me.PictureBox1.Location = New System.Drawing.Point(10, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(29, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblEnel
        '
        Me.lblEnel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblEnel.AutoSize = True
        Me.lblEnel.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblEnel.Location = New System.Drawing.Point(194, 137)
        Me.lblEnel.Name = "lblEnel"
        Me.lblEnel.Size = New System.Drawing.Size(76, 25)
        Me.lblEnel.TabIndex = 1
        Me.lblEnel.Text = "Inverno"
        '
        'lblFoto
        '
        Me.lblFoto.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFoto.AutoSize = True
        Me.lblFoto.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblFoto.Location = New System.Drawing.Point(350, 137)
        Me.lblFoto.Name = "lblFoto"
        Me.lblFoto.Size = New System.Drawing.Size(76, 25)
        Me.lblFoto.TabIndex = 1
        Me.lblFoto.Text = "Inverno"
        '
        'PanelDettagli
        '
        Me.PanelDettagli.Controls.Add(Me.CtrTabella_Caldaia1)
        Me.PanelDettagli.Controls.Add(Me.CtrTabella_Consumi1)
        Me.PanelDettagli.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDettagli.Location = New System.Drawing.Point(0, 315)
        Me.PanelDettagli.Name = "PanelDettagli"
        Me.PanelDettagli.Size = New System.Drawing.Size(466, 589)
        Me.PanelDettagli.TabIndex = 28
        Me.PanelDettagli.Visible = False
        '
        'CtrTabella_Caldaia1
        '
        Me.CtrTabella_Caldaia1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_Caldaia1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_Caldaia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_Caldaia1.Location = New System.Drawing.Point(0, 122)
        Me.CtrTabella_Caldaia1.Name = "CtrTabella_Caldaia1"
        Me.CtrTabella_Caldaia1.Size = New System.Drawing.Size(466, 327)
        Me.CtrTabella_Caldaia1.TabIndex = 47
        '
        'CtrTabella_Consumi1
        '
        Me.CtrTabella_Consumi1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_Consumi1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_Consumi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_Consumi1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTabella_Consumi1.Name = "CtrTabella_Consumi1"
        Me.CtrTabella_Consumi1.Size = New System.Drawing.Size(466, 122)
        Me.CtrTabella_Consumi1.TabIndex = 47
        '
        'PanelPDC
        '
        Me.PanelPDC.Controls.Add(Me.lblWarnPdc)
        Me.PanelPDC.Controls.Add(Me.Panel7)
        Me.PanelPDC.Controls.Add(Me.Line1)
        Me.PanelPDC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPDC.Location = New System.Drawing.Point(0, 209)
        Me.PanelPDC.Name = "PanelPDC"
        Me.PanelPDC.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelPDC.Size = New System.Drawing.Size(466, 81)
        Me.PanelPDC.TabIndex = 47
        '
        'lblWarnPdc
        '
        Me.lblWarnPdc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblWarnPdc.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWarnPdc.Location = New System.Drawing.Point(42, 14)
        Me.lblWarnPdc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWarnPdc.Name = "lblWarnPdc"
        Me.lblWarnPdc.Size = New System.Drawing.Size(424, 67)
        Me.lblWarnPdc.TabIndex = 34
        Me.lblWarnPdc.Text = "Il sistema di generazione  a pompa di calore è sottodimensionato. E' necessario un" &
    " generatore di integrazione. "
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.SymbolBox1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 14)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(42, 67)
        Me.Panel7.TabIndex = 36
        '
        'SymbolBox1
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolBox1.Location = New System.Drawing.Point(0, 0)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(42, 67)
        Me.SymbolBox1.Symbol = "57345"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.Gray
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.TabIndex = 0
        Me.SymbolBox1.Text = "SymbolBox1"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 10)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(466, 4)
        Me.Line1.TabIndex = 35
        Me.Line1.Text = "Line1"
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 290)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(466, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 46
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(466, 30)
        Me.CtrRisultati_Header1.TabIndex = 1
        Me.CtrRisultati_Header1.Titolo = "Consumi per combustibile"
        '
        'ctrRisultati_Consumi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDettagli)
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelPDC)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Consumi"
        Me.Size = New System.Drawing.Size(466, 782)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDettagli.ResumeLayout(False)
        Me.PanelPDC.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents lblMetano As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents lblDeltaFoto As Label
    Friend WithEvents Chart3 As DataVisualization.Charting.Chart
    Friend WithEvents Panel5 As Panel
    Friend WithEvents lblDeltaEnel As Label
    Friend WithEvents Chart2 As DataVisualization.Charting.Chart
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblDeltaMetano As Label
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents lblEnel As Label
    Friend WithEvents lblFoto As Label
    Friend WithEvents PanelDettagli As Panel
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents CtrTabella_Caldaia1 As SOSTENIBILITA.ctrTabella_Caldaia
    Friend WithEvents CtrTabella_Consumi1 As SOSTENIBILITA.ctrTabella_Consumi
    Friend WithEvents lblum1 As Label
    Friend WithEvents lblum2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PanelPDC As Panel
    Friend WithEvents lblWarnPdc As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class

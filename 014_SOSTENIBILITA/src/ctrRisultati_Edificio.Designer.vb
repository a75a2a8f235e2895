<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Edificio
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
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint13 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint14 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint15 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint16 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint17 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint18 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDeltaw = New System.Windows.Forms.Label()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblDeltaC = New System.Windows.Forms.Label()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblDeltaH = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblC = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.CtrTabella1 = New SOSTENIBILITA.ctrTabella()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(419, 30)
        Me.CtrRisultati_Header1.TabIndex = 24
        Me.CtrRisultati_Header1.Titolo = "Fabbisogni"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lblH, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel6, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblC, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.lblW, 2, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(419, 182)
        Me.TableLayoutPanel3.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(139, 162)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 12)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "kWh/m²"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(278, 162)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 12)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "litri"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(0, 162)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 12)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "kWh/m²"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH
        '
        Me.lblH.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblH.AutoSize = True
        Me.lblH.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblH.Location = New System.Drawing.Point(31, 137)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(76, 25)
        Me.lblH.TabIndex = 1
        Me.lblH.Text = "Inverno"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblDeltaw)
        Me.Panel6.Controls.Add(Me.Chart3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(281, 59)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(135, 75)
        Me.Panel6.TabIndex = 36
        '
        'lblDeltaw
        '
        Me.lblDeltaw.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaw.AutoSize = True
        Me.lblDeltaw.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaw.Location = New System.Drawing.Point(42, 54)
        Me.lblDeltaw.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaw.Name = "lblDeltaw"
        Me.lblDeltaw.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaw.TabIndex = 34
        Me.lblDeltaw.Text = "Inverno"
        '
        'Chart3
        '
        ChartArea4.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea4)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series7.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series7.Name = "Series1"
        Series7.Points.Add(DataPoint13)
        Series7.Points.Add(DataPoint14)
        Series7.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series7)
        Me.Chart3.Size = New System.Drawing.Size(135, 75)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 32
        Me.Chart3.Text = "Chart3"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblDeltaC)
        Me.Panel5.Controls.Add(Me.Chart2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(142, 59)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(133, 75)
        Me.Panel5.TabIndex = 35
        '
        'lblDeltaC
        '
        Me.lblDeltaC.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaC.AutoSize = True
        Me.lblDeltaC.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaC.Location = New System.Drawing.Point(41, 54)
        Me.lblDeltaC.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaC.Name = "lblDeltaC"
        Me.lblDeltaC.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaC.TabIndex = 33
        Me.lblDeltaC.Text = "Inverno"
        '
        'Chart2
        '
        ChartArea5.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea5)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series8.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series8.Name = "Series1"
        Series8.Points.Add(DataPoint15)
        Series8.Points.Add(DataPoint16)
        Series8.YValuesPerPoint = 2
        Me.Chart2.Series.Add(Series8)
        Me.Chart2.Size = New System.Drawing.Size(133, 75)
        Me.Chart2.SuppressExceptions = True
        Me.Chart2.TabIndex = 32
        Me.Chart2.Text = "Chart2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(281, 13)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(135, 40)
        Me.Panel3.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.Location = New System.Drawing.Point(64, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 25)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "ACS"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.ico_acs
        Me.PictureBox3.Location = New System.Drawing.Point(24, 1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(34, 34)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblDeltaH)
        Me.Panel4.Controls.Add(Me.Chart1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 59)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(133, 75)
        Me.Panel4.TabIndex = 34
        '
        'lblDeltaH
        '
        Me.lblDeltaH.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDeltaH.AutoSize = True
        Me.lblDeltaH.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDeltaH.Location = New System.Drawing.Point(29, 54)
        Me.lblDeltaH.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeltaH.Name = "lblDeltaH"
        Me.lblDeltaH.Size = New System.Drawing.Size(63, 21)
        Me.lblDeltaH.TabIndex = 33
        Me.lblDeltaH.Text = "Inverno"
        '
        'Chart1
        '
        ChartArea6.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea6)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series9.ChartArea = "ChartArea1"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series9.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series9.Name = "Series1"
        Series9.Points.Add(DataPoint17)
        Series9.Points.Add(DataPoint18)
        Series9.YValuesPerPoint = 2
        Me.Chart1.Series.Add(Series9)
        Me.Chart1.Size = New System.Drawing.Size(133, 75)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 32
        Me.Chart1.Text = "Chart1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(142, 13)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(133, 40)
        Me.Panel2.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.Location = New System.Drawing.Point(55, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Estate"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.ico_estate
        Me.PictureBox2.Location = New System.Drawing.Point(15, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(34, 34)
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
        Me.Panel1.Size = New System.Drawing.Size(133, 40)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(48, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Inverno"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ico_inverno
        Me.PictureBox1.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblC
        '
        Me.lblC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblC.AutoSize = True
        Me.lblC.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblC.Location = New System.Drawing.Point(170, 137)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(76, 25)
        Me.lblC.TabIndex = 1
        Me.lblC.Text = "Inverno"
        '
        'lblW
        '
        Me.lblW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblW.AutoSize = True
        Me.lblW.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblW.Location = New System.Drawing.Point(310, 137)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(76, 25)
        Me.lblW.TabIndex = 1
        Me.lblW.Text = "Inverno"
        '
        'CtrTabella1
        '
        Me.CtrTabella1.BackColor = System.Drawing.Color.White
        Me.CtrTabella1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella1.Location = New System.Drawing.Point(0, 237)
        Me.CtrTabella1.Name = "CtrTabella1"
        Me.CtrTabella1.Post = False
        Me.CtrTabella1.Size = New System.Drawing.Size(419, 650)
        Me.CtrTabella1.TabIndex = 26
        Me.CtrTabella1.Visible = False
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 212)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = False
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(419, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 27
        '
        'ctrRisultati_Edificio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrTabella1)
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Edificio"
        Me.Size = New System.Drawing.Size(419, 238)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents lblDeltaH As System.Windows.Forms.Label
    Friend WithEvents lblDeltaw As System.Windows.Forms.Label
    Friend WithEvents lblDeltaC As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrTabella1 As SOSTENIBILITA.ctrTabella
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Illuminazione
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
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.CtrRisultati_DettagliERaccomandazioni1 = New ctrRisultati_DettagliERaccomandazioni()
        Me.CtrRisultati_Header1 = New ctrRisultati_Header()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.PanelMain_Numeri = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblEnergia = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPotTot = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPotLampada = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNumLampade = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CtrRisultati_Titolo1 = New ctrRisultati_Titolo()
        Me.PanelMain.SuspendLayout()
        Me.PanelMain_Numeri.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = False
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 201)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(491, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 52
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(491, 30)
        Me.CtrRisultati_Header1.TabIndex = 51
        Me.CtrRisultati_Header1.Titolo = "Relamping"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.lblPerc)
        Me.PanelMain.Controls.Add(Me.PanelMain_Numeri)
        Me.PanelMain.Controls.Add(Me.Chart3)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 53)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(491, 148)
        Me.PanelMain.TabIndex = 53
        '
        'lblPerc
        '
        Me.lblPerc.AutoSize = True
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPerc.Location = New System.Drawing.Point(61, 66)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.Size = New System.Drawing.Size(58, 28)
        Me.lblPerc.TabIndex = 32
        Me.lblPerc.Text = "-40%"
        '
        'PanelMain_Numeri
        '
        Me.PanelMain_Numeri.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelMain_Numeri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain_Numeri.Location = New System.Drawing.Point(168, 0)
        Me.PanelMain_Numeri.Name = "PanelMain_Numeri"
        Me.PanelMain_Numeri.Size = New System.Drawing.Size(323, 148)
        Me.PanelMain_Numeri.TabIndex = 31
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel12, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnergia, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPotTot, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPotLampada, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumLampade, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 33)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(187, 83)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ForeColor = System.Drawing.Color.Silver
        Me.Panel1.Location = New System.Drawing.Point(3, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(14, 14)
        Me.Panel1.TabIndex = 4
        Me.Panel1.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.ForeColor = System.Drawing.Color.Silver
        Me.Panel3.Location = New System.Drawing.Point(3, 45)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(14, 15)
        Me.Panel3.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.ForeColor = System.Drawing.Color.Silver
        Me.Panel7.Location = New System.Drawing.Point(3, 24)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(14, 15)
        Me.Panel7.TabIndex = 3
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.White
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.ForeColor = System.Drawing.Color.Silver
        Me.Panel12.Location = New System.Drawing.Point(3, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(14, 15)
        Me.Panel12.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(21, 64)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 18)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Energia annuale"
        Me.Label11.Visible = False
        '
        'lblEnergia
        '
        Me.lblEnergia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEnergia.AutoSize = True
        Me.lblEnergia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblEnergia.Location = New System.Drawing.Point(138, 64)
        Me.lblEnergia.Margin = New System.Windows.Forms.Padding(1)
        Me.lblEnergia.Name = "lblEnergia"
        Me.lblEnergia.Size = New System.Drawing.Size(17, 18)
        Me.lblEnergia.TabIndex = 0
        Me.lblEnergia.Text = "0"
        Me.lblEnergia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEnergia.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(21, 43)
        Me.Label8.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Potenza totale"
        '
        'lblPotTot
        '
        Me.lblPotTot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPotTot.AutoSize = True
        Me.lblPotTot.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPotTot.Location = New System.Drawing.Point(138, 43)
        Me.lblPotTot.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPotTot.Name = "lblPotTot"
        Me.lblPotTot.Size = New System.Drawing.Size(17, 19)
        Me.lblPotTot.TabIndex = 0
        Me.lblPotTot.Text = "0"
        Me.lblPotTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(21, 22)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Potenza lampada"
        '
        'lblPotLampada
        '
        Me.lblPotLampada.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPotLampada.AutoSize = True
        Me.lblPotLampada.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPotLampada.Location = New System.Drawing.Point(138, 22)
        Me.lblPotLampada.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPotLampada.Name = "lblPotLampada"
        Me.lblPotLampada.Size = New System.Drawing.Size(17, 19)
        Me.lblPotLampada.TabIndex = 0
        Me.lblPotLampada.Text = "0"
        Me.lblPotLampada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(21, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Numero lampade"
        '
        'lblNumLampade
        '
        Me.lblNumLampade.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumLampade.AutoSize = True
        Me.lblNumLampade.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblNumLampade.Location = New System.Drawing.Point(138, 1)
        Me.lblNumLampade.Margin = New System.Windows.Forms.Padding(1)
        Me.lblNumLampade.Name = "lblNumLampade"
        Me.lblNumLampade.Size = New System.Drawing.Size(17, 19)
        Me.lblNumLampade.TabIndex = 0
        Me.lblNumLampade.Text = "0"
        Me.lblNumLampade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(164, 22)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "W"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(157, 43)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "kW"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(160, 64)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "m²"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'Chart3
        '
        ChartArea3.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea3)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series3.Name = "Series1"
        Series3.Points.Add(DataPoint1)
        Series3.Points.Add(DataPoint2)
        Series3.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series3)
        Me.Chart3.Size = New System.Drawing.Size(168, 148)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 30
        Me.Chart3.Text = "Chart3"
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 30)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(491, 23)
        Me.CtrRisultati_Titolo1.TabIndex = 54
        Me.CtrRisultati_Titolo1.Titolo = "Relamping assente"
        '
        'ctrRisultati_Illuminazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.CtrRisultati_Titolo1)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Illuminazione"
        Me.Size = New System.Drawing.Size(491, 311)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelMain_Numeri.ResumeLayout(False)
        Me.PanelMain_Numeri.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents CtrRisultati_Header1 As ctrRisultati_Header
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents lblPerc As System.Windows.Forms.Label
    Friend WithEvents PanelMain_Numeri As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblEnergia As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPotTot As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPotLampada As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumLampade As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents CtrRisultati_Titolo1 As ctrRisultati_Titolo

End Class

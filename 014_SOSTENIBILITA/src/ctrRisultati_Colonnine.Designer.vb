<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Colonnine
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelMain_Numeri = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTmedio = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblRicariche = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblEnergia = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtrTabella_Colonnina1 = New SOSTENIBILITA.ctrTabella_Colonnina()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.CtrRisultati_Titolo1 = New SOSTENIBILITA.ctrRisultati_Titolo()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.PanelMain.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain_Numeri.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PictureBox1)
        Me.PanelMain.Controls.Add(Me.Chart1)
        Me.PanelMain.Controls.Add(Me.PanelMain_Numeri)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 57)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(438, 148)
        Me.PanelMain.TabIndex = 46
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.ico_elettricita
        Me.PictureBox1.Location = New System.Drawing.Point(71, 59)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.YValuesPerPoint = 2
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(168, 148)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 30
        Me.Chart1.Text = "Chart1"
        '
        'PanelMain_Numeri
        '
        Me.PanelMain_Numeri.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelMain_Numeri.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelMain_Numeri.Location = New System.Drawing.Point(168, 0)
        Me.PanelMain_Numeri.Name = "PanelMain_Numeri"
        Me.PanelMain_Numeri.Size = New System.Drawing.Size(270, 148)
        Me.PanelMain_Numeri.TabIndex = 31
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTmedio, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRicariche, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEnergia, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 43)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(198, 63)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(1, 1)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(138, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Tempo medio ricarica"
        '
        'lblTmedio
        '
        Me.lblTmedio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTmedio.AutoSize = True
        Me.lblTmedio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTmedio.Location = New System.Drawing.Point(141, 1)
        Me.lblTmedio.Margin = New System.Windows.Forms.Padding(1)
        Me.lblTmedio.Name = "lblTmedio"
        Me.lblTmedio.Size = New System.Drawing.Size(17, 19)
        Me.lblTmedio.TabIndex = 0
        Me.lblTmedio.Text = "0"
        Me.lblTmedio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(1, 22)
        Me.Label8.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(137, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Ricariche a settimana"
        '
        'lblRicariche
        '
        Me.lblRicariche.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRicariche.AutoSize = True
        Me.lblRicariche.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblRicariche.Location = New System.Drawing.Point(141, 22)
        Me.lblRicariche.Margin = New System.Windows.Forms.Padding(1)
        Me.lblRicariche.Name = "lblRicariche"
        Me.lblRicariche.Size = New System.Drawing.Size(17, 19)
        Me.lblRicariche.TabIndex = 0
        Me.lblRicariche.Text = "0"
        Me.lblRicariche.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(1, 43)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 19)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Energia annuale"
        '
        'lblEnergia
        '
        Me.lblEnergia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEnergia.AutoSize = True
        Me.lblEnergia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblEnergia.Location = New System.Drawing.Point(141, 43)
        Me.lblEnergia.Margin = New System.Windows.Forms.Padding(1)
        Me.lblEnergia.Name = "lblEnergia"
        Me.lblEnergia.Size = New System.Drawing.Size(17, 19)
        Me.lblEnergia.TabIndex = 0
        Me.lblEnergia.Text = "0"
        Me.lblEnergia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(160, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "h"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(160, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "kWh"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtrTabella_Colonnina1
        '
        Me.CtrTabella_Colonnina1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_Colonnina1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_Colonnina1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_Colonnina1.Location = New System.Drawing.Point(0, 230)
        Me.CtrTabella_Colonnina1.Name = "CtrTabella_Colonnina1"
        Me.CtrTabella_Colonnina1.Size = New System.Drawing.Size(438, 340)
        Me.CtrTabella_Colonnina1.TabIndex = 45
        Me.CtrTabella_Colonnina1.Visible = False
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(438, 30)
        Me.CtrRisultati_Header1.TabIndex = 0
        Me.CtrRisultati_Header1.Titolo = "Colonnine"
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 30)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(438, 27)
        Me.CtrRisultati_Titolo1.TabIndex = 44
        Me.CtrRisultati_Titolo1.Titolo = "Nessuna colonnina presente"
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 205)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(438, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 1
        '
        'ctrRisultati_Colonnine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrTabella_Colonnina1)
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.CtrRisultati_Titolo1)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Colonnine"
        Me.Size = New System.Drawing.Size(438, 232)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain_Numeri.ResumeLayout(False)
        Me.PanelMain_Numeri.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents CtrTabella_Colonnina1 As SOSTENIBILITA.ctrTabella_Colonnina
    Friend WithEvents PanelMain As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents PanelMain_Numeri As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents lblTmedio As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblRicariche As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblEnergia As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CtrRisultati_Titolo1 As ctrRisultati_Titolo
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As ctrRisultati_DettagliERaccomandazioni
End Class

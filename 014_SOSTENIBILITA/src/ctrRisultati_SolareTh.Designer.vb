<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_SolareTh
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
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.PanelMain_Numeri = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEtot = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblaccumulata = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblScamb = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblCopertura = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblPortata = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDistanzaFile = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelDettagli = New System.Windows.Forms.Panel()
        Me.CtrTabella_SolareTermico1 = New SOSTENIBILITA.ctrTabella_SolareTermico()
        Me.CtrRisultati_DettagliERaccomandazioni1 = New SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni()
        Me.CtrRisultati_Titolo1 = New SOSTENIBILITA.ctrRisultati_Titolo()
        Me.CtrRisultati_Header1 = New SOSTENIBILITA.ctrRisultati_Header()
        Me.PanelMain.SuspendLayout()
        Me.PanelMain_Numeri.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDettagli.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.lblPerc)
        Me.PanelMain.Controls.Add(Me.PanelMain_Numeri)
        Me.PanelMain.Controls.Add(Me.Chart3)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 53)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(495, 180)
        Me.PanelMain.TabIndex = 49
        '
        'lblPerc
        '
        Me.lblPerc.AutoSize = True
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPerc.Location = New System.Drawing.Point(56, 75)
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
        Me.PanelMain_Numeri.Size = New System.Drawing.Size(327, 180)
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
        Me.TableLayoutPanel1.Controls.Add(Me.Line2, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEtot, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblArea, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblaccumulata, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblScamb, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCopertura, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPortata, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDistanzaFile, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Line1, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 167)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Line2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Line2, 3)
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(3, 139)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(189, 4)
        Me.Line2.TabIndex = 3
        Me.Line2.Text = "Line2"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(1, 22)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Produzione"
        '
        'lblEtot
        '
        Me.lblEtot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEtot.AutoSize = True
        Me.lblEtot.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblEtot.Location = New System.Drawing.Point(138, 22)
        Me.lblEtot.Margin = New System.Windows.Forms.Padding(1)
        Me.lblEtot.Name = "lblEtot"
        Me.lblEtot.Size = New System.Drawing.Size(17, 19)
        Me.lblEtot.TabIndex = 0
        Me.lblEtot.Text = "0"
        Me.lblEtot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(1, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Area"
        '
        'lblArea
        '
        Me.lblArea.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblArea.AutoSize = True
        Me.lblArea.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblArea.Location = New System.Drawing.Point(138, 1)
        Me.lblArea.Margin = New System.Windows.Forms.Padding(1)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(17, 19)
        Me.lblArea.TabIndex = 0
        Me.lblArea.Text = "0"
        Me.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(157, 1)
        Me.Label9.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 19)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "m²"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(157, 22)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "kWh"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(1, 53)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Accumulo"
        '
        'lblaccumulata
        '
        Me.lblaccumulata.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblaccumulata.AutoSize = True
        Me.lblaccumulata.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblaccumulata.Location = New System.Drawing.Point(138, 53)
        Me.lblaccumulata.Margin = New System.Windows.Forms.Padding(1)
        Me.lblaccumulata.Name = "lblaccumulata"
        Me.lblaccumulata.Size = New System.Drawing.Size(17, 19)
        Me.lblaccumulata.TabIndex = 0
        Me.lblaccumulata.Text = "0"
        Me.lblaccumulata.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(157, 53)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "litri"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(1, 74)
        Me.Label10.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Potenza scambiatore"
        '
        'lblScamb
        '
        Me.lblScamb.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblScamb.AutoSize = True
        Me.lblScamb.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblScamb.Location = New System.Drawing.Point(138, 74)
        Me.lblScamb.Margin = New System.Windows.Forms.Padding(1)
        Me.lblScamb.Name = "lblScamb"
        Me.lblScamb.Size = New System.Drawing.Size(17, 19)
        Me.lblScamb.TabIndex = 0
        Me.lblScamb.Text = "0"
        Me.lblScamb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label12.Location = New System.Drawing.Point(157, 74)
        Me.Label12.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 19)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "kW"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(1, 147)
        Me.Label14.Margin = New System.Windows.Forms.Padding(1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Copertura"
        '
        'lblCopertura
        '
        Me.lblCopertura.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCopertura.AutoSize = True
        Me.lblCopertura.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblCopertura.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblCopertura.Location = New System.Drawing.Point(138, 147)
        Me.lblCopertura.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCopertura.Name = "lblCopertura"
        Me.lblCopertura.Size = New System.Drawing.Size(17, 19)
        Me.lblCopertura.TabIndex = 0
        Me.lblCopertura.Text = "0"
        Me.lblCopertura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(157, 147)
        Me.Label17.Margin = New System.Windows.Forms.Padding(1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 19)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "%"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(1, 95)
        Me.Label13.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 19)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Portata tubazioni"
        '
        'lblPortata
        '
        Me.lblPortata.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPortata.AutoSize = True
        Me.lblPortata.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblPortata.Location = New System.Drawing.Point(138, 95)
        Me.lblPortata.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPortata.Name = "lblPortata"
        Me.lblPortata.Size = New System.Drawing.Size(17, 19)
        Me.lblPortata.TabIndex = 0
        Me.lblPortata.Text = "0"
        Me.lblPortata.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label16.Location = New System.Drawing.Point(157, 95)
        Me.Label16.Margin = New System.Windows.Forms.Padding(1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(25, 19)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "l/h"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(1, 116)
        Me.Label8.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Distanza file"
        '
        'lblDistanzaFile
        '
        Me.lblDistanzaFile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDistanzaFile.AutoSize = True
        Me.lblDistanzaFile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblDistanzaFile.Location = New System.Drawing.Point(138, 116)
        Me.lblDistanzaFile.Margin = New System.Windows.Forms.Padding(1)
        Me.lblDistanzaFile.Name = "lblDistanzaFile"
        Me.lblDistanzaFile.Size = New System.Drawing.Size(17, 19)
        Me.lblDistanzaFile.TabIndex = 0
        Me.lblDistanzaFile.Text = "0"
        Me.lblDistanzaFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(157, 116)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "m"
        '
        'Line1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Line1, 3)
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(3, 45)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(189, 4)
        Me.Line1.TabIndex = 2
        Me.Line1.Text = "Line1"
        '
        'Chart3
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea1)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series1)
        Me.Chart3.Size = New System.Drawing.Size(168, 180)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 30
        Me.Chart3.Text = "Chart3"
        '
        'PanelDettagli
        '
        Me.PanelDettagli.Controls.Add(Me.CtrTabella_SolareTermico1)
        Me.PanelDettagli.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDettagli.Location = New System.Drawing.Point(0, 258)
        Me.PanelDettagli.Name = "PanelDettagli"
        Me.PanelDettagli.Size = New System.Drawing.Size(495, 693)
        Me.PanelDettagli.TabIndex = 50
        Me.PanelDettagli.Visible = False
        '
        'CtrTabella_SolareTermico1
        '
        Me.CtrTabella_SolareTermico1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_SolareTermico1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_SolareTermico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_SolareTermico1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTabella_SolareTermico1.Name = "CtrTabella_SolareTermico1"
        Me.CtrTabella_SolareTermico1.Size = New System.Drawing.Size(495, 597)
        Me.CtrTabella_SolareTermico1.TabIndex = 0
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 233)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(495, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 51
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 30)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(495, 23)
        Me.CtrRisultati_Titolo1.TabIndex = 1
        Me.CtrRisultati_Titolo1.Titolo = "Nessun pannello solare termico presente"
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(495, 30)
        Me.CtrRisultati_Header1.TabIndex = 1
        Me.CtrRisultati_Header1.Titolo = "Solare termico"
        '
        'ctrRisultati_SolareTh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDettagli)
        Me.Controls.Add(Me.CtrRisultati_DettagliERaccomandazioni1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.CtrRisultati_Titolo1)
        Me.Controls.Add(Me.CtrRisultati_Header1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_SolareTh"
        Me.Size = New System.Drawing.Size(495, 399)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelMain_Numeri.ResumeLayout(False)
        Me.PanelMain_Numeri.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDettagli.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrRisultati_Header1 As SOSTENIBILITA.ctrRisultati_Header
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents lblPerc As System.Windows.Forms.Label
    Friend WithEvents PanelMain_Numeri As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDistanzaFile As System.Windows.Forms.Label
    Friend WithEvents lblaccumulata As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEtot As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PanelDettagli As System.Windows.Forms.Panel
    Friend WithEvents CtrTabella_SolareTermico1 As SOSTENIBILITA.ctrTabella_SolareTermico
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As SOSTENIBILITA.ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents CtrRisultati_Titolo1 As SOSTENIBILITA.ctrRisultati_Titolo
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblScamb As System.Windows.Forms.Label
    Friend WithEvents lblPortata As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblCopertura As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class

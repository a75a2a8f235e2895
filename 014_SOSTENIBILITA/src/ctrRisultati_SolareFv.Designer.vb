Imports DevComponents.DotNetBar.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_SolareFv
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
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.PanelMain_Numeri = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.lblaccumulata = New System.Windows.Forms.Label()
        Me.lblCons = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEtot = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblPot = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblaccumulabile = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCopertura = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblCarico = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelDettagli = New System.Windows.Forms.Panel()
        Me.CtrTabella_Fotovoltaico1 = New SOSTENIBILITA.ctrTabella_Fotovoltaico()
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
        Me.PanelMain.Location = New System.Drawing.Point(0, 56)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(506, 193)
        Me.PanelMain.TabIndex = 48
        '
        'lblPerc
        '
        Me.lblPerc.AutoSize = True
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPerc.Location = New System.Drawing.Point(55, 83)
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
        Me.PanelMain_Numeri.Size = New System.Drawing.Size(338, 193)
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
        Me.TableLayoutPanel1.Controls.Add(Me.Line2, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Line1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblaccumulata, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCons, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEtot, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblArea, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPot, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblaccumulabile, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCopertura, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCarico, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 2, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 187)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Line2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Line2, 3)
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(3, 159)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(189, 4)
        Me.Line2.TabIndex = 4
        Me.Line2.Text = "Line2"
        '
        'Line1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Line1, 3)
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(3, 45)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(189, 4)
        Me.Line1.TabIndex = 3
        Me.Line1.Text = "Line1"
        '
        'lblaccumulata
        '
        Me.lblaccumulata.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblaccumulata.AutoSize = True
        Me.lblaccumulata.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblaccumulata.Location = New System.Drawing.Point(130, 115)
        Me.lblaccumulata.Margin = New System.Windows.Forms.Padding(1)
        Me.lblaccumulata.Name = "lblaccumulata"
        Me.lblaccumulata.Size = New System.Drawing.Size(17, 19)
        Me.lblaccumulata.TabIndex = 0
        Me.lblaccumulata.Text = "0"
        Me.lblaccumulata.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCons
        '
        Me.lblCons.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCons.AutoSize = True
        Me.lblCons.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCons.Location = New System.Drawing.Point(130, 94)
        Me.lblCons.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCons.Name = "lblCons"
        Me.lblCons.Size = New System.Drawing.Size(17, 19)
        Me.lblCons.TabIndex = 0
        Me.lblCons.Text = "0"
        Me.lblCons.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1, 53)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Produzione"
        '
        'lblEtot
        '
        Me.lblEtot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEtot.AutoSize = True
        Me.lblEtot.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblEtot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblEtot.Location = New System.Drawing.Point(130, 53)
        Me.lblEtot.Margin = New System.Windows.Forms.Padding(1)
        Me.lblEtot.Name = "lblEtot"
        Me.lblEtot.Size = New System.Drawing.Size(17, 19)
        Me.lblEtot.TabIndex = 0
        Me.lblEtot.Text = "0"
        Me.lblEtot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(1, 94)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 19)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Autoconsumo"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(1, 115)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Accumulo"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(1, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Area impianto"
        '
        'lblArea
        '
        Me.lblArea.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblArea.AutoSize = True
        Me.lblArea.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblArea.Location = New System.Drawing.Point(130, 22)
        Me.lblArea.Margin = New System.Windows.Forms.Padding(1)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(17, 19)
        Me.lblArea.TabIndex = 0
        Me.lblArea.Text = "0"
        Me.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(149, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "kWh"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(149, 94)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "kWh"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(149, 115)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "kWh"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(149, 22)
        Me.Label9.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "m²"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(1, 1)
        Me.Label10.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Potenza installata"
        '
        'lblPot
        '
        Me.lblPot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPot.AutoSize = True
        Me.lblPot.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblPot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblPot.Location = New System.Drawing.Point(130, 1)
        Me.lblPot.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPot.Name = "lblPot"
        Me.lblPot.Size = New System.Drawing.Size(17, 19)
        Me.lblPot.TabIndex = 0
        Me.lblPot.Text = "0"
        Me.lblPot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(149, 1)
        Me.Label13.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 19)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "kW"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(1, 136)
        Me.Label8.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Eccedenza"
        '
        'lblaccumulabile
        '
        Me.lblaccumulabile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblaccumulabile.AutoSize = True
        Me.lblaccumulabile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblaccumulabile.Location = New System.Drawing.Point(130, 136)
        Me.lblaccumulabile.Margin = New System.Windows.Forms.Padding(1)
        Me.lblaccumulabile.Name = "lblaccumulabile"
        Me.lblaccumulabile.Size = New System.Drawing.Size(17, 19)
        Me.lblaccumulabile.TabIndex = 0
        Me.lblaccumulabile.Text = "0"
        Me.lblaccumulabile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(149, 136)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "kWh"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(1, 167)
        Me.Label12.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 19)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Copertura"
        '
        'lblCopertura
        '
        Me.lblCopertura.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCopertura.AutoSize = True
        Me.lblCopertura.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblCopertura.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblCopertura.Location = New System.Drawing.Point(130, 167)
        Me.lblCopertura.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCopertura.Name = "lblCopertura"
        Me.lblCopertura.Size = New System.Drawing.Size(17, 19)
        Me.lblCopertura.TabIndex = 0
        Me.lblCopertura.Text = "0"
        Me.lblCopertura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(149, 167)
        Me.Label15.Margin = New System.Windows.Forms.Padding(1)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 19)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(1, 74)
        Me.Label14.Margin = New System.Windows.Forms.Padding(1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 18)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Carico"
        '
        'lblCarico
        '
        Me.lblCarico.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCarico.AutoSize = True
        Me.lblCarico.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblCarico.Location = New System.Drawing.Point(130, 74)
        Me.lblCarico.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCarico.Name = "lblCarico"
        Me.lblCarico.Size = New System.Drawing.Size(17, 18)
        Me.lblCarico.TabIndex = 0
        Me.lblCarico.Text = "0"
        Me.lblCarico.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label17.Location = New System.Drawing.Point(149, 74)
        Me.Label17.Margin = New System.Windows.Forms.Padding(1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 18)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "kWh"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Series3.CustomProperties = "DoughnutRadius=25"
        Series3.Name = "Series1"
        Series3.Points.Add(DataPoint1)
        Series3.Points.Add(DataPoint2)
        Series3.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series3)
        Me.Chart3.Size = New System.Drawing.Size(168, 193)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 30
        Me.Chart3.Text = "Chart3"
        '
        'PanelDettagli
        '
        Me.PanelDettagli.Controls.Add(Me.CtrTabella_Fotovoltaico1)
        Me.PanelDettagli.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDettagli.Location = New System.Drawing.Point(0, 274)
        Me.PanelDettagli.Name = "PanelDettagli"
        Me.PanelDettagli.Size = New System.Drawing.Size(506, 645)
        Me.PanelDettagli.TabIndex = 49
        Me.PanelDettagli.Visible = False
        '
        'CtrTabella_Fotovoltaico1
        '
        Me.CtrTabella_Fotovoltaico1.BackColor = System.Drawing.Color.White
        Me.CtrTabella_Fotovoltaico1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrTabella_Fotovoltaico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrTabella_Fotovoltaico1.Location = New System.Drawing.Point(0, 0)
        Me.CtrTabella_Fotovoltaico1.Name = "CtrTabella_Fotovoltaico1"
        Me.CtrTabella_Fotovoltaico1.Size = New System.Drawing.Size(506, 576)
        Me.CtrTabella_Fotovoltaico1.TabIndex = 0
        '
        'CtrRisultati_DettagliERaccomandazioni1
        '
        Me.CtrRisultati_DettagliERaccomandazioni1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_DettagliERaccomandazioni1.Dettaglio = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_DettagliERaccomandazioni1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_DettagliERaccomandazioni1.Location = New System.Drawing.Point(0, 249)
        Me.CtrRisultati_DettagliERaccomandazioni1.Name = "CtrRisultati_DettagliERaccomandazioni1"
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = True
        Me.CtrRisultati_DettagliERaccomandazioni1.Size = New System.Drawing.Size(506, 25)
        Me.CtrRisultati_DettagliERaccomandazioni1.TabIndex = 5
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 30)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(506, 26)
        Me.CtrRisultati_Titolo1.TabIndex = 1
        Me.CtrRisultati_Titolo1.Titolo = "Nessun pannello solare fotovoltaico presente"
        '
        'CtrRisultati_Header1
        '
        Me.CtrRisultati_Header1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Header1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Header1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Header1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_Header1.Name = "CtrRisultati_Header1"
        Me.CtrRisultati_Header1.Size = New System.Drawing.Size(506, 30)
        Me.CtrRisultati_Header1.TabIndex = 0
        Me.CtrRisultati_Header1.Titolo = "Fotovoltaico"
        '
        'ctrRisultati_SolareFv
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
        Me.Name = "ctrRisultati_SolareFv"
        Me.Size = New System.Drawing.Size(506, 276)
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

    Friend WithEvents CtrRisultati_Header1 As ctrRisultati_Header
    Friend WithEvents PanelMain As Panel
    Friend WithEvents lblPerc As Label
    Friend WithEvents Chart3 As DataVisualization.Charting.Chart
    Friend WithEvents PanelMain_Numeri As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label11 As Label
    Friend WithEvents lblaccumulabile As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblaccumulata As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblCons As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblEtot As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblArea As Label
    Friend WithEvents PanelDettagli As Panel
    Friend WithEvents CtrTabella_Fotovoltaico1 As ctrTabella_Fotovoltaico
    Friend WithEvents CtrRisultati_DettagliERaccomandazioni1 As ctrRisultati_DettagliERaccomandazioni
    Friend WithEvents CtrRisultati_Titolo1 As ctrRisultati_Titolo
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblPot As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblCopertura As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblCarico As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Line2 As Line
    Friend WithEvents Line1 As Line
End Class

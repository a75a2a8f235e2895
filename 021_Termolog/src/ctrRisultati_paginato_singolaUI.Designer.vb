<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrRisultati_paginato_singolaUI
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint3 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint5 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(1.0R, "360,0")
        Dim DataPoint6 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(2.0R, "360,0")
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblYIE = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.pctEstTriste = New System.Windows.Forms.PictureBox()
        Me.pctEstNeutro = New System.Windows.Forms.PictureBox()
        Me.pctEstFelice = New System.Windows.Forms.PictureBox()
        Me.panelSpaziatore = New System.Windows.Forms.Panel()
        Me.lblNomeUI = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblSUtile = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblCO2 = New System.Windows.Forms.Label()
        Me.LineCO2 = New DevComponents.DotNetBar.Controls.Line()
        Me.pctGauge = New System.Windows.Forms.PictureBox()
        Me.pctTarga = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblEPHnd = New System.Windows.Forms.Label()
        Me.lblAS = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.pctInvTriste = New System.Windows.Forms.PictureBox()
        Me.pctInvNeutro = New System.Windows.Forms.PictureBox()
        Me.pctInvFelice = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblgr1 = New System.Windows.Forms.Label()
        Me.lblgr2 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblQrgl = New System.Windows.Forms.Label()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.lblQrw = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblgr3 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlPDC = New System.Windows.Forms.Panel()
        Me.pnlTlrf = New System.Windows.Forms.Panel()
        Me.pnlTlr = New System.Windows.Forms.Panel()
        Me.pnlEol = New System.Windows.Forms.Panel()
        Me.pnlSolter = New System.Windows.Forms.Panel()
        Me.pnlSolfv = New System.Windows.Forms.Panel()
        Me.pnlBioliq = New System.Windows.Forms.Panel()
        Me.pnlBiosol = New System.Windows.Forms.Panel()
        Me.pnlGasolio = New System.Windows.Forms.Panel()
        Me.pnlCarb = New System.Windows.Forms.Panel()
        Me.pnlGPL = New System.Windows.Forms.Panel()
        Me.pnlGas = New System.Windows.Forms.Panel()
        Me.pnlEE = New System.Windows.Forms.Panel()
        Me.lblEE = New System.Windows.Forms.Label()
        Me.lblGas = New System.Windows.Forms.Label()
        Me.lblGPL = New System.Windows.Forms.Label()
        Me.lblCarb = New System.Windows.Forms.Label()
        Me.lblGasolio = New System.Windows.Forms.Label()
        Me.lblBiosol = New System.Windows.Forms.Label()
        Me.lblBioliq = New System.Windows.Forms.Label()
        Me.lblSolfv = New System.Windows.Forms.Label()
        Me.lblSolter = New System.Windows.Forms.Label()
        Me.lblEol = New System.Windows.Forms.Label()
        Me.lbllTlr = New System.Windows.Forms.Label()
        Me.lblTlrf = New System.Windows.Forms.Label()
        Me.lblPDC = New System.Windows.Forms.Label()
        Me.lblConsEE = New System.Windows.Forms.Label()
        Me.lblConsGas = New System.Windows.Forms.Label()
        Me.lblConsGPL = New System.Windows.Forms.Label()
        Me.lblConsCarb = New System.Windows.Forms.Label()
        Me.lblConsGasolio = New System.Windows.Forms.Label()
        Me.lblConsBiosol = New System.Windows.Forms.Label()
        Me.lblConsBioliq = New System.Windows.Forms.Label()
        Me.lblConsSolfv = New System.Windows.Forms.Label()
        Me.lblConsSolter = New System.Windows.Forms.Label()
        Me.lblConsEol = New System.Windows.Forms.Label()
        Me.lblConsTlr = New System.Windows.Forms.Label()
        Me.lblConsTlrf = New System.Windows.Forms.Label()
        Me.lblConsPDC = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.pctEstTriste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctEstNeutro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctEstFelice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.pctGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctTarga, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.pctInvTriste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctInvNeutro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctInvFelice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel14.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.panelSpaziatore, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNomeUI, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel8, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.pctTarga, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEPHnd, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAS, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel9, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel10, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel11, 3, 14)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 16
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(850, 642)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(23, 263)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(237, 24)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Asolest/Suputile"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel6, 2)
        Me.Panel6.Controls.Add(Me.lblYIE)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(263, 239)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(193, 24)
        Me.Panel6.TabIndex = 5
        '
        'lblYIE
        '
        Me.lblYIE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblYIE.Location = New System.Drawing.Point(0, 0)
        Me.lblYIE.Name = "lblYIE"
        Me.lblYIE.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblYIE.Size = New System.Drawing.Size(193, 24)
        Me.lblYIE.TabIndex = 2
        Me.lblYIE.Text = "0,000"
        Me.lblYIE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel4, 2)
        Me.Panel4.Controls.Add(Me.pctEstTriste)
        Me.Panel4.Controls.Add(Me.pctEstNeutro)
        Me.Panel4.Controls.Add(Me.pctEstFelice)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(263, 176)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(193, 39)
        Me.Panel4.TabIndex = 5
        '
        'pctEstTriste
        '
        Me.pctEstTriste.Image = My.Resources.Resources.faccinaTriste_off
        Me.pctEstTriste.Location = New System.Drawing.Point(81, 5)
        Me.pctEstTriste.Name = "pctEstTriste"
        Me.pctEstTriste.Size = New System.Drawing.Size(29, 29)
        Me.pctEstTriste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctEstTriste.TabIndex = 5
        Me.pctEstTriste.TabStop = False
        '
        'pctEstNeutro
        '
        Me.pctEstNeutro.Image = My.Resources.Resources.faccinaNeutra_off
        Me.pctEstNeutro.Location = New System.Drawing.Point(44, 5)
        Me.pctEstNeutro.Name = "pctEstNeutro"
        Me.pctEstNeutro.Size = New System.Drawing.Size(29, 29)
        Me.pctEstNeutro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctEstNeutro.TabIndex = 4
        Me.pctEstNeutro.TabStop = False
        '
        'pctEstFelice
        '
        Me.pctEstFelice.Image = My.Resources.Resources.faccinaFelice_off
        Me.pctEstFelice.Location = New System.Drawing.Point(7, 5)
        Me.pctEstFelice.Name = "pctEstFelice"
        Me.pctEstFelice.Size = New System.Drawing.Size(29, 29)
        Me.pctEstFelice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctEstFelice.TabIndex = 3
        Me.pctEstFelice.TabStop = False
        '
        'panelSpaziatore
        '
        Me.panelSpaziatore.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelSpaziatore, 4)
        Me.panelSpaziatore.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSpaziatore.Location = New System.Drawing.Point(20, 50)
        Me.panelSpaziatore.Margin = New System.Windows.Forms.Padding(0)
        Me.panelSpaziatore.Name = "panelSpaziatore"
        Me.panelSpaziatore.Size = New System.Drawing.Size(808, 3)
        Me.panelSpaziatore.TabIndex = 1
        '
        'lblNomeUI
        '
        Me.lblNomeUI.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblNomeUI, 4)
        Me.lblNomeUI.Font = New System.Drawing.Font("Segoe UI", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNomeUI.Location = New System.Drawing.Point(23, 20)
        Me.lblNomeUI.Name = "lblNomeUI"
        Me.lblNomeUI.Size = New System.Drawing.Size(254, 30)
        Me.lblNomeUI.TabIndex = 0
        Me.lblNomeUI.Text = "Nome unità immobiliare"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(23, 73)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Prestazione energetica"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(20, 113)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(243, 24)
        Me.Panel1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(243, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Superficie utile"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 2)
        Me.Panel2.Controls.Add(Me.lblSUtile)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(263, 113)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 24)
        Me.Panel2.TabIndex = 4
        '
        'lblSUtile
        '
        Me.lblSUtile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSUtile.Location = New System.Drawing.Point(0, 0)
        Me.lblSUtile.Name = "lblSUtile"
        Me.lblSUtile.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblSUtile.Size = New System.Drawing.Size(193, 24)
        Me.lblSUtile.TabIndex = 1
        Me.lblSUtile.Text = "000,000 m²"
        Me.lblSUtile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(20, 176)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(243, 39)
        Me.Panel3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(243, 39)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Prestazione estiva del fabbricato"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(20, 239)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(243, 24)
        Me.Panel5.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label7.Size = New System.Drawing.Size(243, 24)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "YIE"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(20, 287)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(243, 24)
        Me.Panel7.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(243, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Emissioni C0₂"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel8, 2)
        Me.Panel8.Controls.Add(Me.lblCO2)
        Me.Panel8.Controls.Add(Me.LineCO2)
        Me.Panel8.Controls.Add(Me.pctGauge)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(263, 287)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(193, 24)
        Me.Panel8.TabIndex = 5
        '
        'lblCO2
        '
        Me.lblCO2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCO2.Location = New System.Drawing.Point(0, 0)
        Me.lblCO2.Name = "lblCO2"
        Me.lblCO2.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblCO2.Size = New System.Drawing.Size(113, 24)
        Me.lblCO2.TabIndex = 2
        Me.lblCO2.Text = "0,000"
        Me.lblCO2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LineCO2
        '
        Me.LineCO2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineCO2.BackColor = System.Drawing.Color.Transparent
        Me.LineCO2.EndLineCap = CType(3, DevComponents.DotNetBar.Controls.eLineEndType)
        Me.LineCO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.LineCO2.Location = New System.Drawing.Point(115, 1)
        Me.LineCO2.Name = "LineCO2"
        Me.LineCO2.Size = New System.Drawing.Size(2, 22)
        Me.LineCO2.StartLineCap = CType(3, DevComponents.DotNetBar.Controls.eLineEndType)
        Me.LineCO2.TabIndex = 4
        Me.LineCO2.Text = "Line3"
        Me.LineCO2.Thickness = 3
        Me.LineCO2.VerticalLine = True
        '
        'pctGauge
        '
        Me.pctGauge.Dock = System.Windows.Forms.DockStyle.Right
        Me.pctGauge.Image = My.Resources.Resources.barra_emissioni
        Me.pctGauge.Location = New System.Drawing.Point(113, 0)
        Me.pctGauge.Name = "pctGauge"
        Me.pctGauge.Size = New System.Drawing.Size(80, 24)
        Me.pctGauge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctGauge.TabIndex = 3
        Me.pctGauge.TabStop = False
        '
        'pctTarga
        '
        Me.pctTarga.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctTarga.Location = New System.Drawing.Point(459, 116)
        Me.pctTarga.Name = "pctTarga"
        Me.TableLayoutPanel1.SetRowSpan(Me.pctTarga, 7)
        Me.pctTarga.Size = New System.Drawing.Size(366, 192)
        Me.pctTarga.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctTarga.TabIndex = 6
        Me.pctTarga.TabStop = False
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(23, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(237, 39)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Prestazione invernale del fabbricato"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(23, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(237, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "EPH,nd"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEPHnd
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblEPHnd, 2)
        Me.lblEPHnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEPHnd.Location = New System.Drawing.Point(266, 215)
        Me.lblEPHnd.Name = "lblEPHnd"
        Me.lblEPHnd.Size = New System.Drawing.Size(187, 24)
        Me.lblEPHnd.TabIndex = 11
        Me.lblEPHnd.Text = "0,000 kWh/m²K"
        Me.lblEPHnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAS
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblAS, 2)
        Me.lblAS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAS.Location = New System.Drawing.Point(266, 263)
        Me.lblAS.Name = "lblAS"
        Me.lblAS.Size = New System.Drawing.Size(187, 24)
        Me.lblAS.TabIndex = 12
        Me.lblAS.Text = "0,000"
        Me.lblAS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel9, 2)
        Me.Panel9.Controls.Add(Me.pctInvTriste)
        Me.Panel9.Controls.Add(Me.pctInvNeutro)
        Me.Panel9.Controls.Add(Me.pctInvFelice)
        Me.Panel9.Location = New System.Drawing.Point(263, 137)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(154, 39)
        Me.Panel9.TabIndex = 13
        '
        'pctInvTriste
        '
        Me.pctInvTriste.Image = My.Resources.Resources.faccinaTriste_off
        Me.pctInvTriste.Location = New System.Drawing.Point(81, 5)
        Me.pctInvTriste.Name = "pctInvTriste"
        Me.pctInvTriste.Size = New System.Drawing.Size(29, 29)
        Me.pctInvTriste.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctInvTriste.TabIndex = 2
        Me.pctInvTriste.TabStop = False
        '
        'pctInvNeutro
        '
        Me.pctInvNeutro.Image = My.Resources.Resources.faccinaNeutra_off
        Me.pctInvNeutro.Location = New System.Drawing.Point(44, 5)
        Me.pctInvNeutro.Name = "pctInvNeutro"
        Me.pctInvNeutro.Size = New System.Drawing.Size(29, 29)
        Me.pctInvNeutro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctInvNeutro.TabIndex = 1
        Me.pctInvNeutro.TabStop = False
        '
        'pctInvFelice
        '
        Me.pctInvFelice.Image = My.Resources.Resources.faccinaFelice_off
        Me.pctInvFelice.Location = New System.Drawing.Point(7, 5)
        Me.pctInvFelice.Name = "pctInvFelice"
        Me.pctInvFelice.Size = New System.Drawing.Size(29, 29)
        Me.pctInvFelice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctInvFelice.TabIndex = 0
        Me.pctInvFelice.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 4)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(23, 331)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(262, 25)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Consumi ed energia rinnovabile"
        '
        'Panel10
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel10, 2)
        Me.Panel10.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(23, 359)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(366, 100)
        Me.Panel10.TabIndex = 15
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblgr1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblgr2, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel13, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel14, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(366, 100)
        Me.TableLayoutPanel3.TabIndex = 27
        '
        'lblgr1
        '
        Me.lblgr1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblgr1.AutoSize = True
        Me.lblgr1.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblgr1.Location = New System.Drawing.Point(61, 66)
        Me.lblgr1.Name = "lblgr1"
        Me.lblgr1.Size = New System.Drawing.Size(61, 21)
        Me.lblgr1.TabIndex = 1
        Me.lblgr1.Text = "Qr ACS"
        '
        'lblgr2
        '
        Me.lblgr2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblgr2.AutoSize = True
        Me.lblgr2.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblgr2.Location = New System.Drawing.Point(232, 66)
        Me.lblgr2.Name = "lblgr2"
        Me.lblgr2.Size = New System.Drawing.Size(85, 21)
        Me.lblgr2.TabIndex = 1
        Me.lblgr2.Text = "Qr Globale"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.lblQrgl)
        Me.Panel13.Controls.Add(Me.Chart2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(186, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(177, 60)
        Me.Panel13.TabIndex = 35
        '
        'lblQrgl
        '
        Me.lblQrgl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQrgl.AutoSize = True
        Me.lblQrgl.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblQrgl.Location = New System.Drawing.Point(52, 39)
        Me.lblQrgl.Margin = New System.Windows.Forms.Padding(0)
        Me.lblQrgl.Name = "lblQrgl"
        Me.lblQrgl.Size = New System.Drawing.Size(48, 25)
        Me.lblQrgl.TabIndex = 35
        Me.lblQrgl.Text = "50%"
        '
        'Chart2
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea1)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series1.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.YValuesPerPoint = 2
        Me.Chart2.Series.Add(Series1)
        Me.Chart2.Size = New System.Drawing.Size(177, 60)
        Me.Chart2.SuppressExceptions = True
        Me.Chart2.TabIndex = 34
        Me.Chart2.Text = "Chart2"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.lblQrw)
        Me.Panel14.Controls.Add(Me.Chart1)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(3, 3)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(177, 60)
        Me.Panel14.TabIndex = 34
        '
        'lblQrw
        '
        Me.lblQrw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQrw.AutoSize = True
        Me.lblQrw.Font = New System.Drawing.Font("Segoe UI", 19.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblQrw.Location = New System.Drawing.Point(52, 39)
        Me.lblQrw.Margin = New System.Windows.Forms.Padding(0)
        Me.lblQrw.Name = "lblQrw"
        Me.lblQrw.Size = New System.Drawing.Size(48, 25)
        Me.lblQrw.TabIndex = 33
        Me.lblQrw.Text = "50%"
        '
        'Chart1
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea2)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series2.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series2.Name = "Series1"
        Series2.Points.Add(DataPoint3)
        Series2.Points.Add(DataPoint4)
        Series2.YValuesPerPoint = 2
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(177, 60)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 34
        Me.Chart1.Text = "Chart1"
        '
        'Panel11
        '
        Me.Panel11.AutoSize = True
        Me.Panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel11, 2)
        Me.Panel11.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(395, 359)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(430, 260)
        Me.Panel11.TabIndex = 16
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblgr3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel12, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel15, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(430, 260)
        Me.TableLayoutPanel2.TabIndex = 28
        '
        'lblgr3
        '
        Me.lblgr3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblgr3.AutoSize = True
        Me.lblgr3.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblgr3.Location = New System.Drawing.Point(43, 66)
        Me.lblgr3.Name = "lblgr3"
        Me.lblgr3.Size = New System.Drawing.Size(72, 21)
        Me.lblgr3.TabIndex = 1
        Me.lblgr3.Text = "Consumi"
        '
        'Panel12
        '
        Me.Panel12.AutoSize = True
        Me.Panel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel12.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(158, 0)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel12.Name = "Panel12"
        Me.TableLayoutPanel2.SetRowSpan(Me.Panel12, 2)
        Me.Panel12.Size = New System.Drawing.Size(272, 260)
        Me.Panel12.TabIndex = 35
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.pnlPDC, 0, 12)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlTlrf, 0, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlTlr, 0, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlEol, 0, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlSolter, 0, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlSolfv, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlBioliq, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlBiosol, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlGasolio, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlCarb, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlGPL, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlGas, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.pnlEE, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblEE, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblGas, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblGPL, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblCarb, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lblGasolio, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.lblBiosol, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.lblBioliq, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.lblSolfv, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.lblSolter, 1, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.lblEol, 1, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.lbllTlr, 1, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.lblTlrf, 1, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.lblPDC, 1, 12)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsEE, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsGas, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsGPL, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsCarb, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsGasolio, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsBiosol, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsBioliq, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsSolfv, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsSolter, 2, 8)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsEol, 2, 9)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsTlr, 2, 10)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsTlrf, 2, 11)
        Me.TableLayoutPanel4.Controls.Add(Me.lblConsPDC, 2, 12)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 13
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(272, 260)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'pnlPDC
        '
        Me.pnlPDC.BackColor = System.Drawing.Color.Transparent
        Me.pnlPDC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlPDC.Location = New System.Drawing.Point(3, 243)
        Me.pnlPDC.Name = "pnlPDC"
        Me.pnlPDC.Size = New System.Drawing.Size(14, 14)
        Me.pnlPDC.TabIndex = 25
        Me.pnlPDC.Visible = False
        '
        'pnlTlrf
        '
        Me.pnlTlrf.BackColor = System.Drawing.Color.Transparent
        Me.pnlTlrf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlTlrf.Location = New System.Drawing.Point(3, 223)
        Me.pnlTlrf.Name = "pnlTlrf"
        Me.pnlTlrf.Size = New System.Drawing.Size(14, 14)
        Me.pnlTlrf.TabIndex = 24
        Me.pnlTlrf.Visible = False
        '
        'pnlTlr
        '
        Me.pnlTlr.BackColor = System.Drawing.Color.Transparent
        Me.pnlTlr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlTlr.Location = New System.Drawing.Point(3, 203)
        Me.pnlTlr.Name = "pnlTlr"
        Me.pnlTlr.Size = New System.Drawing.Size(14, 14)
        Me.pnlTlr.TabIndex = 23
        Me.pnlTlr.Visible = False
        '
        'pnlEol
        '
        Me.pnlEol.BackColor = System.Drawing.Color.Transparent
        Me.pnlEol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlEol.Location = New System.Drawing.Point(3, 183)
        Me.pnlEol.Name = "pnlEol"
        Me.pnlEol.Size = New System.Drawing.Size(14, 14)
        Me.pnlEol.TabIndex = 22
        Me.pnlEol.Visible = False
        '
        'pnlSolter
        '
        Me.pnlSolter.BackColor = System.Drawing.Color.Transparent
        Me.pnlSolter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlSolter.Location = New System.Drawing.Point(3, 163)
        Me.pnlSolter.Name = "pnlSolter"
        Me.pnlSolter.Size = New System.Drawing.Size(14, 14)
        Me.pnlSolter.TabIndex = 21
        Me.pnlSolter.Visible = False
        '
        'pnlSolfv
        '
        Me.pnlSolfv.BackColor = System.Drawing.Color.Transparent
        Me.pnlSolfv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlSolfv.Location = New System.Drawing.Point(3, 143)
        Me.pnlSolfv.Name = "pnlSolfv"
        Me.pnlSolfv.Size = New System.Drawing.Size(14, 14)
        Me.pnlSolfv.TabIndex = 20
        Me.pnlSolfv.Visible = False
        '
        'pnlBioliq
        '
        Me.pnlBioliq.BackColor = System.Drawing.Color.Transparent
        Me.pnlBioliq.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlBioliq.Location = New System.Drawing.Point(3, 123)
        Me.pnlBioliq.Name = "pnlBioliq"
        Me.pnlBioliq.Size = New System.Drawing.Size(14, 14)
        Me.pnlBioliq.TabIndex = 19
        Me.pnlBioliq.Visible = False
        '
        'pnlBiosol
        '
        Me.pnlBiosol.BackColor = System.Drawing.Color.Transparent
        Me.pnlBiosol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlBiosol.Location = New System.Drawing.Point(3, 103)
        Me.pnlBiosol.Name = "pnlBiosol"
        Me.pnlBiosol.Size = New System.Drawing.Size(14, 14)
        Me.pnlBiosol.TabIndex = 18
        Me.pnlBiosol.Visible = False
        '
        'pnlGasolio
        '
        Me.pnlGasolio.BackColor = System.Drawing.Color.Transparent
        Me.pnlGasolio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlGasolio.Location = New System.Drawing.Point(3, 83)
        Me.pnlGasolio.Name = "pnlGasolio"
        Me.pnlGasolio.Size = New System.Drawing.Size(14, 14)
        Me.pnlGasolio.TabIndex = 17
        Me.pnlGasolio.Visible = False
        '
        'pnlCarb
        '
        Me.pnlCarb.BackColor = System.Drawing.Color.Transparent
        Me.pnlCarb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlCarb.Location = New System.Drawing.Point(3, 63)
        Me.pnlCarb.Name = "pnlCarb"
        Me.pnlCarb.Size = New System.Drawing.Size(14, 14)
        Me.pnlCarb.TabIndex = 16
        Me.pnlCarb.Visible = False
        '
        'pnlGPL
        '
        Me.pnlGPL.BackColor = System.Drawing.Color.Transparent
        Me.pnlGPL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlGPL.Location = New System.Drawing.Point(3, 43)
        Me.pnlGPL.Name = "pnlGPL"
        Me.pnlGPL.Size = New System.Drawing.Size(14, 14)
        Me.pnlGPL.TabIndex = 15
        Me.pnlGPL.Visible = False
        '
        'pnlGas
        '
        Me.pnlGas.BackColor = System.Drawing.Color.Transparent
        Me.pnlGas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlGas.Location = New System.Drawing.Point(3, 23)
        Me.pnlGas.Name = "pnlGas"
        Me.pnlGas.Size = New System.Drawing.Size(14, 14)
        Me.pnlGas.TabIndex = 14
        Me.pnlGas.Visible = False
        '
        'pnlEE
        '
        Me.pnlEE.BackColor = System.Drawing.Color.Transparent
        Me.pnlEE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.pnlEE.Location = New System.Drawing.Point(3, 3)
        Me.pnlEE.Name = "pnlEE"
        Me.pnlEE.Size = New System.Drawing.Size(14, 14)
        Me.pnlEE.TabIndex = 13
        Me.pnlEE.Visible = False
        '
        'lblEE
        '
        Me.lblEE.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEE.AutoSize = True
        Me.lblEE.Location = New System.Drawing.Point(23, 1)
        Me.lblEE.Name = "lblEE"
        Me.lblEE.Size = New System.Drawing.Size(102, 17)
        Me.lblEE.TabIndex = 0
        Me.lblEE.Text = "Energia elettrica"
        Me.lblEE.Visible = False
        '
        'lblGas
        '
        Me.lblGas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGas.AutoSize = True
        Me.lblGas.Location = New System.Drawing.Point(23, 21)
        Me.lblGas.Name = "lblGas"
        Me.lblGas.Size = New System.Drawing.Size(81, 17)
        Me.lblGas.TabIndex = 1
        Me.lblGas.Text = "Gas naturale"
        Me.lblGas.Visible = False
        '
        'lblGPL
        '
        Me.lblGPL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGPL.AutoSize = True
        Me.lblGPL.Location = New System.Drawing.Point(23, 41)
        Me.lblGPL.Name = "lblGPL"
        Me.lblGPL.Size = New System.Drawing.Size(30, 17)
        Me.lblGPL.TabIndex = 2
        Me.lblGPL.Text = "GPL"
        Me.lblGPL.Visible = False
        '
        'lblCarb
        '
        Me.lblCarb.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCarb.AutoSize = True
        Me.lblCarb.Location = New System.Drawing.Point(23, 61)
        Me.lblCarb.Name = "lblCarb"
        Me.lblCarb.Size = New System.Drawing.Size(58, 17)
        Me.lblCarb.TabIndex = 3
        Me.lblCarb.Text = "Carbone"
        Me.lblCarb.Visible = False
        '
        'lblGasolio
        '
        Me.lblGasolio.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGasolio.AutoSize = True
        Me.lblGasolio.Location = New System.Drawing.Point(23, 81)
        Me.lblGasolio.Name = "lblGasolio"
        Me.lblGasolio.Size = New System.Drawing.Size(52, 17)
        Me.lblGasolio.TabIndex = 4
        Me.lblGasolio.Text = "Gasolio"
        Me.lblGasolio.Visible = False
        '
        'lblBiosol
        '
        Me.lblBiosol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBiosol.AutoSize = True
        Me.lblBiosol.Location = New System.Drawing.Point(23, 101)
        Me.lblBiosol.Name = "lblBiosol"
        Me.lblBiosol.Size = New System.Drawing.Size(102, 17)
        Me.lblBiosol.TabIndex = 5
        Me.lblBiosol.Text = "Biomassa solida"
        Me.lblBiosol.Visible = False
        '
        'lblBioliq
        '
        Me.lblBioliq.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBioliq.AutoSize = True
        Me.lblBioliq.Location = New System.Drawing.Point(23, 121)
        Me.lblBioliq.Name = "lblBioliq"
        Me.lblBioliq.Size = New System.Drawing.Size(106, 17)
        Me.lblBioliq.TabIndex = 6
        Me.lblBioliq.Text = "Biomassa liquida"
        Me.lblBioliq.Visible = False
        '
        'lblSolfv
        '
        Me.lblSolfv.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSolfv.AutoSize = True
        Me.lblSolfv.Location = New System.Drawing.Point(23, 141)
        Me.lblSolfv.Name = "lblSolfv"
        Me.lblSolfv.Size = New System.Drawing.Size(79, 17)
        Me.lblSolfv.TabIndex = 7
        Me.lblSolfv.Text = "Fotovoltaico"
        Me.lblSolfv.Visible = False
        '
        'lblSolter
        '
        Me.lblSolter.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSolter.AutoSize = True
        Me.lblSolter.Location = New System.Drawing.Point(23, 161)
        Me.lblSolter.Name = "lblSolter"
        Me.lblSolter.Size = New System.Drawing.Size(93, 17)
        Me.lblSolter.TabIndex = 8
        Me.lblSolter.Text = "Solare termico"
        Me.lblSolter.Visible = False
        '
        'lblEol
        '
        Me.lblEol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEol.AutoSize = True
        Me.lblEol.Location = New System.Drawing.Point(23, 181)
        Me.lblEol.Name = "lblEol"
        Me.lblEol.Size = New System.Drawing.Size(43, 17)
        Me.lblEol.TabIndex = 9
        Me.lblEol.Text = "Eolico"
        Me.lblEol.Visible = False
        '
        'lbllTlr
        '
        Me.lbllTlr.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbllTlr.AutoSize = True
        Me.lbllTlr.Location = New System.Drawing.Point(23, 201)
        Me.lbllTlr.Name = "lbllTlr"
        Me.lbllTlr.Size = New System.Drawing.Size(113, 17)
        Me.lbllTlr.TabIndex = 10
        Me.lbllTlr.Text = "Teleriscaldamento"
        Me.lbllTlr.Visible = False
        '
        'lblTlrf
        '
        Me.lblTlrf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTlrf.AutoSize = True
        Me.lblTlrf.Location = New System.Drawing.Point(23, 221)
        Me.lblTlrf.Name = "lblTlrf"
        Me.lblTlrf.Size = New System.Drawing.Size(119, 17)
        Me.lblTlrf.TabIndex = 11
        Me.lblTlrf.Text = "Teleraffrescamento"
        Me.lblTlrf.Visible = False
        '
        'lblPDC
        '
        Me.lblPDC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPDC.AutoSize = True
        Me.lblPDC.Location = New System.Drawing.Point(23, 241)
        Me.lblPDC.Name = "lblPDC"
        Me.lblPDC.Size = New System.Drawing.Size(104, 17)
        Me.lblPDC.TabIndex = 12
        Me.lblPDC.Text = "Pompe di calore"
        Me.lblPDC.Visible = False
        '
        'lblConsEE
        '
        Me.lblConsEE.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsEE.AutoSize = True
        Me.lblConsEE.Location = New System.Drawing.Point(216, 1)
        Me.lblConsEE.Name = "lblConsEE"
        Me.lblConsEE.Size = New System.Drawing.Size(53, 17)
        Me.lblConsEE.TabIndex = 26
        Me.lblConsEE.Text = "Label10"
        Me.lblConsEE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsEE.Visible = False
        '
        'lblConsGas
        '
        Me.lblConsGas.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsGas.AutoSize = True
        Me.lblConsGas.Location = New System.Drawing.Point(216, 21)
        Me.lblConsGas.Name = "lblConsGas"
        Me.lblConsGas.Size = New System.Drawing.Size(53, 17)
        Me.lblConsGas.TabIndex = 27
        Me.lblConsGas.Text = "Label11"
        Me.lblConsGas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsGas.Visible = False
        '
        'lblConsGPL
        '
        Me.lblConsGPL.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsGPL.AutoSize = True
        Me.lblConsGPL.Location = New System.Drawing.Point(216, 41)
        Me.lblConsGPL.Name = "lblConsGPL"
        Me.lblConsGPL.Size = New System.Drawing.Size(53, 17)
        Me.lblConsGPL.TabIndex = 28
        Me.lblConsGPL.Text = "Label12"
        Me.lblConsGPL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsGPL.Visible = False
        '
        'lblConsCarb
        '
        Me.lblConsCarb.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsCarb.AutoSize = True
        Me.lblConsCarb.Location = New System.Drawing.Point(216, 61)
        Me.lblConsCarb.Name = "lblConsCarb"
        Me.lblConsCarb.Size = New System.Drawing.Size(53, 17)
        Me.lblConsCarb.TabIndex = 29
        Me.lblConsCarb.Text = "Label13"
        Me.lblConsCarb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsCarb.Visible = False
        '
        'lblConsGasolio
        '
        Me.lblConsGasolio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsGasolio.AutoSize = True
        Me.lblConsGasolio.Location = New System.Drawing.Point(216, 81)
        Me.lblConsGasolio.Name = "lblConsGasolio"
        Me.lblConsGasolio.Size = New System.Drawing.Size(53, 17)
        Me.lblConsGasolio.TabIndex = 30
        Me.lblConsGasolio.Text = "Label14"
        Me.lblConsGasolio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsGasolio.Visible = False
        '
        'lblConsBiosol
        '
        Me.lblConsBiosol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsBiosol.AutoSize = True
        Me.lblConsBiosol.Location = New System.Drawing.Point(216, 101)
        Me.lblConsBiosol.Name = "lblConsBiosol"
        Me.lblConsBiosol.Size = New System.Drawing.Size(53, 17)
        Me.lblConsBiosol.TabIndex = 31
        Me.lblConsBiosol.Text = "Label15"
        Me.lblConsBiosol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsBiosol.Visible = False
        '
        'lblConsBioliq
        '
        Me.lblConsBioliq.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsBioliq.AutoSize = True
        Me.lblConsBioliq.Location = New System.Drawing.Point(216, 121)
        Me.lblConsBioliq.Name = "lblConsBioliq"
        Me.lblConsBioliq.Size = New System.Drawing.Size(53, 17)
        Me.lblConsBioliq.TabIndex = 32
        Me.lblConsBioliq.Text = "Label16"
        Me.lblConsBioliq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsBioliq.Visible = False
        '
        'lblConsSolfv
        '
        Me.lblConsSolfv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsSolfv.AutoSize = True
        Me.lblConsSolfv.Location = New System.Drawing.Point(216, 141)
        Me.lblConsSolfv.Name = "lblConsSolfv"
        Me.lblConsSolfv.Size = New System.Drawing.Size(53, 17)
        Me.lblConsSolfv.TabIndex = 33
        Me.lblConsSolfv.Text = "Label17"
        Me.lblConsSolfv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsSolfv.Visible = False
        '
        'lblConsSolter
        '
        Me.lblConsSolter.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsSolter.AutoSize = True
        Me.lblConsSolter.Location = New System.Drawing.Point(216, 161)
        Me.lblConsSolter.Name = "lblConsSolter"
        Me.lblConsSolter.Size = New System.Drawing.Size(53, 17)
        Me.lblConsSolter.TabIndex = 34
        Me.lblConsSolter.Text = "Label18"
        Me.lblConsSolter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsSolter.Visible = False
        '
        'lblConsEol
        '
        Me.lblConsEol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsEol.AutoSize = True
        Me.lblConsEol.Location = New System.Drawing.Point(216, 181)
        Me.lblConsEol.Name = "lblConsEol"
        Me.lblConsEol.Size = New System.Drawing.Size(53, 17)
        Me.lblConsEol.TabIndex = 35
        Me.lblConsEol.Text = "Label19"
        Me.lblConsEol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsEol.Visible = False
        '
        'lblConsTlr
        '
        Me.lblConsTlr.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsTlr.AutoSize = True
        Me.lblConsTlr.Location = New System.Drawing.Point(216, 201)
        Me.lblConsTlr.Name = "lblConsTlr"
        Me.lblConsTlr.Size = New System.Drawing.Size(53, 17)
        Me.lblConsTlr.TabIndex = 36
        Me.lblConsTlr.Text = "Label20"
        Me.lblConsTlr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsTlr.Visible = False
        '
        'lblConsTlrf
        '
        Me.lblConsTlrf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsTlrf.AutoSize = True
        Me.lblConsTlrf.Location = New System.Drawing.Point(216, 221)
        Me.lblConsTlrf.Name = "lblConsTlrf"
        Me.lblConsTlrf.Size = New System.Drawing.Size(53, 17)
        Me.lblConsTlrf.TabIndex = 37
        Me.lblConsTlrf.Text = "Label21"
        Me.lblConsTlrf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsTlrf.Visible = False
        '
        'lblConsPDC
        '
        Me.lblConsPDC.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsPDC.AutoSize = True
        Me.lblConsPDC.Location = New System.Drawing.Point(216, 241)
        Me.lblConsPDC.Name = "lblConsPDC"
        Me.lblConsPDC.Size = New System.Drawing.Size(53, 17)
        Me.lblConsPDC.TabIndex = 38
        Me.lblConsPDC.Text = "Label22"
        Me.lblConsPDC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConsPDC.Visible = False
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.Chart3)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Location = New System.Drawing.Point(3, 3)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(152, 60)
        Me.Panel15.TabIndex = 34
        '
        'Chart3
        '
        Me.Chart3.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea3.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea3)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Series3.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        Series3.Name = "Series1"
        Series3.Points.Add(DataPoint5)
        Series3.Points.Add(DataPoint6)
        Series3.YValuesPerPoint = 2
        Me.Chart3.Series.Add(Series3)
        Me.Chart3.Size = New System.Drawing.Size(152, 60)
        Me.Chart3.SuppressExceptions = True
        Me.Chart3.TabIndex = 35
        Me.Chart3.Text = "Chart3"
        '
        'ctrRisultati_paginato_singolaUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrRisultati_paginato_singolaUI"
        Me.Size = New System.Drawing.Size(850, 649)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.pctEstTriste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctEstNeutro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctEstFelice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.pctGauge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctTarga, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        CType(Me.pctInvTriste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctInvNeutro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctInvFelice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblNomeUI As Label
    Friend WithEvents panelSpaziatore As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents pctTarga As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblYIE As Label
    Friend WithEvents lblSUtile As Label
    Friend WithEvents lblCO2 As Label
    Friend WithEvents lblEPHnd As Label
    Friend WithEvents lblAS As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents pctEstTriste As PictureBox
    Friend WithEvents pctEstNeutro As PictureBox
    Friend WithEvents pctEstFelice As PictureBox
    Friend WithEvents pctInvTriste As PictureBox
    Friend WithEvents pctInvNeutro As PictureBox
    Friend WithEvents pctInvFelice As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents pctGauge As PictureBox
    Friend WithEvents LineCO2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents lblgr1 As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Panel14 As Panel
    Friend WithEvents lblQrw As Label
    Friend WithEvents lblgr2 As Label
    Friend WithEvents Chart2 As DataVisualization.Charting.Chart
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents lblQrgl As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblgr3 As Label
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Panel15 As Panel
    Friend WithEvents Chart3 As DataVisualization.Charting.Chart
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents lblEE As Label
    Friend WithEvents lblGas As Label
    Friend WithEvents lblGPL As Label
    Friend WithEvents lblCarb As Label
    Friend WithEvents lblGasolio As Label
    Friend WithEvents lblBiosol As Label
    Friend WithEvents lblBioliq As Label
    Friend WithEvents lblSolfv As Label
    Friend WithEvents lblSolter As Label
    Friend WithEvents lblEol As Label
    Friend WithEvents lbllTlr As Label
    Friend WithEvents lblTlrf As Label
    Friend WithEvents lblPDC As Label
    Friend WithEvents pnlPDC As Panel
    Friend WithEvents pnlTlrf As Panel
    Friend WithEvents pnlTlr As Panel
    Friend WithEvents pnlEol As Panel
    Friend WithEvents pnlSolter As Panel
    Friend WithEvents pnlSolfv As Panel
    Friend WithEvents pnlBioliq As Panel
    Friend WithEvents pnlBiosol As Panel
    Friend WithEvents pnlGasolio As Panel
    Friend WithEvents pnlCarb As Panel
    Friend WithEvents pnlGPL As Panel
    Friend WithEvents pnlGas As Panel
    Friend WithEvents pnlEE As Panel
    Friend WithEvents lblConsEE As Label
    Friend WithEvents lblConsGas As Label
    Friend WithEvents lblConsGPL As Label
    Friend WithEvents lblConsCarb As Label
    Friend WithEvents lblConsGasolio As Label
    Friend WithEvents lblConsBiosol As Label
    Friend WithEvents lblConsBioliq As Label
    Friend WithEvents lblConsSolfv As Label
    Friend WithEvents lblConsSolter As Label
    Friend WithEvents lblConsEol As Label
    Friend WithEvents lblConsTlr As Label
    Friend WithEvents lblConsTlrf As Label
    Friend WithEvents lblConsPDC As Label
End Class

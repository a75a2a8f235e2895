Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrCalcolo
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
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.PanelGeneratori = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelTabPDC5 = New System.Windows.Forms.Panel()
        Me.panelTabPDC4 = New System.Windows.Forms.Panel()
        Me.panelTabPDC3 = New System.Windows.Forms.Panel()
        Me.panelTabPDC2 = New System.Windows.Forms.Panel()
        Me.panelTabPDC1 = New System.Windows.Forms.Panel()
        Me.btnTabPDC5 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC4 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC3 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC1 = New DevComponents.DotNetBar.ButtonX()
        Me.PanelRisultati = New System.Windows.Forms.Panel()
        Me.CtrRisultati_154591 = New PDC.ctrRisultati_15459()
        Me.CtrRisultati_Titolo1 = New PDC.ctrRisultati_Titolo()
        Me.CtrRisultati_ACS1 = New PDC.ctrRisultati_ACS()
        Me.CtrRisultati_Titolo3 = New PDC.ctrRisultati_Titolo()
        Me.CtrRisultati_VerificaDiretti1 = New PDC.ctrRisultati_VerificaDiretti()
        Me.CtrRisultati_VerificaFanCoils1 = New PDC.ctrRisultati_VerificaFanCoils()
        Me.CtrRisultati_VerificaPannelli1 = New PDC.ctrRisultati_VerificaPannelli()
        Me.CtrRisultati_VerificaTerminali1 = New PDC.ctrRisultati_VerificaTerminali()
        Me.titoloVerificaTerminali = New PDC.ctrRisultati_Titolo()
        Me.CtrRisultati_Gaia1 = New PDC.ctrRisultati_Gaia()
        Me.CtrRisultati_Locali1 = New PDC.ctrRisultati_Locali()
        Me.PanelCuscinoLocali = New System.Windows.Forms.Panel()
        Me.tioloVerificaCarichi = New PDC.ctrRisultati_Titolo()
        Me.CtrRisultati_VerificaPDC1 = New PDC.ctrRisultati_VerificaPDC()
        Me.CtrRisultati_Titolo2 = New PDC.ctrRisultati_Titolo()
        Me.CtrRisultati_PDC1 = New PDC.ctrRisultati_PDC()
        Me.PanelCalcolo = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.CtrRisultati_Titolo4 = New PDC.ctrRisultati_Titolo()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelGeneratori.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelRisultati.SuspendLayout()
        Me.PanelCalcolo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(154, 24)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 32
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(47, 24)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(85, 33)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.TabIndex = 33
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.Visible = False
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(270, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 12)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "I risultati del calcolo"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(267, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(386, 25)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Risultati di progetto della pompa di calore"
        '
        'PanelTitolo
        '
        Me.PanelTitolo.BackColor = System.Drawing.Color.White
        Me.PanelTitolo.Controls.Add(Me.Label10)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(140, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(920, 100)
        Me.PanelTitolo.TabIndex = 36
        Me.PanelTitolo.Visible = False
        '
        'PanelGeneratori
        '
        Me.PanelGeneratori.BackColor = System.Drawing.Color.Silver
        Me.PanelGeneratori.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelGeneratori.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGeneratori.Location = New System.Drawing.Point(140, 100)
        Me.PanelGeneratori.Name = "PanelGeneratori"
        Me.PanelGeneratori.Size = New System.Drawing.Size(920, 35)
        Me.PanelGeneratori.TabIndex = 37
        Me.PanelGeneratori.WrapContents = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Silver
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC5, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1045, 35)
        Me.TableLayoutPanel1.TabIndex = 39
        '
        'panelTabPDC5
        '
        Me.panelTabPDC5.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC5.Location = New System.Drawing.Point(480, 30)
        Me.panelTabPDC5.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC5.Name = "panelTabPDC5"
        Me.panelTabPDC5.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC5.TabIndex = 10
        Me.panelTabPDC5.Visible = False
        '
        'panelTabPDC4
        '
        Me.panelTabPDC4.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC4.Location = New System.Drawing.Point(360, 30)
        Me.panelTabPDC4.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC4.Name = "panelTabPDC4"
        Me.panelTabPDC4.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC4.TabIndex = 9
        Me.panelTabPDC4.Visible = False
        '
        'panelTabPDC3
        '
        Me.panelTabPDC3.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC3.Location = New System.Drawing.Point(240, 30)
        Me.panelTabPDC3.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC3.Name = "panelTabPDC3"
        Me.panelTabPDC3.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC3.TabIndex = 8
        Me.panelTabPDC3.Visible = False
        '
        'panelTabPDC2
        '
        Me.panelTabPDC2.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC2.Location = New System.Drawing.Point(120, 30)
        Me.panelTabPDC2.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC2.Name = "panelTabPDC2"
        Me.panelTabPDC2.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC2.TabIndex = 7
        Me.panelTabPDC2.Visible = False
        '
        'panelTabPDC1
        '
        Me.panelTabPDC1.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC1.Location = New System.Drawing.Point(0, 30)
        Me.panelTabPDC1.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC1.Name = "panelTabPDC1"
        Me.panelTabPDC1.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC1.TabIndex = 6
        Me.panelTabPDC1.Visible = False
        '
        'btnTabPDC5
        '
        Me.btnTabPDC5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC5.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC5.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC5.FocusCuesEnabled = False
        Me.btnTabPDC5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC5.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC5.Location = New System.Drawing.Point(480, 0)
        Me.btnTabPDC5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC5.Name = "btnTabPDC5"
        Me.btnTabPDC5.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC5.TabIndex = 4
        Me.btnTabPDC5.Text = "PDC1"
        Me.btnTabPDC5.Visible = False
        '
        'btnTabPDC4
        '
        Me.btnTabPDC4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC4.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC4.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC4.FocusCuesEnabled = False
        Me.btnTabPDC4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC4.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC4.Location = New System.Drawing.Point(360, 0)
        Me.btnTabPDC4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC4.Name = "btnTabPDC4"
        Me.btnTabPDC4.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC4.TabIndex = 3
        Me.btnTabPDC4.Text = "PDC4"
        Me.btnTabPDC4.Visible = False
        '
        'btnTabPDC3
        '
        Me.btnTabPDC3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC3.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC3.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC3.FocusCuesEnabled = False
        Me.btnTabPDC3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC3.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC3.Location = New System.Drawing.Point(240, 0)
        Me.btnTabPDC3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC3.Name = "btnTabPDC3"
        Me.btnTabPDC3.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC3.TabIndex = 2
        Me.btnTabPDC3.Text = "PDC3"
        Me.btnTabPDC3.Visible = False
        '
        'btnTabPDC2
        '
        Me.btnTabPDC2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC2.FocusCuesEnabled = False
        Me.btnTabPDC2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC2.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC2.Location = New System.Drawing.Point(120, 0)
        Me.btnTabPDC2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC2.Name = "btnTabPDC2"
        Me.btnTabPDC2.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC2.TabIndex = 1
        Me.btnTabPDC2.Text = "PDC2"
        Me.btnTabPDC2.Visible = False
        '
        'btnTabPDC1
        '
        Me.btnTabPDC1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC1.FocusCuesEnabled = False
        Me.btnTabPDC1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC1.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC1.Location = New System.Drawing.Point(0, 0)
        Me.btnTabPDC1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC1.Name = "btnTabPDC1"
        Me.btnTabPDC1.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC1.TabIndex = 0
        Me.btnTabPDC1.Text = "PDC1"
        '
        'PanelRisultati
        '
        Me.PanelRisultati.AutoSize = True
        Me.PanelRisultati.BackColor = System.Drawing.Color.White
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_154591)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_Titolo1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_ACS1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_Titolo3)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_VerificaDiretti1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_VerificaFanCoils1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_VerificaPannelli1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_VerificaTerminali1)
        Me.PanelRisultati.Controls.Add(Me.titoloVerificaTerminali)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_Gaia1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_Locali1)
        Me.PanelRisultati.Controls.Add(Me.PanelCuscinoLocali)
        Me.PanelRisultati.Controls.Add(Me.tioloVerificaCarichi)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_VerificaPDC1)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_Titolo2)
        Me.PanelRisultati.Controls.Add(Me.CtrRisultati_PDC1)
        Me.PanelRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRisultati.Location = New System.Drawing.Point(140, 178)
        Me.PanelRisultati.Name = "PanelRisultati"
        Me.PanelRisultati.Size = New System.Drawing.Size(920, 3451)
        Me.PanelRisultati.TabIndex = 45
        '
        'CtrRisultati_154591
        '
        Me.CtrRisultati_154591.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_154591.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_154591.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_154591.Location = New System.Drawing.Point(0, 3001)
        Me.CtrRisultati_154591.Name = "CtrRisultati_154591"
        Me.CtrRisultati_154591.Size = New System.Drawing.Size(920, 450)
        Me.CtrRisultati_154591.TabIndex = 39
        '
        'CtrRisultati_Titolo1
        '
        Me.CtrRisultati_Titolo1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo1.Location = New System.Drawing.Point(0, 2958)
        Me.CtrRisultati_Titolo1.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrRisultati_Titolo1.Name = "CtrRisultati_Titolo1"
        Me.CtrRisultati_Titolo1.Size = New System.Drawing.Size(920, 43)
        Me.CtrRisultati_Titolo1.TabIndex = 42
        Me.CtrRisultati_Titolo1.Titolo = "Proiezione economica"
        '
        'CtrRisultati_ACS1
        '
        Me.CtrRisultati_ACS1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_ACS1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_ACS1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_ACS1.Location = New System.Drawing.Point(0, 2861)
        Me.CtrRisultati_ACS1.Name = "CtrRisultati_ACS1"
        Me.CtrRisultati_ACS1.Size = New System.Drawing.Size(920, 97)
        Me.CtrRisultati_ACS1.TabIndex = 47
        '
        'CtrRisultati_Titolo3
        '
        Me.CtrRisultati_Titolo3.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo3.Location = New System.Drawing.Point(0, 2808)
        Me.CtrRisultati_Titolo3.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrRisultati_Titolo3.Name = "CtrRisultati_Titolo3"
        Me.CtrRisultati_Titolo3.Size = New System.Drawing.Size(920, 53)
        Me.CtrRisultati_Titolo3.TabIndex = 50
        Me.CtrRisultati_Titolo3.Titolo = "Acqua calda sanitaria"
        '
        'CtrRisultati_VerificaDiretti1
        '
        Me.CtrRisultati_VerificaDiretti1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_VerificaDiretti1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_VerificaDiretti1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_VerificaDiretti1.Location = New System.Drawing.Point(0, 2563)
        Me.CtrRisultati_VerificaDiretti1.Name = "CtrRisultati_VerificaDiretti1"
        Me.CtrRisultati_VerificaDiretti1.Size = New System.Drawing.Size(920, 245)
        Me.CtrRisultati_VerificaDiretti1.TabIndex = 49
        Me.CtrRisultati_VerificaDiretti1.Visible = False
        '
        'CtrRisultati_VerificaFanCoils1
        '
        Me.CtrRisultati_VerificaFanCoils1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_VerificaFanCoils1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_VerificaFanCoils1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_VerificaFanCoils1.Location = New System.Drawing.Point(0, 2315)
        Me.CtrRisultati_VerificaFanCoils1.Name = "CtrRisultati_VerificaFanCoils1"
        Me.CtrRisultati_VerificaFanCoils1.Size = New System.Drawing.Size(920, 248)
        Me.CtrRisultati_VerificaFanCoils1.TabIndex = 48
        Me.CtrRisultati_VerificaFanCoils1.Visible = False
        '
        'CtrRisultati_VerificaPannelli1
        '
        Me.CtrRisultati_VerificaPannelli1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_VerificaPannelli1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_VerificaPannelli1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_VerificaPannelli1.Location = New System.Drawing.Point(0, 2070)
        Me.CtrRisultati_VerificaPannelli1.Name = "CtrRisultati_VerificaPannelli1"
        Me.CtrRisultati_VerificaPannelli1.Size = New System.Drawing.Size(920, 245)
        Me.CtrRisultati_VerificaPannelli1.TabIndex = 49
        Me.CtrRisultati_VerificaPannelli1.Visible = False
        '
        'CtrRisultati_VerificaTerminali1
        '
        Me.CtrRisultati_VerificaTerminali1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_VerificaTerminali1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_VerificaTerminali1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_VerificaTerminali1.Location = New System.Drawing.Point(0, 1836)
        Me.CtrRisultati_VerificaTerminali1.Name = "CtrRisultati_VerificaTerminali1"
        Me.CtrRisultati_VerificaTerminali1.Size = New System.Drawing.Size(920, 234)
        Me.CtrRisultati_VerificaTerminali1.TabIndex = 41
        '
        'titoloVerificaTerminali
        '
        Me.titoloVerificaTerminali.BackColor = System.Drawing.Color.White
        Me.titoloVerificaTerminali.Dock = System.Windows.Forms.DockStyle.Top
        Me.titoloVerificaTerminali.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.titoloVerificaTerminali.Location = New System.Drawing.Point(0, 1793)
        Me.titoloVerificaTerminali.Margin = New System.Windows.Forms.Padding(0)
        Me.titoloVerificaTerminali.Name = "titoloVerificaTerminali"
        Me.titoloVerificaTerminali.Size = New System.Drawing.Size(920, 43)
        Me.titoloVerificaTerminali.TabIndex = 47
        Me.titoloVerificaTerminali.Titolo = "Verifica dei terminali"
        '
        'CtrRisultati_Gaia1
        '
        Me.CtrRisultati_Gaia1.AutoSize = True
        Me.CtrRisultati_Gaia1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Gaia1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Gaia1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Gaia1.Location = New System.Drawing.Point(0, 1156)
        Me.CtrRisultati_Gaia1.Name = "CtrRisultati_Gaia1"
        Me.CtrRisultati_Gaia1.Size = New System.Drawing.Size(920, 637)
        Me.CtrRisultati_Gaia1.TabIndex = 48
        Me.CtrRisultati_Gaia1.Visible = False
        '
        'CtrRisultati_Locali1
        '
        Me.CtrRisultati_Locali1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Locali1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Locali1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Locali1.Location = New System.Drawing.Point(0, 907)
        Me.CtrRisultati_Locali1.Name = "CtrRisultati_Locali1"
        Me.CtrRisultati_Locali1.Size = New System.Drawing.Size(920, 249)
        Me.CtrRisultati_Locali1.TabIndex = 45
        '
        'PanelCuscinoLocali
        '
        Me.PanelCuscinoLocali.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCuscinoLocali.Location = New System.Drawing.Point(0, 892)
        Me.PanelCuscinoLocali.Name = "PanelCuscinoLocali"
        Me.PanelCuscinoLocali.Size = New System.Drawing.Size(920, 15)
        Me.PanelCuscinoLocali.TabIndex = 46
        '
        'tioloVerificaCarichi
        '
        Me.tioloVerificaCarichi.BackColor = System.Drawing.Color.White
        Me.tioloVerificaCarichi.Dock = System.Windows.Forms.DockStyle.Top
        Me.tioloVerificaCarichi.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.tioloVerificaCarichi.Location = New System.Drawing.Point(0, 849)
        Me.tioloVerificaCarichi.Margin = New System.Windows.Forms.Padding(0)
        Me.tioloVerificaCarichi.Name = "tioloVerificaCarichi"
        Me.tioloVerificaCarichi.Size = New System.Drawing.Size(920, 43)
        Me.tioloVerificaCarichi.TabIndex = 44
        Me.tioloVerificaCarichi.Titolo = "Carichi termici"
        '
        'CtrRisultati_VerificaPDC1
        '
        Me.CtrRisultati_VerificaPDC1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_VerificaPDC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_VerificaPDC1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_VerificaPDC1.Location = New System.Drawing.Point(0, 326)
        Me.CtrRisultati_VerificaPDC1.Name = "CtrRisultati_VerificaPDC1"
        Me.CtrRisultati_VerificaPDC1.Size = New System.Drawing.Size(920, 523)
        Me.CtrRisultati_VerificaPDC1.TabIndex = 40
        '
        'CtrRisultati_Titolo2
        '
        Me.CtrRisultati_Titolo2.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo2.Location = New System.Drawing.Point(0, 273)
        Me.CtrRisultati_Titolo2.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrRisultati_Titolo2.Name = "CtrRisultati_Titolo2"
        Me.CtrRisultati_Titolo2.Size = New System.Drawing.Size(920, 53)
        Me.CtrRisultati_Titolo2.TabIndex = 43
        Me.CtrRisultati_Titolo2.Titolo = "Potenza richiesta alla pompa di calore"
        '
        'CtrRisultati_PDC1
        '
        Me.CtrRisultati_PDC1.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_PDC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_PDC1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_PDC1.Location = New System.Drawing.Point(0, 0)
        Me.CtrRisultati_PDC1.Name = "CtrRisultati_PDC1"
        Me.CtrRisultati_PDC1.Size = New System.Drawing.Size(920, 273)
        Me.CtrRisultati_PDC1.TabIndex = 38
        '
        'PanelCalcolo
        '
        Me.PanelCalcolo.BackColor = System.Drawing.Color.Silver
        Me.PanelCalcolo.Controls.Add(Me.Panel1)
        Me.PanelCalcolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCalcolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelCalcolo.Name = "PanelCalcolo"
        Me.PanelCalcolo.Padding = New System.Windows.Forms.Padding(140, 50, 140, 0)
        Me.PanelCalcolo.Size = New System.Drawing.Size(1200, 800)
        Me.PanelCalcolo.TabIndex = 36
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(140, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(920, 750)
        Me.Panel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(405, 353)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "calcolo in corso..."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgressBar1.Location = New System.Drawing.Point(273, 378)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(375, 20)
        Me.ProgressBar1.TabIndex = 0
        '
        'PanelMain
        '
        Me.PanelMain.AutoSize = True
        Me.PanelMain.BackColor = System.Drawing.Color.Silver
        Me.PanelMain.Controls.Add(Me.PanelRisultati)
        Me.PanelMain.Controls.Add(Me.CtrRisultati_Titolo4)
        Me.PanelMain.Controls.Add(Me.PanelGeneratori)
        Me.PanelMain.Controls.Add(Me.PanelTitolo)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 800)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Padding = New System.Windows.Forms.Padding(140, 0, 140, 0)
        Me.PanelMain.Size = New System.Drawing.Size(1200, 3629)
        Me.PanelMain.TabIndex = 47
        Me.PanelMain.Visible = False
        '
        'CtrRisultati_Titolo4
        '
        Me.CtrRisultati_Titolo4.BackColor = System.Drawing.Color.White
        Me.CtrRisultati_Titolo4.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrRisultati_Titolo4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrRisultati_Titolo4.Location = New System.Drawing.Point(140, 135)
        Me.CtrRisultati_Titolo4.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrRisultati_Titolo4.Name = "CtrRisultati_Titolo4"
        Me.CtrRisultati_Titolo4.Size = New System.Drawing.Size(920, 43)
        Me.CtrRisultati_Titolo4.TabIndex = 46
        Me.CtrRisultati_Titolo4.Titolo = "Riepilogo"
        '
        'Chart1
        '
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Chart1.Location = New System.Drawing.Point(0, 4429)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(1200, 233)
        Me.Chart1.SuppressExceptions = True
        Me.Chart1.TabIndex = 48
        Me.Chart1.Text = "Chart1"
        Me.Chart1.Visible = False
        '
        'ctrCalcolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelCalcolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrCalcolo"
        Me.Size = New System.Drawing.Size(1200, 1409)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelGeneratori.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelRisultati.ResumeLayout(False)
        Me.PanelRisultati.PerformLayout()
        Me.PanelCalcolo.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents PanelGeneratori As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CtrRisultati_PDC1 As PDC.ctrRisultati_PDC
    Friend WithEvents CtrRisultati_154591 As PDC.ctrRisultati_15459
    Friend WithEvents CtrRisultati_VerificaPDC1 As PDC.ctrRisultati_VerificaPDC
    Friend WithEvents CtrRisultati_VerificaTerminali1 As PDC.ctrRisultati_VerificaTerminali
    Friend WithEvents CtrRisultati_Titolo1 As ctrRisultati_Titolo
    Friend WithEvents CtrRisultati_Titolo2 As ctrRisultati_Titolo
    Friend WithEvents tioloVerificaCarichi As ctrRisultati_Titolo
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents PanelCalcolo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CtrRisultati_Locali1 As PDC.ctrRisultati_Locali
    Friend WithEvents PanelCuscinoLocali As System.Windows.Forms.Panel
    Friend WithEvents CtrRisultati_Titolo4 As PDC.ctrRisultati_Titolo
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelTabPDC5 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC4 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC3 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC2 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC1 As System.Windows.Forms.Panel
    Friend WithEvents btnTabPDC5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents titoloVerificaTerminali As PDC.ctrRisultati_Titolo
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtrRisultati_VerificaFanCoils1 As PDC.ctrRisultati_VerificaFanCoils
    Friend WithEvents CtrRisultati_VerificaPannelli1 As PDC.ctrRisultati_VerificaPannelli
    Friend WithEvents CtrRisultati_VerificaDiretti1 As PDC.ctrRisultati_VerificaDiretti
    Friend WithEvents CtrRisultati_Gaia1 As PDC.ctrRisultati_Gaia
    Friend WithEvents CtrRisultati_Titolo3 As PDC.ctrRisultati_Titolo
    Friend WithEvents CtrRisultati_ACS1 As PDC.ctrRisultati_ACS
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
End Class

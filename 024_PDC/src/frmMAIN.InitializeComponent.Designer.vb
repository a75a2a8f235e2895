Partial Class frmMAIN
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMAIN))
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.PanelInputInterno = New System.Windows.Forms.Panel()
        Me.PanelInputInterno2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnTabAiuto = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTabFile = New System.Windows.Forms.Panel()
        Me.pnlTabStampa = New System.Windows.Forms.Panel()
        Me.btnTabFile = New DevComponents.DotNetBar.ButtonX()
        Me.btnFileNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFileApri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFileRecenti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFileSalva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnFileSalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnTabStampa = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTabTerminali = New System.Windows.Forms.Panel()
        Me.pnlTabProfili = New System.Windows.Forms.Panel()
        Me.pnlTabPDC = New System.Windows.Forms.Panel()
        Me.pnlTabInvolucro = New System.Windows.Forms.Panel()
        Me.pnlTabCalcolo = New System.Windows.Forms.Panel()
        Me.pnlTabStrutture = New System.Windows.Forms.Panel()
        Me.pnlTabDati = New System.Windows.Forms.Panel()
        Me.btnTabCalcolo = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabTerminali = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabProfili = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabStrutture = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabDati = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabInvolucro = New DevComponents.DotNetBar.ButtonX()
        Me.CtrStepper1 = New PDC.ctrStepper()
        Me.PanelInput = New System.Windows.Forms.Panel()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarSave_Esci = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Licenza = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Note = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_VideoCORSO = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Condividi = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ImportaIFC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Importagbxml = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ImportaDXF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNomeEConverti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNomeEAvvia = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_SalvaConNome = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Salva = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_ApriRecenti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Apri = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarSave_Nuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnToolbarStampa = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarDocFoto = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarApri = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbarNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnToolbar_File = New DevComponents.DotNetBar.ButtonX()
        Me.PanelToolbar1 = New System.Windows.Forms.Panel()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.PanelAiuto = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelInputInterno.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelInput.SuspendLayout()
        Me.PanelToolbar1.SuspendLayout()
        Me.PanelToolbar.SuspendLayout()
        Me.PanelAiuto.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.FocusCuesEnabled = False
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(42, 88)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.Symbol = ChrW(&HF053)
        Me.btnIndietro.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnIndietro.SymbolSize = 22.0!
        Me.btnIndietro.TabIndex = 7
        Me.btnIndietro.Visible = False
        '
        'PanelInputInterno
        '
        Me.PanelInputInterno.AutoSize = True
        Me.PanelInputInterno.BackColor = System.Drawing.Color.White
        Me.PanelInputInterno.Controls.Add(Me.PanelInputInterno2)
        Me.PanelInputInterno.Controls.Add(Me.Panel1)
        Me.PanelInputInterno.Controls.Add(Me.Panel2)
        Me.PanelInputInterno.Controls.Add(Me.CtrStepper1)
        Me.PanelInputInterno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInputInterno.Location = New System.Drawing.Point(42, 25)
        Me.PanelInputInterno.Name = "PanelInputInterno"
        Me.PanelInputInterno.Size = New System.Drawing.Size(962, 586)
        Me.PanelInputInterno.TabIndex = 6
        '
        'PanelInputInterno2
        '
        Me.PanelInputInterno2.AutoScroll = True
        Me.PanelInputInterno2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInputInterno2.Location = New System.Drawing.Point(0, 225)
        Me.PanelInputInterno2.Name = "PanelInputInterno2"
        Me.PanelInputInterno2.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.PanelInputInterno2.Size = New System.Drawing.Size(962, 361)
        Me.PanelInputInterno2.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 200)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(962, 25)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 165)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(962, 35)
        Me.Panel2.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 11
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabAiuto, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabFile, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabStampa, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabFile, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabStampa, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabTerminali, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabProfili, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabPDC, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabInvolucro, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabCalcolo, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabStrutture, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTabDati, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabCalcolo, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabTerminali, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabProfili, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabStrutture, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabDati, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabInvolucro, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(962, 35)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnTabAiuto
        '
        Me.btnTabAiuto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabAiuto.AutoSize = True
        Me.btnTabAiuto.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabAiuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabAiuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabAiuto.FocusCuesEnabled = False
        Me.btnTabAiuto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabAiuto.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabAiuto.Location = New System.Drawing.Point(920, 0)
        Me.btnTabAiuto.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabAiuto.Name = "btnTabAiuto"
        Me.btnTabAiuto.Size = New System.Drawing.Size(50, 30)
        Me.btnTabAiuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabAiuto.TabIndex = 17
        Me.btnTabAiuto.Text = "&Aiuto"
        '
        'pnlTabFile
        '
        Me.pnlTabFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabFile.Location = New System.Drawing.Point(0, 30)
        Me.pnlTabFile.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabFile.Name = "pnlTabFile"
        Me.pnlTabFile.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabFile.TabIndex = 16
        '
        'pnlTabStampa
        '
        Me.pnlTabStampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabStampa.Location = New System.Drawing.Point(820, 30)
        Me.pnlTabStampa.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabStampa.Name = "pnlTabStampa"
        Me.pnlTabStampa.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabStampa.TabIndex = 15
        '
        'btnTabFile
        '
        Me.btnTabFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabFile.FocusCuesEnabled = False
        Me.btnTabFile.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabFile.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabFile.Location = New System.Drawing.Point(0, 0)
        Me.btnTabFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabFile.Name = "btnTabFile"
        Me.btnTabFile.ShowSubItems = False
        Me.btnTabFile.Size = New System.Drawing.Size(100, 30)
        Me.btnTabFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabFile.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFileNuovo, Me.btnFileApri, Me.btnFileRecenti, Me.btnFileSalva, Me.btnFileSalvaConNome})
        Me.btnTabFile.TabIndex = 14
        Me.btnTabFile.Text = "File"
        '
        'btnFileNuovo
        '
        Me.btnFileNuovo.Name = "btnFileNuovo"
        Me.btnFileNuovo.Text = "Nuovo"
        '
        'btnFileApri
        '
        Me.btnFileApri.Name = "btnFileApri"
        Me.btnFileApri.Text = "Apri"
        '
        'btnFileRecenti
        '
        Me.btnFileRecenti.Name = "btnFileRecenti"
        Me.btnFileRecenti.Text = "Recenti"
        '
        'btnFileSalva
        '
        Me.btnFileSalva.Name = "btnFileSalva"
        Me.btnFileSalva.Text = "Salva"
        '
        'btnFileSalvaConNome
        '
        Me.btnFileSalvaConNome.Name = "btnFileSalvaConNome"
        Me.btnFileSalvaConNome.Text = "Salva con nome"
        '
        'btnTabStampa
        '
        Me.btnTabStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabStampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabStampa.FocusCuesEnabled = False
        Me.btnTabStampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabStampa.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabStampa.Location = New System.Drawing.Point(820, 0)
        Me.btnTabStampa.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabStampa.Name = "btnTabStampa"
        Me.btnTabStampa.Size = New System.Drawing.Size(100, 30)
        Me.btnTabStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabStampa.TabIndex = 13
        Me.btnTabStampa.Text = "Stampa"
        '
        'pnlTabTerminali
        '
        Me.pnlTabTerminali.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabTerminali.Location = New System.Drawing.Point(620, 30)
        Me.pnlTabTerminali.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabTerminali.Name = "pnlTabTerminali"
        Me.pnlTabTerminali.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabTerminali.TabIndex = 12
        '
        'pnlTabProfili
        '
        Me.pnlTabProfili.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabProfili.Location = New System.Drawing.Point(520, 30)
        Me.pnlTabProfili.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabProfili.Name = "pnlTabProfili"
        Me.pnlTabProfili.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabProfili.TabIndex = 11
        '
        'pnlTabPDC
        '
        Me.pnlTabPDC.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabPDC.Location = New System.Drawing.Point(400, 30)
        Me.pnlTabPDC.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabPDC.Name = "pnlTabPDC"
        Me.pnlTabPDC.Size = New System.Drawing.Size(120, 5)
        Me.pnlTabPDC.TabIndex = 10
        '
        'pnlTabInvolucro
        '
        Me.pnlTabInvolucro.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabInvolucro.Location = New System.Drawing.Point(300, 30)
        Me.pnlTabInvolucro.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabInvolucro.Name = "pnlTabInvolucro"
        Me.pnlTabInvolucro.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabInvolucro.TabIndex = 9
        '
        'pnlTabCalcolo
        '
        Me.pnlTabCalcolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabCalcolo.Location = New System.Drawing.Point(720, 30)
        Me.pnlTabCalcolo.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabCalcolo.Name = "pnlTabCalcolo"
        Me.pnlTabCalcolo.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabCalcolo.TabIndex = 8
        '
        'pnlTabStrutture
        '
        Me.pnlTabStrutture.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabStrutture.Location = New System.Drawing.Point(200, 30)
        Me.pnlTabStrutture.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabStrutture.Name = "pnlTabStrutture"
        Me.pnlTabStrutture.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabStrutture.TabIndex = 7
        '
        'pnlTabDati
        '
        Me.pnlTabDati.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabDati.Location = New System.Drawing.Point(100, 30)
        Me.pnlTabDati.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTabDati.Name = "pnlTabDati"
        Me.pnlTabDati.Size = New System.Drawing.Size(100, 5)
        Me.pnlTabDati.TabIndex = 0
        '
        'btnTabCalcolo
        '
        Me.btnTabCalcolo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabCalcolo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabCalcolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabCalcolo.FocusCuesEnabled = False
        Me.btnTabCalcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabCalcolo.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabCalcolo.Location = New System.Drawing.Point(720, 0)
        Me.btnTabCalcolo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabCalcolo.Name = "btnTabCalcolo"
        Me.btnTabCalcolo.Size = New System.Drawing.Size(100, 30)
        Me.btnTabCalcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabCalcolo.TabIndex = 6
        Me.btnTabCalcolo.Text = "Calcolo"
        '
        'btnTabTerminali
        '
        Me.btnTabTerminali.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabTerminali.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabTerminali.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabTerminali.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabTerminali.FocusCuesEnabled = False
        Me.btnTabTerminali.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabTerminali.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabTerminali.Location = New System.Drawing.Point(620, 0)
        Me.btnTabTerminali.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabTerminali.Name = "btnTabTerminali"
        Me.btnTabTerminali.Size = New System.Drawing.Size(100, 30)
        Me.btnTabTerminali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabTerminali.TabIndex = 5
        Me.btnTabTerminali.Text = "Terminali"
        '
        'btnTabProfili
        '
        Me.btnTabProfili.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabProfili.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabProfili.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabProfili.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabProfili.FocusCuesEnabled = False
        Me.btnTabProfili.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabProfili.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabProfili.Location = New System.Drawing.Point(520, 0)
        Me.btnTabProfili.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabProfili.Name = "btnTabProfili"
        Me.btnTabProfili.Size = New System.Drawing.Size(100, 30)
        Me.btnTabProfili.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabProfili.TabIndex = 4
        Me.btnTabProfili.Text = "Profili"
        '
        'btnTabPDC
        '
        Me.btnTabPDC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabPDC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabPDC.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC.FocusCuesEnabled = False
        Me.btnTabPDC.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabPDC.Location = New System.Drawing.Point(400, 0)
        Me.btnTabPDC.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC.Name = "btnTabPDC"
        Me.btnTabPDC.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC.TabIndex = 3
        Me.btnTabPDC.Text = "Pompe di calore"
        '
        'btnTabStrutture
        '
        Me.btnTabStrutture.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabStrutture.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabStrutture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabStrutture.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabStrutture.FocusCuesEnabled = False
        Me.btnTabStrutture.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabStrutture.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabStrutture.Location = New System.Drawing.Point(200, 0)
        Me.btnTabStrutture.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabStrutture.Name = "btnTabStrutture"
        Me.btnTabStrutture.Size = New System.Drawing.Size(100, 30)
        Me.btnTabStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabStrutture.TabIndex = 2
        Me.btnTabStrutture.Text = "Strutture"
        '
        'btnTabDati
        '
        Me.btnTabDati.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabDati.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabDati.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabDati.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabDati.FocusCuesEnabled = False
        Me.btnTabDati.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabDati.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabDati.Location = New System.Drawing.Point(100, 0)
        Me.btnTabDati.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabDati.Name = "btnTabDati"
        Me.btnTabDati.Size = New System.Drawing.Size(100, 30)
        Me.btnTabDati.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabDati.TabIndex = 1
        Me.btnTabDati.Text = "Dati generali"
        '
        'btnTabInvolucro
        '
        Me.btnTabInvolucro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabInvolucro.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnTabInvolucro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTabInvolucro.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabInvolucro.FocusCuesEnabled = False
        Me.btnTabInvolucro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabInvolucro.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnTabInvolucro.Location = New System.Drawing.Point(300, 0)
        Me.btnTabInvolucro.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabInvolucro.Name = "btnTabInvolucro"
        Me.btnTabInvolucro.Size = New System.Drawing.Size(100, 30)
        Me.btnTabInvolucro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabInvolucro.TabIndex = 0
        Me.btnTabInvolucro.Text = "Involucro"
        '
        'CtrStepper1
        '
        Me.CtrStepper1.BackColor = System.Drawing.Color.White
        Me.CtrStepper1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrStepper1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrStepper1.Location = New System.Drawing.Point(0, 0)
        Me.CtrStepper1.Name = "CtrStepper1"
        Me.CtrStepper1.nStep = 1
        Me.CtrStepper1.Size = New System.Drawing.Size(962, 165)
        Me.CtrStepper1.SottoTitolo = "Descrizione dell'edificio"
        Me.CtrStepper1.TabIndex = 0
        Me.CtrStepper1.Titolo = "Dati generali"
        Me.CtrStepper1.Visible = False
        '
        'PanelInput
        '
        Me.PanelInput.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelInput.Controls.Add(Me.btnIndietro)
        Me.PanelInput.Controls.Add(Me.btnAvanti)
        Me.PanelInput.Controls.Add(Me.PanelInputInterno)
        Me.PanelInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInput.Location = New System.Drawing.Point(47, 0)
        Me.PanelInput.Name = "PanelInput"
        Me.PanelInput.Padding = New System.Windows.Forms.Padding(42, 25, 42, 0)
        Me.PanelInput.Size = New System.Drawing.Size(1290, 843)
        Me.PanelInput.TabIndex = 7
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAvanti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAvanti.FocusCuesEnabled = False
        Me.btnAvanti.Location = New System.Drawing.Point(249, 21)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(42, 88)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.Symbol = ChrW(&HF054)
        Me.btnAvanti.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnAvanti.SymbolSize = 22.0!
        Me.btnAvanti.TabIndex = 0
        Me.btnAvanti.Visible = False
        '
        'btnToolbarSave_Esci
        '
        Me.btnToolbarSave_Esci.Name = "btnToolbarSave_Esci"
        Me.btnToolbarSave_Esci.Text = "Esci"
        '
        'btnToolbarSave_Licenza
        '
        Me.btnToolbarSave_Licenza.BeginGroup = True
        Me.btnToolbarSave_Licenza.Name = "btnToolbarSave_Licenza"
        Me.btnToolbarSave_Licenza.Text = "Licenza"
        '
        'btnToolbarSave_Note
        '
        Me.btnToolbarSave_Note.Name = "btnToolbarSave_Note"
        Me.btnToolbarSave_Note.Text = "Note"
        '
        'btnToolbarSave_VideoCORSO
        '
        Me.btnToolbarSave_VideoCORSO.Name = "btnToolbarSave_VideoCORSO"
        Me.btnToolbarSave_VideoCORSO.Text = "VideoCORSO"
        '
        'btnToolbarSave_Condividi
        '
        Me.btnToolbarSave_Condividi.Name = "btnToolbarSave_Condividi"
        Me.btnToolbarSave_Condividi.Text = "Condividi"
        '
        'btnToolbarSave_ImportaIFC
        '
        Me.btnToolbarSave_ImportaIFC.Name = "btnToolbarSave_ImportaIFC"
        Me.btnToolbarSave_ImportaIFC.Text = "Importa l'involucro da un file IFC"
        '
        'btnToolbarSave_Importagbxml
        '
        Me.btnToolbarSave_Importagbxml.Name = "btnToolbarSave_Importagbxml"
        Me.btnToolbarSave_Importagbxml.Text = "Importa l'involucro da un file gbXML"
        '
        'btnToolbarSave_ImportaDXF
        '
        Me.btnToolbarSave_ImportaDXF.Name = "btnToolbarSave_ImportaDXF"
        Me.btnToolbarSave_ImportaDXF.Text = "Importa lo sfondo da un file DXF/DWG"
        '
        'btnToolbarSave_SalvaConNomeEConverti
        '
        Me.btnToolbarSave_SalvaConNomeEConverti.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnToolbarSave_SalvaConNomeEConverti.Name = "btnToolbarSave_SalvaConNomeEConverti"
        Me.btnToolbarSave_SalvaConNomeEConverti.Symbol = "59513"
        Me.btnToolbarSave_SalvaConNomeEConverti.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnToolbarSave_SalvaConNomeEConverti.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave_SalvaConNomeEConverti.Text = "Esporta per APE o Legge 10"
        '
        'btnToolbarSave_SalvaConNomeEAvvia
        '
        Me.btnToolbarSave_SalvaConNomeEAvvia.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnToolbarSave_SalvaConNomeEAvvia.Name = "btnToolbarSave_SalvaConNomeEAvvia"
        Me.btnToolbarSave_SalvaConNomeEAvvia.Text = "Crea una copia e avvia TERMOLOG PDC Smart"
        '
        'btnToolbarSave_SalvaConNome
        '
        Me.btnToolbarSave_SalvaConNome.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnToolbarSave_SalvaConNome.Name = "btnToolbarSave_SalvaConNome"
        Me.btnToolbarSave_SalvaConNome.Text = "Salva con nome..."
        '
        'btnToolbarSave_Salva
        '
        Me.btnToolbarSave_Salva.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnToolbarSave_Salva.Name = "btnToolbarSave_Salva"
        Me.btnToolbarSave_Salva.Symbol = "57697"
        Me.btnToolbarSave_Salva.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnToolbarSave_Salva.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave_Salva.Text = "Salva"
        '
        'btnToolbarSave_ApriRecenti
        '
        Me.btnToolbarSave_ApriRecenti.Name = "btnToolbarSave_ApriRecenti"
        Me.btnToolbarSave_ApriRecenti.Text = "Apri recenti"
        '
        'btnToolbarSave_Apri
        '
        Me.btnToolbarSave_Apri.Name = "btnToolbarSave_Apri"
        Me.btnToolbarSave_Apri.Text = "Apri"
        '
        'btnToolbarSave_Nuovo
        '
        Me.btnToolbarSave_Nuovo.Name = "btnToolbarSave_Nuovo"
        Me.btnToolbarSave_Nuovo.Text = "Nuovo"
        '
        'btnToolbarStampa
        '
        Me.btnToolbarStampa.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarStampa.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbarStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarStampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbarStampa.FocusCuesEnabled = False
        Me.btnToolbarStampa.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbarStampa.Image = My.Resources.Resources.Print
        Me.btnToolbarStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbarStampa.Location = New System.Drawing.Point(4, 215)
        Me.btnToolbarStampa.Name = "btnToolbarStampa"
        Me.btnToolbarStampa.ShowSubItems = False
        Me.btnToolbarStampa.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbarStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarStampa.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarStampa.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarStampa.SymbolSize = 22.0!
        Me.btnToolbarStampa.TabIndex = 13
        '
        'btnToolbarDocFoto
        '
        Me.btnToolbarDocFoto.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarDocFoto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarDocFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbarDocFoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarDocFoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbarDocFoto.FocusCuesEnabled = False
        Me.btnToolbarDocFoto.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbarDocFoto.Image = My.Resources.Resources.Compila
        Me.btnToolbarDocFoto.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbarDocFoto.Location = New System.Drawing.Point(4, 172)
        Me.btnToolbarDocFoto.Name = "btnToolbarDocFoto"
        Me.btnToolbarDocFoto.ShowSubItems = False
        Me.btnToolbarDocFoto.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbarDocFoto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarDocFoto.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarDocFoto.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarDocFoto.SymbolSize = 22.0!
        Me.btnToolbarDocFoto.TabIndex = 16
        '
        'btnToolbarSave
        '
        Me.btnToolbarSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbarSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarSave.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbarSave.FocusCuesEnabled = False
        Me.btnToolbarSave.Image = My.Resources.Resources.Salva
        Me.btnToolbarSave.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbarSave.Location = New System.Drawing.Point(4, 129)
        Me.btnToolbarSave.Name = "btnToolbarSave"
        Me.btnToolbarSave.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbarSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarSave.SubItemsExpandWidth = 20
        Me.btnToolbarSave.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarSave.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarSave.SymbolSize = 22.0!
        Me.btnToolbarSave.TabIndex = 5
        '
        'btnToolbarApri
        '
        Me.btnToolbarApri.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarApri.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarApri.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbarApri.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarApri.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbarApri.FocusCuesEnabled = False
        Me.btnToolbarApri.Image = My.Resources.Resources.Apri
        Me.btnToolbarApri.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbarApri.Location = New System.Drawing.Point(4, 86)
        Me.btnToolbarApri.Name = "btnToolbarApri"
        Me.btnToolbarApri.ShowSubItems = False
        Me.btnToolbarApri.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbarApri.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarApri.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarApri.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarApri.SymbolSize = 22.0!
        Me.btnToolbarApri.TabIndex = 4
        '
        'btnToolbarNuovo
        '
        Me.btnToolbarNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbarNuovo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbarNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbarNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbarNuovo.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbarNuovo.FocusCuesEnabled = False
        Me.btnToolbarNuovo.Image = My.Resources.Resources.Nuovo
        Me.btnToolbarNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbarNuovo.Location = New System.Drawing.Point(4, 43)
        Me.btnToolbarNuovo.Name = "btnToolbarNuovo"
        Me.btnToolbarNuovo.ShowSubItems = False
        Me.btnToolbarNuovo.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbarNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbarNuovo.SymbolColor = System.Drawing.Color.White
        Me.btnToolbarNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbarNuovo.TabIndex = 3
        '
        'btnToolbar_File
        '
        Me.btnToolbar_File.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnToolbar_File.AutoExpandOnClick = True
        Me.btnToolbar_File.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnToolbar_File.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnToolbar_File.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnToolbar_File.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToolbar_File.FocusCuesEnabled = False
        Me.btnToolbar_File.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnToolbar_File.Image = My.Resources.Resources.Open_menu
        Me.btnToolbar_File.ImagePosition = DevComponents.DotNetBar.eImagePosition.[Overlay]
        Me.btnToolbar_File.Location = New System.Drawing.Point(4, 0)
        Me.btnToolbar_File.Name = "btnToolbar_File"
        Me.btnToolbar_File.ShowSubItems = False
        Me.btnToolbar_File.Size = New System.Drawing.Size(43, 43)
        Me.btnToolbar_File.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnToolbar_File.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnToolbarSave_Nuovo, Me.btnToolbarSave_Apri, Me.btnToolbarSave_ApriRecenti, Me.btnToolbarSave_Salva, Me.btnToolbarSave_SalvaConNome, Me.btnToolbarSave_SalvaConNomeEAvvia, Me.btnToolbarSave_SalvaConNomeEConverti, Me.btnToolbarSave_ImportaDXF, Me.btnToolbarSave_Importagbxml, Me.btnToolbarSave_ImportaIFC, Me.btnToolbarSave_Condividi, Me.btnToolbarSave_VideoCORSO, Me.btnToolbarSave_Note, Me.btnToolbarSave_Licenza, Me.btnToolbarSave_Esci})
        Me.btnToolbar_File.SymbolColor = System.Drawing.Color.White
        Me.btnToolbar_File.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnToolbar_File.SymbolSize = 22.0!
        Me.btnToolbar_File.TabIndex = 17
        '
        'PanelToolbar1
        '
        Me.PanelToolbar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarStampa)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarDocFoto)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarSave)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarApri)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbarNuovo)
        Me.PanelToolbar1.Controls.Add(Me.btnToolbar_File)
        Me.PanelToolbar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelToolbar1.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbar1.Name = "PanelToolbar1"
        Me.PanelToolbar1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 2)
        Me.PanelToolbar1.Size = New System.Drawing.Size(47, 641)
        Me.PanelToolbar1.TabIndex = 0
        '
        'PanelToolbar
        '
        Me.PanelToolbar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PanelToolbar.Controls.Add(Me.PanelToolbar1)
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelToolbar.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Size = New System.Drawing.Size(47, 641)
        Me.PanelToolbar.TabIndex = 6
        Me.PanelToolbar.Visible = False
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(23, Byte), Integer)))
        '
        'PanelBottom
        '
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(47, 611)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1046, 30)
        Me.PanelBottom.TabIndex = 0
        '
        'PanelAiuto
        '
        Me.PanelAiuto.BackColor = System.Drawing.Color.White
        Me.PanelAiuto.Controls.Add(Me.Panel3)
        Me.PanelAiuto.Controls.Add(Me.Line1)
        Me.PanelAiuto.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelAiuto.Location = New System.Drawing.Point(608, 0)
        Me.PanelAiuto.Name = "PanelAiuto"
        Me.PanelAiuto.Size = New System.Drawing.Size(485, 611)
        Me.PanelAiuto.TabIndex = 8
        Me.PanelAiuto.Visible = False
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.SymbolBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(2, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(483, 28)
        Me.Panel3.TabIndex = 1
        '
        'SymbolBox1
        '
        Me.SymbolBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Location = New System.Drawing.Point(448, 2)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(34, 23)
        Me.SymbolBox1.Symbol = "57676"
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.TabIndex = 0
        Me.SymbolBox1.Text = "SymbolBox1"
        Me.ToolTip1.SetToolTip(Me.SymbolBox1, "Chiudi questa finestra di Aiuto")
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(2, 611)
        Me.Line1.TabIndex = 0
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'frmMAIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.CaptionBarHeight = 36
        Me.ClientSize = New System.Drawing.Size(1337, 873)
        Me.Controls.Add(Me.PanelAiuto)
        Me.Controls.Add(Me.PanelInput)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMAIN"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDC Smart"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelInputInterno.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelInput.ResumeLayout(False)
        Me.PanelInput.PerformLayout()
        Me.PanelToolbar1.ResumeLayout(False)
        Me.PanelToolbar.ResumeLayout(False)
        Me.PanelAiuto.ResumeLayout(False)
        Me.PanelAiuto.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

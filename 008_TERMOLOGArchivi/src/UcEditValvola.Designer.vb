<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditValvola
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditValvola))
        Me.TabControl = New Syncfusion.Windows.Forms.Tools.TabControlAdv()
        Me.TabPageScheda = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTmax = New RensaTra.Controlli.LogicalTextBox()
        Me.txtTmin = New RensaTra.Controlli.LogicalTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNominale = New RensaTra.Controlli.LogicalTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTaratura = New RensaTra.Controlli.LogicalTextBox()
        Me.txtChiusura = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSovrap = New RensaTra.Controlli.LogicalTextBox()
        Me.txtScarto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEfflusso = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtScarico = New RensaTra.Controlli.LogicalTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPotenza = New RensaTra.Controlli.LogicalTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPED = New RensaTra.Controlli.LogicalTextBox()
        Me.grpAttacchi = New System.Windows.Forms.GroupBox()
        Me.tblDati = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblPum = New System.Windows.Forms.Label()
        Me.lblVinitum = New System.Windows.Forms.Label()
        Me.lblVinit = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.lblCum = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        Me.lblPP = New System.Windows.Forms.Label()
        Me.lblPPum = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtAltezza = New RensaTra.Controlli.LogicalTextBox()
        Me.txtPeso = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbEntrata = New System.Windows.Forms.ComboBox()
        Me.txtEntrataMin = New RensaTra.Controlli.LogicalTextBox()
        Me.txtUscitaMin = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbUscita = New System.Windows.Forms.ComboBox()
        Me.chkPreferito = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCodice = New RensaTra.Controlli.LogicalTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtModello = New RensaTra.Controlli.LogicalTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pictureBox = New RensaTra.Controlli.LogicalPictureBox()
        Me.lookupProduttore = New TERMOLOG.Archivi.Lookup.LookupProduttori()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPageDoc = New Syncfusion.Windows.Forms.Tools.TabPageAdv()
        Me.panelDocumenti = New RensaTra.Paragrafo.UcParagrafi()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPageScheda.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpAttacchi.SuspendLayout()
        Me.tblDati.SuspendLayout()
        Me.TabPageDoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.AdjustTopGap = 2
        Me.TabControl.BeforeTouchSize = New System.Drawing.Size(740, 512)
        Me.TabControl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabControl.Controls.Add(Me.TabPageScheda)
        Me.TabControl.Controls.Add(Me.TabPageDoc)
        Me.TabControl.InactiveTabColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.TabControl.Name = "TabControl"
        Me.TabControl.TabPanelBackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererDockingWhidbey)
        '
        'TabPageScheda
        '
        Me.TabPageScheda.Controls.Add(Me.grpDati)
        Me.TabPageScheda.Controls.Add(Me.txtPED)
        Me.TabPageScheda.Controls.Add(Me.grpAttacchi)
        Me.TabPageScheda.Controls.Add(Me.chkPreferito)
        Me.TabPageScheda.Controls.Add(Me.Label5)
        Me.TabPageScheda.Controls.Add(Me.txtCodice)
        Me.TabPageScheda.Controls.Add(Me.Label4)
        Me.TabPageScheda.Controls.Add(Me.txtModello)
        Me.TabPageScheda.Controls.Add(Me.Label3)
        Me.TabPageScheda.Controls.Add(Me.txtNome)
        Me.TabPageScheda.Controls.Add(Me.Label2)
        Me.TabPageScheda.Controls.Add(Me.pictureBox)
        Me.TabPageScheda.Controls.Add(Me.lookupProduttore)
        Me.TabPageScheda.Controls.Add(Me.Label1)
        Me.TabPageScheda.Image = Nothing
        Me.TabPageScheda.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageScheda, "TabPageScheda")
        Me.TabPageScheda.Name = "TabPageScheda"
        Me.TabPageScheda.ShowCloseButton = False
        Me.TabPageScheda.ThemesEnabled = False
        '
        'grpDati
        '
        resources.ApplyResources(Me.grpDati, "grpDati")
        Me.grpDati.Controls.Add(Me.TableLayoutPanel1)
        Me.grpDati.Name = "grpDati"
        Me.grpDati.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label24, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label23, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label25, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTmax, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTmin, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNominale, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTaratura, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtChiusura, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSovrap, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtScarto, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEfflusso, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtScarico, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPotenza, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label19, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtTmax
        '
        Me.txtTmax.AutoValidazione = True
        Me.txtTmax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtTmax, "txtTmax")
        Me.txtTmax.Name = "txtTmax"
        Me.txtTmax.Nullabile = True
        Me.txtTmax.NumeroDecimali = 3
        Me.txtTmax.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtTmax.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTmax.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtTmax.ValoreMaxValidazione = 1000.0R
        Me.txtTmax.ValoreMinValidazione = -1000.0R
        '
        'txtTmin
        '
        Me.txtTmin.AutoValidazione = True
        Me.txtTmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTmin.IsRequired = True
        resources.ApplyResources(Me.txtTmin, "txtTmin")
        Me.txtTmin.Name = "txtTmin"
        Me.txtTmin.Nullabile = True
        Me.txtTmin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtTmin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTmin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtTmin.ValoreMaxValidazione = 1000.0R
        Me.txtTmin.ValoreMinValidazione = -1000.0R
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtNominale
        '
        Me.txtNominale.AutoValidazione = True
        Me.txtNominale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNominale.IsRequired = True
        resources.ApplyResources(Me.txtNominale, "txtNominale")
        Me.txtNominale.Name = "txtNominale"
        Me.txtNominale.NumeroDecimali = 3
        Me.txtNominale.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtNominale.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNominale.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtNominale.ValoreMaxValidazione = 999999.999R
        Me.txtNominale.ValoreMinValidazione = 0.0R
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtTaratura
        '
        Me.txtTaratura.AutoValidazione = True
        Me.txtTaratura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTaratura.IsRequired = True
        resources.ApplyResources(Me.txtTaratura, "txtTaratura")
        Me.txtTaratura.Name = "txtTaratura"
        Me.txtTaratura.NumeroDecimali = 3
        Me.txtTaratura.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtTaratura.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtTaratura.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtTaratura.ValoreMaxValidazione = 999999.999R
        Me.txtTaratura.ValoreMinValidazione = 0.0R
        '
        'txtChiusura
        '
        Me.txtChiusura.AutoValidazione = True
        Me.txtChiusura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtChiusura.IsRequired = True
        resources.ApplyResources(Me.txtChiusura, "txtChiusura")
        Me.txtChiusura.Name = "txtChiusura"
        Me.txtChiusura.NumeroDecimali = 3
        Me.txtChiusura.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtChiusura.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtChiusura.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtChiusura.ValoreMaxValidazione = 999999.999R
        Me.txtChiusura.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtSovrap
        '
        Me.txtSovrap.AutoValidazione = True
        Me.txtSovrap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtSovrap, "txtSovrap")
        Me.txtSovrap.Name = "txtSovrap"
        Me.txtSovrap.NumeroDecimali = 0
        Me.txtSovrap.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtSovrap.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtSovrap.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtSovrap.ValoreMaxValidazione = 100.0R
        Me.txtSovrap.ValoreMinValidazione = 0.0R
        '
        'txtScarto
        '
        Me.txtScarto.AutoValidazione = True
        Me.txtScarto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtScarto, "txtScarto")
        Me.txtScarto.Name = "txtScarto"
        Me.txtScarto.NumeroDecimali = 0
        Me.txtScarto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtScarto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtScarto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtScarto.ValoreMaxValidazione = 100.0R
        Me.txtScarto.ValoreMinValidazione = 0.0R
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txtEfflusso
        '
        Me.txtEfflusso.AutoValidazione = True
        Me.txtEfflusso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEfflusso.IsRequired = True
        resources.ApplyResources(Me.txtEfflusso, "txtEfflusso")
        Me.txtEfflusso.Name = "txtEfflusso"
        Me.txtEfflusso.NumeroDecimali = 3
        Me.txtEfflusso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtEfflusso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtEfflusso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtEfflusso.ValoreMaxValidazione = 1.0R
        Me.txtEfflusso.ValoreMinValidazione = 0.0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtScarico
        '
        Me.txtScarico.AutoValidazione = True
        Me.txtScarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtScarico.IsRequired = True
        resources.ApplyResources(Me.txtScarico, "txtScarico")
        Me.txtScarico.Name = "txtScarico"
        Me.txtScarico.NumeroDecimali = 3
        Me.txtScarico.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtScarico.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtScarico.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtScarico.ValoreMaxValidazione = 999999.999R
        Me.txtScarico.ValoreMinValidazione = 0.0R
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtPotenza
        '
        Me.txtPotenza.AutoValidazione = True
        Me.txtPotenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPotenza.IsRequired = True
        resources.ApplyResources(Me.txtPotenza, "txtPotenza")
        Me.txtPotenza.Name = "txtPotenza"
        Me.txtPotenza.NumeroDecimali = 3
        Me.txtPotenza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtPotenza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPotenza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtPotenza.ValoreMaxValidazione = 999999.999R
        Me.txtPotenza.ValoreMinValidazione = 0.0R
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtPED
        '
        resources.ApplyResources(Me.txtPED, "txtPED")
        Me.txtPED.AutoValidazione = True
        Me.txtPED.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPED.Name = "txtPED"
        Me.txtPED.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtPED.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPED.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.txtPED.ValoreMaxValidazione = 0.0R
        Me.txtPED.ValoreMinValidazione = 0.0R
        '
        'grpAttacchi
        '
        resources.ApplyResources(Me.grpAttacchi, "grpAttacchi")
        Me.grpAttacchi.Controls.Add(Me.tblDati)
        Me.grpAttacchi.Name = "grpAttacchi"
        Me.grpAttacchi.TabStop = False
        '
        'tblDati
        '
        resources.ApplyResources(Me.tblDati, "tblDati")
        Me.tblDati.Controls.Add(Me.Label20, 2, 2)
        Me.tblDati.Controls.Add(Me.Label26, 3, 1)
        Me.tblDati.Controls.Add(Me.lblPum, 5, 1)
        Me.tblDati.Controls.Add(Me.lblVinitum, 2, 1)
        Me.tblDati.Controls.Add(Me.lblVinit, 0, 2)
        Me.tblDati.Controls.Add(Me.lblC, 0, 0)
        Me.tblDati.Controls.Add(Me.lblCum, 2, 0)
        Me.tblDati.Controls.Add(Me.Label31, 5, 2)
        Me.tblDati.Controls.Add(Me.lblP, 3, 0)
        Me.tblDati.Controls.Add(Me.lblPP, 0, 1)
        Me.tblDati.Controls.Add(Me.lblPPum, 5, 0)
        Me.tblDati.Controls.Add(Me.Label28, 3, 2)
        Me.tblDati.Controls.Add(Me.txtAltezza, 1, 2)
        Me.tblDati.Controls.Add(Me.txtPeso, 4, 2)
        Me.tblDati.Controls.Add(Me.cmbEntrata, 1, 0)
        Me.tblDati.Controls.Add(Me.txtEntrataMin, 4, 0)
        Me.tblDati.Controls.Add(Me.txtUscitaMin, 4, 1)
        Me.tblDati.Controls.Add(Me.cmbUscita, 1, 1)
        Me.tblDati.Name = "tblDati"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'lblPum
        '
        resources.ApplyResources(Me.lblPum, "lblPum")
        Me.lblPum.Name = "lblPum"
        '
        'lblVinitum
        '
        resources.ApplyResources(Me.lblVinitum, "lblVinitum")
        Me.lblVinitum.Name = "lblVinitum"
        '
        'lblVinit
        '
        resources.ApplyResources(Me.lblVinit, "lblVinit")
        Me.lblVinit.Name = "lblVinit"
        '
        'lblC
        '
        resources.ApplyResources(Me.lblC, "lblC")
        Me.lblC.Name = "lblC"
        '
        'lblCum
        '
        resources.ApplyResources(Me.lblCum, "lblCum")
        Me.lblCum.Name = "lblCum"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'lblP
        '
        resources.ApplyResources(Me.lblP, "lblP")
        Me.lblP.Name = "lblP"
        '
        'lblPP
        '
        resources.ApplyResources(Me.lblPP, "lblPP")
        Me.lblPP.Name = "lblPP"
        '
        'lblPPum
        '
        resources.ApplyResources(Me.lblPPum, "lblPPum")
        Me.lblPPum.Name = "lblPPum"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'txtAltezza
        '
        Me.txtAltezza.AutoValidazione = True
        Me.txtAltezza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtAltezza, "txtAltezza")
        Me.txtAltezza.Name = "txtAltezza"
        Me.txtAltezza.Nullabile = True
        Me.txtAltezza.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtAltezza.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtAltezza.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtAltezza.ValoreMaxValidazione = 999999.99R
        Me.txtAltezza.ValoreMinValidazione = 0.0R
        '
        'txtPeso
        '
        Me.txtPeso.AutoValidazione = True
        Me.txtPeso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtPeso, "txtPeso")
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Nullabile = True
        Me.txtPeso.NumeroDecimali = 3
        Me.txtPeso.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtPeso.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtPeso.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtPeso.ValoreMaxValidazione = 1.0R
        Me.txtPeso.ValoreMinValidazione = 0.0R
        '
        'cmbEntrata
        '
        resources.ApplyResources(Me.cmbEntrata, "cmbEntrata")
        Me.cmbEntrata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEntrata.FormattingEnabled = True
        Me.cmbEntrata.Name = "cmbEntrata"
        '
        'txtEntrataMin
        '
        Me.txtEntrataMin.AutoValidazione = True
        Me.txtEntrataMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEntrataMin.IsRequired = True
        resources.ApplyResources(Me.txtEntrataMin, "txtEntrataMin")
        Me.txtEntrataMin.Name = "txtEntrataMin"
        Me.txtEntrataMin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtEntrataMin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtEntrataMin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtEntrataMin.ValoreMaxValidazione = 999999.99R
        Me.txtEntrataMin.ValoreMinValidazione = 0.0R
        '
        'txtUscitaMin
        '
        Me.txtUscitaMin.AutoValidazione = True
        Me.txtUscitaMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtUscitaMin, "txtUscitaMin")
        Me.txtUscitaMin.Name = "txtUscitaMin"
        Me.txtUscitaMin.Nullabile = True
        Me.txtUscitaMin.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Valuta
        Me.txtUscitaMin.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtUscitaMin.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Standard
        Me.txtUscitaMin.ValoreMaxValidazione = 999999.99R
        Me.txtUscitaMin.ValoreMinValidazione = 0.0R
        '
        'cmbUscita
        '
        resources.ApplyResources(Me.cmbUscita, "cmbUscita")
        Me.cmbUscita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUscita.FormattingEnabled = True
        Me.cmbUscita.Name = "cmbUscita"
        '
        'chkPreferito
        '
        resources.ApplyResources(Me.chkPreferito, "chkPreferito")
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.AutoValidazione = True
        Me.txtCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtCodice.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtCodice.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.txtCodice.ValoreMaxValidazione = 0.0R
        Me.txtCodice.ValoreMinValidazione = 0.0R
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.AutoValidazione = True
        Me.txtModello.IsRequired = True
        Me.txtModello.Name = "txtModello"
        Me.txtModello.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtModello.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtModello.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.txtModello.ValoreMaxValidazione = 0.0R
        Me.txtModello.ValoreMinValidazione = 0.0R
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.AutoValidazione = True
        Me.txtNome.IsRequired = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Codice
        Me.txtNome.ValoreMaxValidazione = 0.0R
        Me.txtNome.ValoreMinValidazione = 0.0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pictureBox
        '
        resources.ApplyResources(Me.pictureBox, "pictureBox")
        Me.pictureBox.BackColor = System.Drawing.Color.White
        Me.pictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pictureBox.Name = "pictureBox"
        '
        'lookupProduttore
        '
        Me.lookupProduttore.AbilitaModifica = False
        resources.ApplyResources(Me.lookupProduttore, "lookupProduttore")
        Me.lookupProduttore.AutoValidazione = True
        Me.lookupProduttore.BackColor = System.Drawing.Color.White
        Me.lookupProduttore.CampoID = "IDProduttore"
        Me.lookupProduttore.CampoRicerca = "RagioneSociale"
        Me.lookupProduttore.ID = -1
        Me.lookupProduttore.Name = "lookupProduttore"
        Me.lookupProduttore.TextRicerca = Nothing
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPageDoc
        '
        Me.TabPageDoc.Controls.Add(Me.panelDocumenti)
        Me.TabPageDoc.Image = Nothing
        Me.TabPageDoc.ImageSize = New System.Drawing.Size(16, 16)
        resources.ApplyResources(Me.TabPageDoc, "TabPageDoc")
        Me.TabPageDoc.Name = "TabPageDoc"
        Me.TabPageDoc.ShowCloseButton = False
        Me.TabPageDoc.ThemesEnabled = False
        '
        'panelDocumenti
        '
        Me.panelDocumenti.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.panelDocumenti, "panelDocumenti")
        Me.panelDocumenti.Name = "panelDocumenti"
        '
        'UcEditValvola
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.Name = "UcEditValvola"
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPageScheda.ResumeLayout(False)
        Me.TabPageScheda.PerformLayout()
        Me.grpDati.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpAttacchi.ResumeLayout(False)
        Me.tblDati.ResumeLayout(False)
        Me.tblDati.PerformLayout()
        Me.TabPageDoc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As Syncfusion.Windows.Forms.Tools.TabControlAdv
    Friend WithEvents TabPageScheda As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents grpAttacchi As System.Windows.Forms.GroupBox
    Friend WithEvents tblDati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPum As System.Windows.Forms.Label
    Friend WithEvents lblVinitum As System.Windows.Forms.Label
    Friend WithEvents lblVinit As System.Windows.Forms.Label
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents lblCum As System.Windows.Forms.Label
    Friend WithEvents txtUscitaMin As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents lblPP As System.Windows.Forms.Label
    Friend WithEvents txtEntrataMin As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblPPum As System.Windows.Forms.Label
    Friend WithEvents chkPreferito As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCodice As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtModello As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pictureBox As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents lookupProduttore As TERMOLOG.Archivi.Lookup.LookupProduttori
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPageDoc As Syncfusion.Windows.Forms.Tools.TabPageAdv
    Friend WithEvents txtPED As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbEntrata As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUscita As System.Windows.Forms.ComboBox
    Friend WithEvents grpDati As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtChiusura As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNominale As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTaratura As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSovrap As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtScarto As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEfflusso As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtScarico As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtPotenza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTmax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTmin As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtAltezza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPeso As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents panelDocumenti As RensaTra.Paragrafo.UcParagrafi
End Class

''' <summary>
''' Usercontrol che rappresenta il modulo PIN
''' <example>
''' Utilizzo
'''  Dim tins As New Antincendio.ctrPIN24
'''  tins.Dock = DockStyle.Fill
'''  PanelContenuto.Controls.Add(tins)
''' </example>
''' </summary>
Public Class ctrPIN24
    Inherits ctrPINBase

#Region "COSTRUTTORI"

    ''' <summary>
    ''' Inizializza il controllo
    ''' </summary>
    Public Sub New()
        ' The PIN 2.4 type is handed to ctrPINBase first; the designer's InitializeComponent runs
        ' only after the base constructor has finished.
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_4)

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Aggiunta controlli sottostanti
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        ' The base setup runs before the three sections are created and added to PanelContenuto.
        ' The child controls are built here rather than in the constructor, so their fields stay
        ' Nothing until this override has run, and both ScriviCampiNelControllo and
        ' LeggiCampiDalControllo depend on them.
        MyBase.Init_Controllo()

        'ULTERIORI CAMPI SPECIFICI DEL PIN
        ctrPIN24_A1 = New ctrPIN24_A
        ' All three sections dock to the top. WinForms docks the last-added control first, so they
        ' appear in reverse order of addition: ctrPersoneC1 at the top, then ctrPINEdificio1, then
        ' this one at the bottom. The TabIndex values 2, 1 and 0 follow that on-screen order.
        ctrPIN24_A1.Dock = System.Windows.Forms.DockStyle.Top
        ctrPIN24_A1.TabIndex = 2
        PanelContenuto.Controls.Add(ctrPIN24_A1)

        ctrPINEdificio1 = New ctrPIN_Edificio
        ' The building section is shared with other forms, so it is adapted here: the PEC field is
        ' shown and the heading line above it is replaced with this form's wording.
        ctrPINEdificio1.mostraPEC()
        ctrPINEdificio1.settaIntestazione("esecutrice dell’ impianto sotto riportato, inteso come: ")
        ctrPINEdificio1.Dock = System.Windows.Forms.DockStyle.Top
        ctrPINEdificio1.TabIndex = 1
        PanelContenuto.Controls.Add(ctrPINEdificio1)

        'PERSONE COINVOLTE
        ctrPersoneC1 = New ctrPersoneC()


        ' The title and its subtitle form the heading of the people section, which ends up as the
        ' topmost block of the form.
        ctrPersoneC1.settaTitolo("DICHIARAZIONE DI CORRETTA INSTALLAZIONE E FUNZIONAMENTO DELL’ IMPIANTO¹", "(non ricadente nel campo di applicazione del dm 22 gennaio 2008, n. 37)")


        ctrPersoneC1.Dock = System.Windows.Forms.DockStyle.Top
        ctrPersoneC1.TabIndex = 0
        PanelContenuto.Controls.Add(ctrPersoneC1)


        ' The stacked top-docked sections can be taller than the visible area, so scrolling is
        ' needed to reach the lower ones.
        Me.AutoScroll = True

    End Sub

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' These three child sections are created in Init_Controllo and are Nothing before it has run.
    ''' </summary>
    Dim ctrPersoneC1 As ctrPersoneC
    Dim ctrPINEdificio1 As ctrPIN_Edificio
    Dim ctrPIN24_A1 As ctrPIN24_A

    ''' <summary>
    ''' This is the PIN 2.4 declaration record behind the screen. ReLoad sets it;
    ''' ScriviCampiNelControllo, LeggiCampiDalControllo and Registra all work on this same instance.
    ''' </summary>
    Dim istanzaPIN24 As clPIN2_4

#End Region

#Region "METODI"

    Protected Overrides Sub ReLoad()
        ' The base reload runs first. The record is then taken from the archive, and only after
        ' that is it copied onto the screen.
        MyBase.ReLoad()

        ' The instance is fetched again on every reload, so the controls always show the archive's
        ' current record. ScriviCampiNelControllo dereferences it without a Nothing check.
        istanzaPIN24 = clPratica.ArchivioPIN.PIN2_4_DICH_IMP

        ' This must follow the assignment above, since it reads every field from istanzaPIN24.
        ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean

        ' The screen contents are copied into istanzaPIN24 before the base check runs, so the
        ' record holds what the user typed. The Boolean returned comes entirely from the base
        ' class.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' The base save runs first, and then the record's own save follows.
        MyBase.Registra()

        ' The record save is skipped when ReLoad has not set istanzaPIN24. This method does not
        ' copy from the controls, so on-screen edits reach the record only if Controlla has run
        ' beforehand.
        If istanzaPIN24 IsNot Nothing Then istanzaPIN24.Registra()


    End Sub


    ''' <summary>
    ''' Each record field is copied into its control: Boolean fields go to Checked, text fields to
    ''' Text and the two dates to Value. This mirrors LeggiCampiDalControllo field by field. A field
    ''' added to only one of the two methods is either never shown or never stored, and its edits
    ''' are lost on the next save and reload.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        'Dichiarazione corretta installazione
        ctrPersoneC1.NProtocollo.Text = istanzaPIN24.NProtocollo
        ctrPersoneC1.Installatore_Cognome.Text = istanzaPIN24.Installatore_Cognome
        ctrPersoneC1.Installatore_Nome.Text = istanzaPIN24.Installatore_Nome
        ctrPersoneC1.Installatore_indirizzo.Text = istanzaPIN24.Installatore_indirizzo
        ctrPersoneC1.Installatore_civico.Text = istanzaPIN24.Installatore_civico
        ctrPersoneC1.Installatore_CAP.Text = istanzaPIN24.Installatore_CAP
        ctrPersoneC1.Installatore_comune.Text = istanzaPIN24.Installatore_comune
        ctrPersoneC1.Installatore_provincia.Text = istanzaPIN24.Installatore_provincia
        ctrPersoneC1.Installatore_telefono.Text = istanzaPIN24.Installatore_telefono
        ctrPersoneC1.Installatore_qualita.Text = istanzaPIN24.Installatore_qualita
        ctrPersoneC1.Impresa_RagioneSociale.Text = istanzaPIN24.Impresa_RagioneSociale
        ctrPersoneC1.Impresa_Settore.Text = istanzaPIN24.Impresa_Settore
        ctrPersoneC1.Impresa_Indirizzo.Text = istanzaPIN24.Impresa_Indirizzo
        ctrPersoneC1.Impresa_Civico.Text = istanzaPIN24.Impresa_Civico
        ctrPersoneC1.Impresa_CAP.Text = istanzaPIN24.Impresa_CAP
        ctrPersoneC1.Impresa_Comune.Text = istanzaPIN24.Impresa_Comune
        ctrPersoneC1.Impresa_Provincia.Text = istanzaPIN24.Impresa_Provincia
        ctrPersoneC1.Impresa_Telefono.Text = istanzaPIN24.Impresa_Telefono
        ctrPersoneC1.Impresa_mail.Text = istanzaPIN24.Impresa_mail
        ctrPersoneC1.Impresa_PEC.Text = istanzaPIN24.Impresa_PEC
        ctrPersoneC1.Impresa_PIVA.Text = istanzaPIN24.Impresa_PIVA
        ctrPersoneC1.Impresa_CCIAA_Provincia.Text = istanzaPIN24.Impresa_CCIAA_Provincia
        ctrPersoneC1.Impresa_CCIAA.Text = istanzaPIN24.Impresa_CCIAA
        ctrPersoneC1.Impresa_Altri_casi.Text = istanzaPIN24.Impresa_Altri_casi


        ' In the building section, the three checkboxes mark the kind of work. They are followed
        ' by the "other" specification, the building's location and the owner's details.
        ctrPINEdificio1.Nuovo_impianto.Checked = istanzaPIN24.Nuovo_impianto
        ctrPINEdificio1.Ampliamento.Checked = istanzaPIN24.Ampliamento
        ctrPINEdificio1.Altro_cert_imp.Checked = istanzaPIN24.Altro_cert_imp
        ctrPINEdificio1.Specifica_Altro_Cert_imp.Text = istanzaPIN24.Specifica_Altro_Cert_imp
        ctrPINEdificio1.Commissionato_DICH_IMP.Text = istanzaPIN24.Commissionato_DICH_IMP
        ctrPINEdificio1.Edificio_Identificazione.Text = istanzaPIN24.Edificio_Identificazione
        ctrPINEdificio1.Edificio_Piano.Text = istanzaPIN24.Edificio_Piano
        ctrPINEdificio1.Edificio_Indirizzo.Text = istanzaPIN24.Edificio_Indirizzo
        ctrPINEdificio1.Edificio_Civico.Text = istanzaPIN24.Edificio_Civico
        ctrPINEdificio1.Edificio_CAP.Text = istanzaPIN24.Edificio_CAP
        ctrPINEdificio1.Edificio_Comune.Text = istanzaPIN24.Edificio_Comune
        ctrPINEdificio1.Edificio_Provincia.Text = istanzaPIN24.Edificio_Provincia
        ctrPINEdificio1.Edificio_Telefono.Text = istanzaPIN24.Edificio_Telefono
        ctrPINEdificio1.Edificio_Proprieta.Text = istanzaPIN24.Edificio_Proprieta
        ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text = istanzaPIN24.Edificio_ProprietaIndirizzo
        ctrPINEdificio1.Edificio_ProprietaCivico.Text = istanzaPIN24.Edificio_ProprietaCivico
        ctrPINEdificio1.Edificio_ProprietaCAP.Text = istanzaPIN24.Edificio_ProprietaCAP
        ctrPINEdificio1.Edificio_ProprietaComune.Text = istanzaPIN24.Edificio_ProprietaComune
        ctrPINEdificio1.Edificio_ProprietaProvincia.Text = istanzaPIN24.Edificio_ProprietaProvincia
        ctrPINEdificio1.Edificio_ProprietaTelefono.Text = istanzaPIN24.Edificio_ProprietaTelefono
        ctrPINEdificio1.Edificio_PEC.Text = istanzaPIN24.Edificio_PEC


        ' In the installation section, the nine flags CERT1 to CERT9 map one to one onto the
        ' record fields of the same name. They are followed by the system and designer text
        ' fields.
        ctrPIN24_A1.CERT1.Checked = istanzaPIN24.CERT1
        ctrPIN24_A1.CERT2.Checked = istanzaPIN24.CERT2
        ctrPIN24_A1.CERT3.Checked = istanzaPIN24.CERT3
        ctrPIN24_A1.CERT4.Checked = istanzaPIN24.CERT4
        ctrPIN24_A1.CERT5.Checked = istanzaPIN24.CERT5
        ctrPIN24_A1.CERT6.Checked = istanzaPIN24.CERT6
        ctrPIN24_A1.CERT7.Checked = istanzaPIN24.CERT7
        ctrPIN24_A1.CERT8.Checked = istanzaPIN24.CERT8
        ctrPIN24_A1.CERT9.Checked = istanzaPIN24.CERT9
        ctrPIN24_A1.Denominazione_Impianto.Text = istanzaPIN24.Denominazione_impianto
        ctrPIN24_A1.Descrizione_Impianto.Text = istanzaPIN24.Descrizione_impianto
        ctrPIN24_A1.Progettista_Cognome_Nome.Text = istanzaPIN24.Progettista_Cognome_Nome
        ' The date fields are the only ones written through Value rather than Text or Checked.
        ctrPIN24_A1.Data_prog.Value = istanzaPIN24.Data_prog
        ctrPIN24_A1.Progettista_Ordine.Text = istanzaPIN24.Progettista_Ordine
        ctrPIN24_A1.Progettista_Numero.Text = istanzaPIN24.Progettista_numero
        ctrPIN24_A1.Disp_prev_inc.Text = istanzaPIN24.Disp_prev_inc
        ctrPIN24_A1.ALTRO_specificare.Text = istanzaPIN24.ALTRO_specificare
        ctrPIN24_A1.ALTRO_specificare2.Text = istanzaPIN24.ALTRO_specificare2

        ' The declaration date is written last and sits apart from the designer data, though it
        ' lives in the same section.
        ctrPIN24_A1.Data_DICH_IMP.Value = istanzaPIN24.Data_DICH_IMP


    End Sub

    ''' <summary>
    ''' This is the reverse of ScriviCampiNelControllo and is called here only from Controlla. It
    ''' needs both the child controls and istanzaPIN24 to exist, so Init_Controllo and ReLoad must
    ''' already have run.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        '-----------------------------DICHIARAZIONE CORRETTA INSTALLAZIONE------------------------------
        istanzaPIN24.NProtocollo = ctrPersoneC1.NProtocollo.Text
        istanzaPIN24.Installatore_Cognome = ctrPersoneC1.Installatore_Cognome.Text
        istanzaPIN24.Installatore_Nome = ctrPersoneC1.Installatore_Nome.Text
        istanzaPIN24.Installatore_indirizzo = ctrPersoneC1.Installatore_indirizzo.Text
        istanzaPIN24.Installatore_civico = ctrPersoneC1.Installatore_civico.Text
        istanzaPIN24.Installatore_CAP = ctrPersoneC1.Installatore_CAP.Text
        istanzaPIN24.Installatore_comune = ctrPersoneC1.Installatore_comune.Text
        istanzaPIN24.Installatore_provincia = ctrPersoneC1.Installatore_provincia.Text
        istanzaPIN24.Installatore_telefono = ctrPersoneC1.Installatore_telefono.Text
        istanzaPIN24.Installatore_qualita = ctrPersoneC1.Installatore_qualita.Text

        istanzaPIN24.Impresa_RagioneSociale = ctrPersoneC1.Impresa_RagioneSociale.Text
        istanzaPIN24.Impresa_Settore = ctrPersoneC1.Impresa_Settore.Text
        istanzaPIN24.Impresa_Indirizzo = ctrPersoneC1.Impresa_Indirizzo.Text
        istanzaPIN24.Impresa_Civico = ctrPersoneC1.Impresa_Civico.Text
        istanzaPIN24.Impresa_CAP = ctrPersoneC1.Impresa_CAP.Text
        istanzaPIN24.Impresa_Comune = ctrPersoneC1.Impresa_Comune.Text
        istanzaPIN24.Impresa_Provincia = ctrPersoneC1.Impresa_Provincia.Text
        istanzaPIN24.Impresa_Telefono = ctrPersoneC1.Impresa_Telefono.Text
        istanzaPIN24.Impresa_mail = ctrPersoneC1.Impresa_mail.Text
        istanzaPIN24.Impresa_PEC = ctrPersoneC1.Impresa_PEC.Text
        istanzaPIN24.Impresa_PIVA = ctrPersoneC1.Impresa_PIVA.Text
        istanzaPIN24.Impresa_CCIAA_Provincia = ctrPersoneC1.Impresa_CCIAA_Provincia.Text
        istanzaPIN24.Impresa_CCIAA = ctrPersoneC1.Impresa_CCIAA.Text
        istanzaPIN24.Impresa_Altri_casi = ctrPersoneC1.Impresa_Altri_casi.Text

        '---------------------DICHIARAZIONE CORRETTO FUZIONAMENTO---------------------
        istanzaPIN24.Nuovo_impianto = ctrPINEdificio1.Nuovo_impianto.Checked
        ' Each checkbox state is stored as-is. No rule here enforces that only one of the three
        ' kinds of work is checked.
        istanzaPIN24.Ampliamento = ctrPINEdificio1.Ampliamento.Checked
        istanzaPIN24.Altro_cert_imp = ctrPINEdificio1.Altro_cert_imp.Checked
        istanzaPIN24.Specifica_Altro_Cert_imp = ctrPINEdificio1.Specifica_Altro_Cert_imp.Text
        istanzaPIN24.Commissionato_DICH_IMP = ctrPINEdificio1.Commissionato_DICH_IMP.Text
        istanzaPIN24.Edificio_Identificazione = ctrPINEdificio1.Edificio_Identificazione.Text
        istanzaPIN24.Edificio_Piano = ctrPINEdificio1.Edificio_Piano.Text
        istanzaPIN24.Edificio_Indirizzo = ctrPINEdificio1.Edificio_Indirizzo.Text
        istanzaPIN24.Edificio_Civico = ctrPINEdificio1.Edificio_Civico.Text
        istanzaPIN24.Edificio_CAP = ctrPINEdificio1.Edificio_CAP.Text
        istanzaPIN24.Edificio_Comune = ctrPINEdificio1.Edificio_Comune.Text
        istanzaPIN24.Edificio_Provincia = ctrPINEdificio1.Edificio_Provincia.Text
        istanzaPIN24.Edificio_Telefono = ctrPINEdificio1.Edificio_Telefono.Text
        istanzaPIN24.Edificio_Proprieta = ctrPINEdificio1.Edificio_Proprieta.Text
        istanzaPIN24.Edificio_ProprietaIndirizzo = ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text
        istanzaPIN24.Edificio_ProprietaCivico = ctrPINEdificio1.Edificio_ProprietaCivico.Text
        istanzaPIN24.Edificio_ProprietaCAP = ctrPINEdificio1.Edificio_ProprietaCAP.Text
        istanzaPIN24.Edificio_ProprietaComune = ctrPINEdificio1.Edificio_ProprietaComune.Text
        istanzaPIN24.Edificio_ProprietaProvincia = ctrPINEdificio1.Edificio_ProprietaProvincia.Text
        istanzaPIN24.Edificio_ProprietaTelefono = ctrPINEdificio1.Edificio_ProprietaTelefono.Text
        istanzaPIN24.Edificio_PEC = ctrPINEdificio1.Edificio_PEC.Text


        ' The nine flags are read back in the same order and with the same one-to-one mapping used
        ' when writing them.
        istanzaPIN24.CERT1 = ctrPIN24_A1.CERT1.Checked
        istanzaPIN24.CERT2 = ctrPIN24_A1.CERT2.Checked
        istanzaPIN24.CERT3 = ctrPIN24_A1.CERT3.Checked
        istanzaPIN24.CERT4 = ctrPIN24_A1.CERT4.Checked
        istanzaPIN24.CERT5 = ctrPIN24_A1.CERT5.Checked
        istanzaPIN24.CERT6 = ctrPIN24_A1.CERT6.Checked
        istanzaPIN24.CERT7 = ctrPIN24_A1.CERT7.Checked
        istanzaPIN24.CERT8 = ctrPIN24_A1.CERT8.Checked
        istanzaPIN24.CERT9 = ctrPIN24_A1.CERT9.Checked

        istanzaPIN24.Denominazione_impianto = ctrPIN24_A1.Denominazione_Impianto.Text
        istanzaPIN24.Descrizione_impianto = ctrPIN24_A1.Descrizione_Impianto.Text
        istanzaPIN24.Progettista_Cognome_Nome = ctrPIN24_A1.Progettista_Cognome_Nome.Text
        ' Data_prog's Value passes through CDate before assignment, whereas Data_DICH_IMP further
        ' down is assigned without conversion.
        istanzaPIN24.Data_prog = CDate(ctrPIN24_A1.Data_prog.Value)
        istanzaPIN24.Progettista_Ordine = ctrPIN24_A1.Progettista_Ordine.Text
        istanzaPIN24.Progettista_numero = ctrPIN24_A1.Progettista_Numero.Text
        istanzaPIN24.Disp_prev_inc = ctrPIN24_A1.Disp_prev_inc.Text
        istanzaPIN24.ALTRO_specificare = ctrPIN24_A1.ALTRO_specificare.Text
        istanzaPIN24.ALTRO_specificare2 = ctrPIN24_A1.ALTRO_specificare2.Text


        ' This is the last field read, closing the installation section before the record is
        ' validated or saved.
        istanzaPIN24.Data_DICH_IMP = ctrPIN24_A1.Data_DICH_IMP.Value


    End Sub

#End Region

End Class

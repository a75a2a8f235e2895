''' <summary>
''' Windows Forms page for the PIN 3 form type. It stacks five section controls into PanelContenuto
''' and copies data between them and a clPIN3 instance taken from the current pratica's archive.
''' ReLoad fetches that instance and writes its values into the sections. Controlla reads the edited
''' values back into the same instance and then returns the base check. Registra runs the base save
''' and then the instance's own Registra. The istanzaPIN3 field links these steps, so on-screen
''' edits reach storage only if ReLoad, then Controlla, then Registra run in that order.
''' </summary>
Public Class ctrPIN3
    Inherits ctrPINBase


    ''' <summary>
    ''' Section controls created in Init_Controllo, not by the designer, so they stay Nothing until
    ''' that override has run, and the copy methods below depend on all five existing.
    ''' </summary>
    Private ctrPersoneA1 As Antincendio.ctrPersoneA
    Private ctrPIN3_A1 As Antincendio.ctrPIN3_A
    Private ctrVersamento1 As Antincendio.ctrVersamento
    Private ctrDiverso1 As Antincendio.ctrDiverso
    Private ctrDelegante1 As Antincendio.ctrDelegante

    ''' <summary>
    ''' The PIN_3 type is passed to the base constructor before InitializeComponent, so base setup
    ''' already knows which form kind this page edits.
    ''' </summary>
    Public Sub New()
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_3)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub


    ''' <summary>
    ''' Base setup runs first, and only then are the sections added to PanelContenuto.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        'Delegante------
        ctrDelegante1 = New Antincendio.ctrDelegante()
        ' With DockStyle.Top, the control added last is docked first and sits highest, so the
        ' sections are added bottom-up: Delegante ends at the bottom and ctrPersoneA1, added last,
        ' ends at the top, so screen order matches TabIndex 0 to 4.
        ctrDelegante1.Dock = DockStyle.Top
        ctrDelegante1.TabIndex = 4
        PanelContenuto.Controls.Add(ctrDelegante1)
        'Diverso-----
        ctrDiverso1 = New Antincendio.ctrDiverso()
        ctrDiverso1.Dock = DockStyle.Top
        ctrDiverso1.TabIndex = 3
        PanelContenuto.Controls.Add(ctrDiverso1)
        'Versamento-----
        ctrVersamento1 = New Antincendio.ctrVersamento()
        ' The section is configured with estendi and spegniRicorso before docking and adding, so
        ' it is shown already in that state.
        ctrVersamento1.estendi()
        ctrVersamento1.spegniRicorso()
        ctrVersamento1.Dock = DockStyle.Top
        ctrVersamento1.TabIndex = 2
        PanelContenuto.Controls.Add(ctrVersamento1)
        'PIN3_A-----
        ctrPIN3_A1 = New Antincendio.ctrPIN3_A()
        ctrPIN3_A1.Dock = DockStyle.Top
        ctrPIN3_A1.TabIndex = 1
        PanelContenuto.Controls.Add(ctrPIN3_A1)
        'Dati SportelloUnicoA e Soggetto------
        ctrPersoneA1 = New Antincendio.ctrPersoneA()
        ' The persons section carries this page's heading and legal reference text, because it is
        ' the topmost section.
        ctrPersoneA1.mostraTitolo("ATTESTAZIONE DI RINNOVO PERIODICO DI CONFORMITA’ ANTINCENDIO", "(art. 5 del D.P.R. 01/08/2011 n. 151)")
        ctrPersoneA1.Dock = DockStyle.Top
        ctrPersoneA1.TabIndex = 0
        PanelContenuto.Controls.Add(ctrPersoneA1)

        ' The five stacked sections can be taller than the page, so scrolling is switched on.
        AutoScroll = True
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The instance is fetched again on every reload and becomes the object that Controlla and
        ' Registra later work on.
        istanzaPIN3 = clPratica.ArchivioPIN.PIN3_RINNOVO_PERIODICO
        ' Writing the fields straight after fetching makes the controls show the archive values
        ' and drops any unsaved edits from before the reload.
        ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' UI values must be in istanzaPIN3 before the base result is returned, because Registra
        ' saves the instance and does not read the controls itself.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
        ' The base save runs first; the PIN3 record is saved only when ReLoad has set an instance,
        ' so calling Registra before any ReLoad just skips it.
        If Not istanzaPIN3 Is Nothing Then istanzaPIN3.Registra()
    End Sub

    ''' <summary>
    ''' Shared state for ReLoad, Controlla and Registra; it stays Nothing until the first ReLoad.
    ''' </summary>
    Private istanzaPIN3 As clPIN3

    ''' <summary>
    ''' Instance to controls, field by field. It needs istanzaPIN3 set, otherwise the first
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        'SezioneA-----
        ctrPersoneA1.NProtocollo.Text = istanzaPIN3.NProtocollo
        ' Section A, protocol number and fire-brigade province, followed by the signer's details;
        ' each value goes one-to-one into the same-named text box of ctrPersoneA1.
        ctrPersoneA1.provinciaVVF.Text = istanzaPIN3.ProvinciaVVF
        'Sottoscritto-----
        ctrPersoneA1.Sottoscritto_Cognome.Text = istanzaPIN3.Sottoscritto_Cognome
        ctrPersoneA1.Sottoscritto_Nome.Text = istanzaPIN3.Sottoscritto_Nome
        ctrPersoneA1.Sottoscritto_indirizzo.Text = istanzaPIN3.Sottoscritto_indirizzo
        ctrPersoneA1.Sottoscritto_civico.Text = istanzaPIN3.Sottoscritto_civico
        ctrPersoneA1.Sottoscritto_CAP.Text = istanzaPIN3.Sottoscritto_CAP
        ctrPersoneA1.Sottoscritto_comune.Text = istanzaPIN3.Sottoscritto_comune
        ctrPersoneA1.Sottoscritto_provincia.Text = istanzaPIN3.Sottoscritto_provincia
        ctrPersoneA1.Sottoscritto_telefono.Text = istanzaPIN3.Sottoscritto_telefono
        ctrPersoneA1.Sottoscritto_CF.Text = istanzaPIN3.Sottoscritto_CF
        ctrPersoneA1.Sottoscritto_qualifica.Text = istanzaPIN3.Sottoscritto_qualifica
        'Impresa-----
        ctrPersoneA1.Impresa_RagioneSociale.Text = istanzaPIN3.Impresa_RagioneSociale
        ' Company data also sits in ctrPersoneA1, so one section holds both the signer and the
        ' firm.
        ctrPersoneA1.Impresa_Indirizzo.Text = istanzaPIN3.Impresa_Indirizzo
        ctrPersoneA1.Impresa_Civico.Text = istanzaPIN3.Impresa_Civico
        ctrPersoneA1.Impresa_CAP.Text = istanzaPIN3.Impresa_CAP
        ctrPersoneA1.Impresa_Comune.Text = istanzaPIN3.Impresa_Comune
        ctrPersoneA1.Impresa_Provincia.Text = istanzaPIN3.Impresa_Provincia
        ctrPersoneA1.Impresa_Telefono.Text = istanzaPIN3.Impresa_Telefono
        ctrPersoneA1.Impresa_mail.Text = istanzaPIN3.Impresa_mail
        ctrPersoneA1.Impresa_PEC.Text = istanzaPIN3.Impresa_PEC
        'Attivita-----
        ctrPIN3_A1.Data_presentazione.Value = istanzaPIN3.Data_presentazione
        ' The four presentation dates are set through Value, not Text, so the instance must hold
        ' values that the date controls accept.
        ctrPIN3_A1.Data2_presentazione.Value = istanzaPIN3.Data2_presentazione
        ctrPIN3_A1.Data3_presentazione.Value = istanzaPIN3.Data3_presentazione
        ctrPIN3_A1.Data4_presentazione.Value = istanzaPIN3.Data4_presentazione
        ctrPIN3_A1.Attivita.Text = istanzaPIN3.Attivita
        ctrPIN3_A1.Attivita_Indirizzo.Text = istanzaPIN3.Attivita_Indirizzo
        ctrPIN3_A1.Attivita_Civico.Text = istanzaPIN3.Attivita_Civico
        ctrPIN3_A1.Attivita_CAP.Text = istanzaPIN3.Attivita_CAP
        ctrPIN3_A1.Attivita_Comune.Text = istanzaPIN3.Attivita_Comune
        ctrPIN3_A1.Attivita_Provincia.Text = istanzaPIN3.Attivita_Provincia
        ctrPIN3_A1.Attivita_telefono.Text = istanzaPIN3.Attivita_telefono
        ctrPIN3_A1.Classe_categoria.Text = istanzaPIN3.Classe_categoria
        ctrPIN3_A1.Sotto1.Text = istanzaPIN3.Sotto1
        ctrPIN3_A1.Sotto2.Text = istanzaPIN3.Sotto2
        ctrPIN3_A1.Sotto3.Text = istanzaPIN3.Sotto3
        ctrPIN3_A1.Sotto4.Text = istanzaPIN3.Sotto4
        ctrPIN3_A1.Sotto5.Text = istanzaPIN3.Sotto5
        ctrPIN3_A1.Sotto6.Text = istanzaPIN3.Sotto6
        ctrPIN3_A1.Sotto7.Text = istanzaPIN3.Sotto7
        ctrPIN3_A1.Sotto8.Text = istanzaPIN3.Sotto8
        ' The attach and do-not-attach assertion choices are stored as two separate booleans and
        ' copied as they are; no rule here keeps them exclusive.
        ctrPIN3_A1.Allega_asseverazione.Checked = istanzaPIN3.Allega_asseverazione
        ctrPIN3_A1.NOAllega_asseverazione.Checked = istanzaPIN3.NOAllega_asseverazione
        ctrPIN3_A1.Allega_documentazione.Checked = istanzaPIN3.Allega_documentazione
        ctrPIN3_A1.Numero_documenti_1.Text = istanzaPIN3.Numero_documenti_1
        ctrPIN3_A1.Numero_documenti2.Text = istanzaPIN3.Numero_documenti2
        'SezioneC: Versamento-----
        ctrVersamento1.Versamento.Text = istanzaPIN3.Versamento
        ' Section C, the payment. The slot names do not match: the payment section's first slot
        ' has no number but maps to instance slot 1, for example Deroga_Nattivita to Nattivita_1
        ' and Deroga2_Nattivita to Nattivita_2.
        ctrVersamento1.Data_Versamento.Value = istanzaPIN3.Data_Versamento
        ctrVersamento1.Tesoreria_Versamento.Text = istanzaPIN3.Tesoreria_Versamento
        ctrVersamento1.Totale_Versamento.Text = istanzaPIN3.Totale_Versamento
        ctrVersamento1.Deroga_Nattivita.Text = istanzaPIN3.Nattivita_1
        ctrVersamento1.Deroga2_Nattivita.Text = istanzaPIN3.Nattivita_2
        ctrVersamento1.Deroga3_Nattivita.Text = istanzaPIN3.Nattivita_3
        ctrVersamento1.Deroga4_Nattivita.Text = istanzaPIN3.Nattivita_4
        ctrVersamento1.Deroga5_Nattivita.Text = istanzaPIN3.Nattivita_5
        ctrVersamento1.Deroga6_Nattivita.Text = istanzaPIN3.Nattivita_6
        ctrVersamento1.Deroga7_Nattivita.Text = istanzaPIN3.Nattivita_7
        ctrVersamento1.Deroga8_Nattivita.Text = istanzaPIN3.Nattivita_8
        ' Sotto1 to Sotto8 are shown twice, in the activity section above and here as Categoria to
        ' Categoria8, so both places start with the same text after a reload.
        ctrVersamento1.Categoria.Text = istanzaPIN3.Sotto1
        ctrVersamento1.Categoria2.Text = istanzaPIN3.Sotto2
        ctrVersamento1.Categoria3.Text = istanzaPIN3.Sotto3
        ctrVersamento1.Categoria4.Text = istanzaPIN3.Sotto4
        ctrVersamento1.Categoria5.Text = istanzaPIN3.Sotto5
        ctrVersamento1.Categoria6.Text = istanzaPIN3.Sotto6
        ctrVersamento1.Categoria7.Text = istanzaPIN3.Sotto7
        ctrVersamento1.Categoria8.Text = istanzaPIN3.Sotto8
        ctrVersamento1.Euro_attivita.Text = istanzaPIN3.Euro_attivita
        ctrVersamento1.Euro2_attivita.Text = istanzaPIN3.Euro2_attivita
        ctrVersamento1.Euro3_attivita.Text = istanzaPIN3.Euro3_attivita
        ctrVersamento1.Euro4_attivita.Text = istanzaPIN3.Euro4_attivita
        ctrVersamento1.Euro5_attivita.Text = istanzaPIN3.Euro5_attivita
        ctrVersamento1.Euro6_attivita.Text = istanzaPIN3.Euro6_attivita
        ctrVersamento1.Euro7_attivita.Text = istanzaPIN3.Euro7_attivita
        ctrVersamento1.Euro8_attivita.Text = istanzaPIN3.Euro8_attivita
        'Sportello_Unico_C------
        ctrDiverso1.Diverso_Cognome.Text = istanzaPIN3.Diverso_Cognome
        ' Third-party contact block; the last value uses a different name pair, see below.
        ctrDiverso1.Diverso_Nome.Text = istanzaPIN3.Diverso_Nome
        ctrDiverso1.Diverso_Indirizzo.Text = istanzaPIN3.Diverso_Indirizzo
        ctrDiverso1.Diverso_civico.Text = istanzaPIN3.Diverso_civico
        ctrDiverso1.Diverso_CAP.Text = istanzaPIN3.Diverso_CAP
        ctrDiverso1.Diverso_comune.Text = istanzaPIN3.Diverso_comune
        ctrDiverso1.Diverso_provincia.Text = istanzaPIN3.Diverso_provincia
        ctrDiverso1.Diverso_telefono.Text = istanzaPIN3.Diverso_telefono
        ctrDiverso1.Diverso_mail.Text = istanzaPIN3.Diverso_mail
        ctrDiverso1.Diverso_PEC.Text = istanzaPIN3.Diverso_PEC
        ' The renewal date is shown in the control named Data_valutazione; LeggiCampiDalControllo
        ' reads it back into Data_Rinnovo.
        ctrDiverso1.Data_valutazione.Value = istanzaPIN3.Data_Rinnovo
        '------
        'Delegante-----
        ctrDelegante1.Delegato_Titolo.Text = istanzaPIN3.Delegato_Titolo
        ' Delegate data fills ctrDelegante1, the bottom section, in the same one-to-one way.
        ctrDelegante1.Delegato_Cognome.Text = istanzaPIN3.Delegato_Cognome
        ctrDelegante1.Delegato_nome.Text = istanzaPIN3.Delegato_nome
        ctrDelegante1.Delegato_indirizzo.Text = istanzaPIN3.Delegato_indirizzo
        ctrDelegante1.Delegato_civico.Text = istanzaPIN3.Delegato_civico
        ctrDelegante1.Delegato_CAP.Text = istanzaPIN3.Delegato_CAP
        ctrDelegante1.Delegato_comune.Text = istanzaPIN3.Delegato_comune
        ctrDelegante1.Delegato_provincia.Text = istanzaPIN3.Delegato_provincia
        ctrDelegante1.Delegato_telefono.Text = istanzaPIN3.Delegato_telefono
        ' The delegation date, like the other dates, is set through Value.
        ctrDelegante1.Data_delega.Value = istanzaPIN3.Data_delega
        '------
    End Sub

    ''' <summary>
    ''' Controls to instance, the mirror of ScriviCampiNelControllo; it needs the same non-Nothing
    ''' istanzaPIN3 and is reached only through Controlla.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        'SezioneA-----
        istanzaPIN3.NProtocollo = ctrPersoneA1.NProtocollo.Text
        ' Text is copied as typed, with no trimming or format check, so empty boxes store empty
        ' strings.
        istanzaPIN3.ProvinciaVVF = ctrPersoneA1.provinciaVVF.Text
        'Sottoscritto-----
        istanzaPIN3.Sottoscritto_Cognome = ctrPersoneA1.Sottoscritto_Cognome.Text
        ' Signer fields map back one-to-one to the instance properties written in
        ' ScriviCampiNelControllo.
        istanzaPIN3.Sottoscritto_Nome = ctrPersoneA1.Sottoscritto_Nome.Text
        istanzaPIN3.Sottoscritto_indirizzo = ctrPersoneA1.Sottoscritto_indirizzo.Text
        istanzaPIN3.Sottoscritto_civico = ctrPersoneA1.Sottoscritto_civico.Text
        istanzaPIN3.Sottoscritto_CAP = ctrPersoneA1.Sottoscritto_CAP.Text
        istanzaPIN3.Sottoscritto_comune = ctrPersoneA1.Sottoscritto_comune.Text
        istanzaPIN3.Sottoscritto_provincia = ctrPersoneA1.Sottoscritto_provincia.Text
        istanzaPIN3.Sottoscritto_telefono = ctrPersoneA1.Sottoscritto_telefono.Text
        istanzaPIN3.Sottoscritto_CF = ctrPersoneA1.Sottoscritto_CF.Text
        istanzaPIN3.Sottoscritto_qualifica = ctrPersoneA1.Sottoscritto_qualifica.Text
        'Impresa-----
        istanzaPIN3.Impresa_RagioneSociale = ctrPersoneA1.Impresa_RagioneSociale.Text
        ' Company fields come from the same ctrPersoneA1 section as the signer.
        istanzaPIN3.Impresa_Indirizzo = ctrPersoneA1.Impresa_Indirizzo.Text
        istanzaPIN3.Impresa_Civico = ctrPersoneA1.Impresa_Civico.Text
        istanzaPIN3.Impresa_CAP = ctrPersoneA1.Impresa_CAP.Text
        istanzaPIN3.Impresa_Comune = ctrPersoneA1.Impresa_Comune.Text
        istanzaPIN3.Impresa_Provincia = ctrPersoneA1.Impresa_Provincia.Text
        istanzaPIN3.Impresa_Telefono = ctrPersoneA1.Impresa_Telefono.Text
        istanzaPIN3.Impresa_mail = ctrPersoneA1.Impresa_mail.Text
        istanzaPIN3.Impresa_PEC = ctrPersoneA1.Impresa_PEC.Text
        'Attivita-----
        istanzaPIN3.Data_presentazione = ctrPIN3_A1.Data_presentazione.Value
        ' Date values are read back from Value, so the instance gets whatever date each control
        ' currently shows.
        istanzaPIN3.Data2_presentazione = ctrPIN3_A1.Data2_presentazione.Value
        istanzaPIN3.Data3_presentazione = ctrPIN3_A1.Data3_presentazione.Value
        istanzaPIN3.Data4_presentazione = ctrPIN3_A1.Data4_presentazione.Value
        istanzaPIN3.Attivita = ctrPIN3_A1.Attivita.Text
        istanzaPIN3.Attivita_Indirizzo = ctrPIN3_A1.Attivita_Indirizzo.Text
        istanzaPIN3.Attivita_Civico = ctrPIN3_A1.Attivita_Civico.Text
        istanzaPIN3.Attivita_CAP = ctrPIN3_A1.Attivita_CAP.Text
        istanzaPIN3.Attivita_Comune = ctrPIN3_A1.Attivita_Comune.Text
        istanzaPIN3.Attivita_Provincia = ctrPIN3_A1.Attivita_Provincia.Text
        istanzaPIN3.Attivita_telefono = ctrPIN3_A1.Attivita_telefono.Text
        istanzaPIN3.Classe_categoria = ctrPIN3_A1.Classe_categoria.Text
        ' These Sotto values are only provisional: the Categoria block further down writes all
        ' eight again. For example, if Sotto1 shows "B" here but Categoria still shows "A", the
        ' instance keeps "A".
        istanzaPIN3.Sotto1 = ctrPIN3_A1.Sotto1.Text
        istanzaPIN3.Sotto2 = ctrPIN3_A1.Sotto2.Text
        istanzaPIN3.Sotto3 = ctrPIN3_A1.Sotto3.Text
        istanzaPIN3.Sotto4 = ctrPIN3_A1.Sotto4.Text
        istanzaPIN3.Sotto5 = ctrPIN3_A1.Sotto5.Text
        istanzaPIN3.Sotto6 = ctrPIN3_A1.Sotto6.Text
        istanzaPIN3.Sotto7 = ctrPIN3_A1.Sotto7.Text
        istanzaPIN3.Sotto8 = ctrPIN3_A1.Sotto8.Text
        ' The two assertion flags and the documentation flag are read independently from their
        ' Checked state.
        istanzaPIN3.Allega_asseverazione = ctrPIN3_A1.Allega_asseverazione.Checked
        istanzaPIN3.NOAllega_asseverazione = ctrPIN3_A1.NOAllega_asseverazione.Checked
        istanzaPIN3.Allega_documentazione = ctrPIN3_A1.Allega_documentazione.Checked
        istanzaPIN3.Numero_documenti_1 = ctrPIN3_A1.Numero_documenti_1.Text
        istanzaPIN3.Numero_documenti2 = ctrPIN3_A1.Numero_documenti2.Text
        'SezioneC: Versamento-----
        istanzaPIN3.Versamento = ctrVersamento1.Versamento.Text
        ' Payment data; the Tesoreria and Totale values are taken as text, with no sum check
        ' against the per-activity amounts.
        istanzaPIN3.Data_Versamento = ctrVersamento1.Data_Versamento.Value
        istanzaPIN3.Tesoreria_Versamento = ctrVersamento1.Tesoreria_Versamento.Text
        istanzaPIN3.Totale_Versamento = ctrVersamento1.Totale_Versamento.Text
        ' Same slot mapping as when loading: the payment section's unnumbered first slot becomes
        ' Nattivita_1.
        istanzaPIN3.Nattivita_1 = ctrVersamento1.Deroga_Nattivita.Text
        istanzaPIN3.Nattivita_2 = ctrVersamento1.Deroga2_Nattivita.Text
        istanzaPIN3.Nattivita_3 = ctrVersamento1.Deroga3_Nattivita.Text
        istanzaPIN3.Nattivita_4 = ctrVersamento1.Deroga4_Nattivita.Text
        istanzaPIN3.Nattivita_5 = ctrVersamento1.Deroga5_Nattivita.Text
        istanzaPIN3.Nattivita_6 = ctrVersamento1.Deroga6_Nattivita.Text
        istanzaPIN3.Nattivita_7 = ctrVersamento1.Deroga7_Nattivita.Text
        istanzaPIN3.Nattivita_8 = ctrVersamento1.Deroga8_Nattivita.Text
        ' Because these run after the activity section's assignments, the payment section's
        ' Categoria boxes decide what is stored in Sotto1 to Sotto8.
        istanzaPIN3.Sotto1 = ctrVersamento1.Categoria.Text
        istanzaPIN3.Sotto2 = ctrVersamento1.Categoria2.Text
        istanzaPIN3.Sotto3 = ctrVersamento1.Categoria3.Text
        istanzaPIN3.Sotto4 = ctrVersamento1.Categoria4.Text
        istanzaPIN3.Sotto5 = ctrVersamento1.Categoria5.Text
        istanzaPIN3.Sotto6 = ctrVersamento1.Categoria6.Text
        istanzaPIN3.Sotto7 = ctrVersamento1.Categoria7.Text
        istanzaPIN3.Sotto8 = ctrVersamento1.Categoria8.Text
        istanzaPIN3.Euro_attivita = ctrVersamento1.Euro_attivita.Text
        istanzaPIN3.Euro2_attivita = ctrVersamento1.Euro2_attivita.Text
        istanzaPIN3.Euro3_attivita = ctrVersamento1.Euro3_attivita.Text
        istanzaPIN3.Euro4_attivita = ctrVersamento1.Euro4_attivita.Text
        istanzaPIN3.Euro5_attivita = ctrVersamento1.Euro5_attivita.Text
        istanzaPIN3.Euro6_attivita = ctrVersamento1.Euro6_attivita.Text
        istanzaPIN3.Euro7_attivita = ctrVersamento1.Euro7_attivita.Text
        istanzaPIN3.Euro8_attivita = ctrVersamento1.Euro8_attivita.Text
        'Sportello_Unico_C-----
        istanzaPIN3.Diverso_Cognome = ctrDiverso1.Diverso_Cognome.Text
        ' Third-party block, read back in the same order as it was written.
        istanzaPIN3.Diverso_Nome = ctrDiverso1.Diverso_Nome.Text
        istanzaPIN3.Diverso_Indirizzo = ctrDiverso1.Diverso_Indirizzo.Text
        istanzaPIN3.Diverso_civico = ctrDiverso1.Diverso_civico.Text
        istanzaPIN3.Diverso_CAP = ctrDiverso1.Diverso_CAP.Text
        istanzaPIN3.Diverso_comune = ctrDiverso1.Diverso_comune.Text
        istanzaPIN3.Diverso_provincia = ctrDiverso1.Diverso_provincia.Text
        istanzaPIN3.Diverso_telefono = ctrDiverso1.Diverso_telefono.Text
        istanzaPIN3.Diverso_mail = ctrDiverso1.Diverso_mail.Text
        istanzaPIN3.Diverso_PEC = ctrDiverso1.Diverso_PEC.Text
        ' Data_valutazione goes back into Data_Rinnovo, the same pair used when loading.
        istanzaPIN3.Data_Rinnovo = ctrDiverso1.Data_valutazione.Value
        '-----
        'Delegante-----
        istanzaPIN3.Delegato_Titolo = ctrDelegante1.Delegato_Titolo.Text
        ' Delegate fields close the copy, so each section written by ScriviCampiNelControllo is
        ' read back here.
        istanzaPIN3.Delegato_Cognome = ctrDelegante1.Delegato_Cognome.Text
        istanzaPIN3.Delegato_nome = ctrDelegante1.Delegato_nome.Text
        istanzaPIN3.Delegato_indirizzo = ctrDelegante1.Delegato_indirizzo.Text
        istanzaPIN3.Delegato_civico = ctrDelegante1.Delegato_civico.Text
        istanzaPIN3.Delegato_CAP = ctrDelegante1.Delegato_CAP.Text
        istanzaPIN3.Delegato_comune = ctrDelegante1.Delegato_comune.Text
        istanzaPIN3.Delegato_provincia = ctrDelegante1.Delegato_provincia.Text
        istanzaPIN3.Delegato_telefono = ctrDelegante1.Delegato_telefono.Text
        ' The delegation date is the last value copied; after this, the instance matches the
        ' screen for Registra to save.
        istanzaPIN3.Data_delega = ctrDelegante1.Data_delega.Value
    End Sub


End Class

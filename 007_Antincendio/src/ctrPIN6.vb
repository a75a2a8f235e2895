''' <summary>
''' A Windows Forms editor for one PIN_6 practice record. It stacks four sub-controls (persons,
''' PIN6_A details, payment, other party) in PanelContenuto. It also keeps a clPIN6 instance whose
''' properties are copied field by field into and out of those sub-controls. The expected order of
''' calls is Init_Controllo to build the sub-controls, then ReLoad to fetch the instance and fill
''' the screen, then Controlla to pull the edits back into the instance, then Registra to save it.
''' Registra does not read the screen itself, so edits reach the instance only through Controlla.
''' </summary>
Public Class ctrPIN6
    Inherits ctrPINBase


#Region "Costruzione e Distruzione"
    ''' <summary>
    ''' These four sub-controls are created only in Init_Controllo. ScriviCampiNelControllo and
    ''' LeggiCampiDalControllo use them without a Nothing check, so both methods need Init_Controllo
    ''' to have run first.
    ''' </summary>
    Private ctrPersoneA1 As ctrPersoneA
    Private ctrPIN6_A1 As ctrPIN6_A
    Private ctrVersamento1 As ctrVersamento
    Private ctrDiverso1 As ctrDiverso

    ''' <summary>
    ''' The base class receives the PIN_6 type code, and the designer layout is built straight after
    ''' it.
    ''' </summary>
    Sub New()
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_6)
        InitializeComponent()

    End Sub
#End Region

#Region "Controllo"
    ''' <summary>
    ''' Istanza utilizzata con PratiaA come "appoggio" per i campi del controllo
    ''' </summary>
    Private istanzaPIN6 As clPIN6

    ''' <summary>
    ''' The base initialisation runs first, and only then are the four sub-controls created and
    ''' added to PanelContenuto, each docked to the top.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'DIVERSO
        ctrDiverso1 = New ctrDiverso()
        ' With Dock set to Top, Windows Forms places the control added last at the top of the
        ' panel. Diverso is added first, so it ends up lowest.
        ctrDiverso1.Dock = DockStyle.Top
        ctrDiverso1.TabIndex = 4
        PanelContenuto.Controls.Add(ctrDiverso1)

        'VERSAMENTO
        ctrVersamento1 = New ctrVersamento
        ' Both calls on the payment control are made before it is docked into the panel.
        ctrVersamento1.riduci()
        ctrVersamento1.Dock = DockStyle.Top
        ' The tab indices rise from the top of the screen to the bottom: persons 0, PIN6_A 1,
        ' payment 3, Diverso 4.
        ctrVersamento1.TabIndex = 3
        ctrVersamento1.spegniRicorso()
        PanelContenuto.Controls.Add(ctrVersamento1)

        'PIN6_A
        ctrPIN6_A1 = New ctrPIN6_A
        ctrPIN6_A1.Dock = DockStyle.Top
        ctrPIN6_A1.TabIndex = 1
        PanelContenuto.Controls.Add(ctrPIN6_A1)

        'PERSONE  
        ctrPersoneA1 = New ctrPersoneA()
        ' This control is added last, so it sits at the very top. The final order from top to
        ' bottom is persons, PIN6_A, payment, Diverso, the reverse of the order in which they are
        ' added.
        ctrPersoneA1.Dock = DockStyle.Top
        ctrPersoneA1.TabIndex = 0
        PanelContenuto.Controls.Add(ctrPersoneA1)

        ' Turning on AutoScroll lets the user reach the lower sections when the four stacked
        ' controls are taller than the visible area.
        Me.AutoScroll = True
    End Sub


    ''' <summary>
    ''' The base reload runs first, and then the PIN_6 data is taken from the practice archive and
    ''' shown.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The object fetched here is the one that LeggiCampiDalControllo writes into and that
        ' Registra saves. ScriviCampiNelControllo reads it with no Nothing check, so this property
        ' must return an object.
        Me.istanzaPIN6 = clPratica.ArchivioPIN.PIN6_RichiestaVerificaCorsoDOpera
        ScriviCampiNelControllo()


    End Sub

    ''' <summary>
    ''' This override adds no validation of its own. It copies the screen into the instance and
    ''' returns whatever the base check returns.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        ' The copy happens before the base check, so the instance matches the screen even when the
        ' check returns False.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    ''' <summary>
    ''' The base record is saved before the PIN_6 instance.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()

        ' The instance is Nothing if ReLoad has never run, and in that case only the base save
        ' happens.
        If Not Me.istanzaPIN6 Is Nothing Then
            Me.istanzaPIN6.Registra()

        End If

    End Sub


    ''' <summary>
    ''' This is a one-way copy from the instance to the screen. Text properties go into Text, dates
    ''' into Value and flags into Checked. It overwrites whatever the user had typed, and
    ''' LeggiCampiDalControllo performs the reverse mapping.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        ctrPersoneA1.NProtocollo.Text = Me.istanzaPIN6.NProtocollo
        ctrPersoneA1.provinciaVVF.Text = Me.istanzaPIN6.ProvinciaVVF
        ctrPersoneA1.Sottoscritto_Cognome.Text = Me.istanzaPIN6.Sottoscritto_Cognome
        ctrPersoneA1.Sottoscritto_Nome.Text = Me.istanzaPIN6.Sottoscritto_Nome
        ctrPersoneA1.Sottoscritto_indirizzo.Text = Me.istanzaPIN6.Sottoscritto_indirizzo
        ctrPersoneA1.Sottoscritto_civico.Text = Me.istanzaPIN6.Sottoscritto_civico
        ctrPersoneA1.Sottoscritto_CAP.Text = Me.istanzaPIN6.Sottoscritto_CAP
        ctrPersoneA1.Sottoscritto_comune.Text = Me.istanzaPIN6.Sottoscritto_comune
        ctrPersoneA1.Sottoscritto_provincia.Text = Me.istanzaPIN6.Sottoscritto_provincia
        ctrPersoneA1.Sottoscritto_telefono.Text = Me.istanzaPIN6.Sottoscritto_telefono
        ctrPersoneA1.Sottoscritto_CF.Text = Me.istanzaPIN6.Sottoscritto_CF
        ctrPersoneA1.Sottoscritto_qualifica.Text = Me.istanzaPIN6.Sottoscritto_qualifica
        ctrPersoneA1.Impresa_RagioneSociale.Text = Me.istanzaPIN6.Impresa_RagioneSociale
        ctrPersoneA1.Impresa_Indirizzo.Text = Me.istanzaPIN6.Impresa_Indirizzo
        ctrPersoneA1.Impresa_Civico.Text = Me.istanzaPIN6.Impresa_Civico
        ctrPersoneA1.Impresa_CAP.Text = Me.istanzaPIN6.Impresa_CAP
        ctrPersoneA1.Impresa_Comune.Text = Me.istanzaPIN6.Impresa_Comune
        ctrPersoneA1.Impresa_Provincia.Text = Me.istanzaPIN6.Impresa_Provincia
        ctrPersoneA1.Impresa_Telefono.Text = Me.istanzaPIN6.Impresa_Telefono
        ctrPersoneA1.Impresa_mail.Text = Me.istanzaPIN6.Impresa_mail
        ctrPersoneA1.Impresa_PEC.Text = Me.istanzaPIN6.Impresa_PEC
        ' The activity block holds the address and up to three groups of activity number, subclass
        ' and category, numbered 1 (no suffix), 2 and 3.
        ctrPIN6_A1.Attivita.Text = Me.istanzaPIN6.Attivita
        ctrPIN6_A1.Attivita_Indirizzo.Text = Me.istanzaPIN6.Attivita_Indirizzo
        ctrPIN6_A1.Attivita_Civico.Text = Me.istanzaPIN6.Attivita_Civico
        ctrPIN6_A1.Attivita_CAP.Text = Me.istanzaPIN6.Attivita_CAP
        ctrPIN6_A1.Attivita_Comune.Text = Me.istanzaPIN6.Attivita_Comune
        ctrPIN6_A1.Attivita_Comune.Text = Me.istanzaPIN6.Attivita_Comune
        ctrPIN6_A1.Attivita_Provincia.Text = Me.istanzaPIN6.Attivita_Provincia
        ctrPIN6_A1.Attivita_telefono.Text = Me.istanzaPIN6.Attivita_telefono
        ctrPIN6_A1.Nattivita.Text = Me.istanzaPIN6.Nattivita
        ctrPIN6_A1.Sottoclasse.Text = Me.istanzaPIN6.Sottoclasse
        ctrPIN6_A1.Categoria.Text = Me.istanzaPIN6.Categoria
        ctrPIN6_A1.Nattivita2.Text = Me.istanzaPIN6.Nattivita2
        ctrPIN6_A1.Sottoclasse2.Text = Me.istanzaPIN6.Sottoclasse2
        ctrPIN6_A1.Categoria2.Text = Me.istanzaPIN6.Categoria2
        ctrPIN6_A1.Nattivita3.Text = Me.istanzaPIN6.Nattivita3
        ctrPIN6_A1.Sottoclasse3.Text = Me.istanzaPIN6.Sottoclasse3
        ctrPIN6_A1.Categoria3.Text = Me.istanzaPIN6.Categoria3
        ' The two project dates and their protocol numbers form pairs: dataProg1 with protProg1,
        ' and dataProg2 with protProg2.
        ctrPIN6_A1.dataProg1.Value = Me.istanzaPIN6.dataProg1
        ctrPIN6_A1.dataProg2.Value = Me.istanzaPIN6.dataProg2
        ctrPIN6_A1.protProg1.Text = Me.istanzaPIN6.protProg1
        ctrPIN6_A1.protProg2.Text = Me.istanzaPIN6.protProg2
        ' Each measure flag maps straight onto a check box of the same name. The free text in
        ' altro_specifica is stored separately from the altro flag and is copied whether or not
        ' that flag is set.
        ctrPIN6_A1.ubicazione.Checked = Me.istanzaPIN6.ubicazione
        ctrPIN6_A1.comunicazioni_separazioni.Checked = Me.istanzaPIN6.comunicazioni_separazioni
        ctrPIN6_A1.accesso_mezi_soccorso.Checked = Me.istanzaPIN6.accesso_mezi_soccorso
        ctrPIN6_A1.caratteristiche_costruttive.Checked = Me.istanzaPIN6.caratteristiche_costruttive
        ctrPIN6_A1.resistenza_fuoco.Checked = Me.istanzaPIN6.resistenza_fuoco
        ctrPIN6_A1.reazione_fuoco.Checked = Me.istanzaPIN6.reazione_fuoco
        ctrPIN6_A1.compartimentazione.Checked = Me.istanzaPIN6.compartimentazione
        ctrPIN6_A1.vie_esodo.Checked = Me.istanzaPIN6.vie_esodo
        ctrPIN6_A1.controllo_fumi.Checked = Me.istanzaPIN6.controllo_fumi
        ctrPIN6_A1.aree_impianti.Checked = Me.istanzaPIN6.aree_impianti
        ctrPIN6_A1.impianti_elettrici.Checked = Me.istanzaPIN6.impianti_elettrici
        ctrPIN6_A1.illuminazione_sicurezza.Checked = Me.istanzaPIN6.illuminazione_sicurezza
        ctrPIN6_A1.impianti_estinzione.Checked = Me.istanzaPIN6.impianti_estinzione
        ctrPIN6_A1.impianti_rivelazione.Checked = Me.istanzaPIN6.impianti_rivelazione
        ctrPIN6_A1.segnaletica_di_sicurezza.Checked = Me.istanzaPIN6.segnaletica_di_sicurezza
        ctrPIN6_A1.altro.Checked = Me.istanzaPIN6.altro
        ctrPIN6_A1.altro_specifica.Text = Me.istanzaPIN6.altro_specifica
        ctrPIN6_A1.Numero_documenti_1.Text = Me.istanzaPIN6.Numero_documenti_1
        ctrPIN6_A1.Numero_documenti2.Text = Me.istanzaPIN6.Numero_documenti2
        ' Totale_Versamento is copied exactly as stored. Nothing here adds up the six per-activity
        ' amounts below.
        ctrVersamento1.Versamento.Text = Me.istanzaPIN6.Versamento
        ctrVersamento1.Data_Versamento.Value = Me.istanzaPIN6.Data_Versamento
        ctrVersamento1.Tesoreria_Versamento.Text = Me.istanzaPIN6.Tesoreria_Versamento
        ctrVersamento1.Totale_Versamento.Text = Me.istanzaPIN6.Totale_Versamento
        ' The six payment rows use different names on each side. Row n pairs the instance's NAtt n
        ' with Deroga n_Nattivita, SottCatAtt n with Categoria n, and TotaleAtt n with Euro
        ' n_attivita, where row 1 has no digit in the control names. For example, row 3 maps
        ' NAtt3, SottCatAtt3 and TotaleAtt3 to Deroga3_Nattivita, Categoria3 and Euro3_attivita.
        ctrVersamento1.Deroga_Nattivita.Text = Me.istanzaPIN6.NAtt1
        ctrVersamento1.Deroga2_Nattivita.Text = Me.istanzaPIN6.NAtt2
        ctrVersamento1.Deroga3_Nattivita.Text = Me.istanzaPIN6.NAtt3
        ctrVersamento1.Deroga4_Nattivita.Text = Me.istanzaPIN6.NAtt4
        ctrVersamento1.Deroga5_Nattivita.Text = Me.istanzaPIN6.NAtt5
        ctrVersamento1.Deroga6_Nattivita.Text = Me.istanzaPIN6.NAtt6
        ctrVersamento1.Categoria.Text = Me.istanzaPIN6.SottCatAtt1
        ctrVersamento1.Categoria2.Text = Me.istanzaPIN6.SottCatAtt2
        ctrVersamento1.Categoria3.Text = Me.istanzaPIN6.SottCatAtt3
        ctrVersamento1.Categoria4.Text = Me.istanzaPIN6.SottCatAtt4
        ctrVersamento1.Categoria5.Text = Me.istanzaPIN6.SottCatAtt5
        ctrVersamento1.Categoria6.Text = Me.istanzaPIN6.SottCatAtt6
        ctrVersamento1.Euro_attivita.Text = Me.istanzaPIN6.TotaleAtt1
        ctrVersamento1.Euro2_attivita.Text = Me.istanzaPIN6.TotaleAtt2
        ctrVersamento1.Euro3_attivita.Text = Me.istanzaPIN6.TotaleAtt3
        ctrVersamento1.Euro4_attivita.Text = Me.istanzaPIN6.TotaleAtt4
        ctrVersamento1.Euro5_attivita.Text = Me.istanzaPIN6.TotaleAtt5
        ctrVersamento1.Euro6_attivita.Text = Me.istanzaPIN6.TotaleAtt6
        ' The Diverso control supplies the other party's contact data along with the evaluation
        ' date.
        ctrDiverso1.Diverso_Cognome.Text = Me.istanzaPIN6.Diverso_Cognome
        ctrDiverso1.Diverso_Nome.Text = Me.istanzaPIN6.Diverso_Nome
        ctrDiverso1.Diverso_Indirizzo.Text = Me.istanzaPIN6.Diverso_Indirizzo
        ctrDiverso1.Diverso_civico.Text = Me.istanzaPIN6.Diverso_civico
        ctrDiverso1.Diverso_CAP.Text = Me.istanzaPIN6.Diverso_CAP
        ctrDiverso1.Diverso_comune.Text = Me.istanzaPIN6.Diverso_comune
        ctrDiverso1.Diverso_provincia.Text = Me.istanzaPIN6.Diverso_provincia
        ctrDiverso1.Diverso_telefono.Text = Me.istanzaPIN6.Diverso_telefono
        ctrDiverso1.Diverso_mail.Text = Me.istanzaPIN6.Diverso_mail
        ctrDiverso1.Diverso_PEC.Text = Me.istanzaPIN6.Diverso_PEC
        ctrDiverso1.Data_valutazione.Value = Me.istanzaPIN6.Data_valutazione
    End Sub

    ''' <summary>
    ''' This mirrors ScriviCampiNelControllo. Each property written there is read back here from the
    ''' same control, so a field added to one method must be added to the other, or it will be shown
    ''' without being saved, or saved without being shown.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        ' istanzaPIN6 must already be set by ReLoad. Calling Controlla before ReLoad leaves it
        ' Nothing, and this first assignment would then fail.
        Me.istanzaPIN6.NProtocollo = ctrPersoneA1.NProtocollo.Text
        Me.istanzaPIN6.ProvinciaVVF = ctrPersoneA1.provinciaVVF.Text
        Me.istanzaPIN6.Sottoscritto_Cognome = ctrPersoneA1.Sottoscritto_Cognome.Text
        Me.istanzaPIN6.Sottoscritto_Nome = ctrPersoneA1.Sottoscritto_Nome.Text
        Me.istanzaPIN6.Sottoscritto_indirizzo = ctrPersoneA1.Sottoscritto_indirizzo.Text
        Me.istanzaPIN6.Sottoscritto_civico = ctrPersoneA1.Sottoscritto_civico.Text
        Me.istanzaPIN6.Sottoscritto_CAP = ctrPersoneA1.Sottoscritto_CAP.Text
        Me.istanzaPIN6.Sottoscritto_comune = ctrPersoneA1.Sottoscritto_comune.Text
        Me.istanzaPIN6.Sottoscritto_provincia = ctrPersoneA1.Sottoscritto_provincia.Text
        Me.istanzaPIN6.Sottoscritto_telefono = ctrPersoneA1.Sottoscritto_telefono.Text
        Me.istanzaPIN6.Sottoscritto_CF = ctrPersoneA1.Sottoscritto_CF.Text
        Me.istanzaPIN6.Sottoscritto_qualifica = ctrPersoneA1.Sottoscritto_qualifica.Text
        Me.istanzaPIN6.Impresa_RagioneSociale = ctrPersoneA1.Impresa_RagioneSociale.Text
        Me.istanzaPIN6.Impresa_Indirizzo = ctrPersoneA1.Impresa_Indirizzo.Text
        Me.istanzaPIN6.Impresa_Civico = ctrPersoneA1.Impresa_Civico.Text
        Me.istanzaPIN6.Impresa_CAP = ctrPersoneA1.Impresa_CAP.Text
        Me.istanzaPIN6.Impresa_Comune = ctrPersoneA1.Impresa_Comune.Text
        Me.istanzaPIN6.Impresa_Provincia = ctrPersoneA1.Impresa_Provincia.Text
        Me.istanzaPIN6.Impresa_Telefono = ctrPersoneA1.Impresa_Telefono.Text
        Me.istanzaPIN6.Impresa_mail = ctrPersoneA1.Impresa_mail.Text
        Me.istanzaPIN6.Impresa_PEC = ctrPersoneA1.Impresa_PEC.Text
        ' The activity fields are read back in the same three numbered groups that were written.
        Me.istanzaPIN6.Attivita = ctrPIN6_A1.Attivita.Text
        Me.istanzaPIN6.Attivita_Indirizzo = ctrPIN6_A1.Attivita_Indirizzo.Text
        Me.istanzaPIN6.Attivita_Civico = ctrPIN6_A1.Attivita_Civico.Text
        Me.istanzaPIN6.Attivita_CAP = ctrPIN6_A1.Attivita_CAP.Text
        Me.istanzaPIN6.Attivita_Comune = ctrPIN6_A1.Attivita_Comune.Text
        Me.istanzaPIN6.Attivita_Provincia = ctrPIN6_A1.Attivita_Provincia.Text
        Me.istanzaPIN6.Attivita_telefono = ctrPIN6_A1.Attivita_telefono.Text
        Me.istanzaPIN6.Nattivita = ctrPIN6_A1.Nattivita.Text
        Me.istanzaPIN6.Sottoclasse = ctrPIN6_A1.Sottoclasse.Text
        Me.istanzaPIN6.Categoria = ctrPIN6_A1.Categoria.Text
        Me.istanzaPIN6.Nattivita2 = ctrPIN6_A1.Nattivita2.Text
        Me.istanzaPIN6.Sottoclasse2 = ctrPIN6_A1.Sottoclasse2.Text
        Me.istanzaPIN6.Categoria2 = ctrPIN6_A1.Categoria2.Text
        Me.istanzaPIN6.Nattivita3 = ctrPIN6_A1.Nattivita3.Text
        Me.istanzaPIN6.Sottoclasse3 = ctrPIN6_A1.Sottoclasse3.Text
        Me.istanzaPIN6.Categoria3 = ctrPIN6_A1.Categoria3.Text
        ' Dates come back through Value, not Text, so they keep the type used when they were
        ' written.
        Me.istanzaPIN6.dataProg1 = ctrPIN6_A1.dataProg1.Value
        Me.istanzaPIN6.dataProg2 = ctrPIN6_A1.dataProg2.Value
        Me.istanzaPIN6.protProg1 = ctrPIN6_A1.protProg1.Text
        Me.istanzaPIN6.protProg2 = ctrPIN6_A1.protProg2.Text
        ' Each measure check box returns its Checked state to the flag of the same name on the
        ' instance.
        Me.istanzaPIN6.ubicazione = ctrPIN6_A1.ubicazione.Checked
        Me.istanzaPIN6.comunicazioni_separazioni = ctrPIN6_A1.comunicazioni_separazioni.Checked
        Me.istanzaPIN6.accesso_mezi_soccorso = ctrPIN6_A1.accesso_mezi_soccorso.Checked
        Me.istanzaPIN6.caratteristiche_costruttive = ctrPIN6_A1.caratteristiche_costruttive.Checked
        Me.istanzaPIN6.resistenza_fuoco = ctrPIN6_A1.resistenza_fuoco.Checked
        Me.istanzaPIN6.reazione_fuoco = ctrPIN6_A1.reazione_fuoco.Checked
        Me.istanzaPIN6.compartimentazione = ctrPIN6_A1.compartimentazione.Checked
        Me.istanzaPIN6.vie_esodo = ctrPIN6_A1.vie_esodo.Checked
        Me.istanzaPIN6.controllo_fumi = ctrPIN6_A1.controllo_fumi.Checked
        Me.istanzaPIN6.aree_impianti = ctrPIN6_A1.aree_impianti.Checked
        Me.istanzaPIN6.impianti_elettrici = ctrPIN6_A1.impianti_elettrici.Checked
        Me.istanzaPIN6.illuminazione_sicurezza = ctrPIN6_A1.illuminazione_sicurezza.Checked
        Me.istanzaPIN6.impianti_estinzione = ctrPIN6_A1.impianti_estinzione.Checked
        Me.istanzaPIN6.impianti_rivelazione = ctrPIN6_A1.impianti_rivelazione.Checked
        Me.istanzaPIN6.segnaletica_di_sicurezza = ctrPIN6_A1.segnaletica_di_sicurezza.Checked
        Me.istanzaPIN6.altro = ctrPIN6_A1.altro.Checked
        Me.istanzaPIN6.altro_specifica = ctrPIN6_A1.altro_specifica.Text
        Me.istanzaPIN6.Numero_documenti_1 = ctrPIN6_A1.Numero_documenti_1.Text
        Me.istanzaPIN6.Numero_documenti2 = ctrPIN6_A1.Numero_documenti2.Text
        ' The payment rows are read back in the same renamed pairing: Deroga n_Nattivita into NAtt
        ' n, Categoria n into SottCatAtt n, and Euro n_attivita into TotaleAtt n.
        Me.istanzaPIN6.Versamento = ctrVersamento1.Versamento.Text
        Me.istanzaPIN6.Data_Versamento = ctrVersamento1.Data_Versamento.Value
        Me.istanzaPIN6.Tesoreria_Versamento = ctrVersamento1.Tesoreria_Versamento.Text
        Me.istanzaPIN6.Totale_Versamento = ctrVersamento1.Totale_Versamento.Text
        Me.istanzaPIN6.NAtt1 = ctrVersamento1.Deroga_Nattivita.Text
        Me.istanzaPIN6.NAtt2 = ctrVersamento1.Deroga2_Nattivita.Text
        Me.istanzaPIN6.NAtt3 = ctrVersamento1.Deroga3_Nattivita.Text
        Me.istanzaPIN6.NAtt4 = ctrVersamento1.Deroga4_Nattivita.Text
        Me.istanzaPIN6.NAtt5 = ctrVersamento1.Deroga5_Nattivita.Text
        Me.istanzaPIN6.NAtt6 = ctrVersamento1.Deroga6_Nattivita.Text
        Me.istanzaPIN6.SottCatAtt1 = ctrVersamento1.Categoria.Text
        Me.istanzaPIN6.SottCatAtt2 = ctrVersamento1.Categoria2.Text
        Me.istanzaPIN6.SottCatAtt3 = ctrVersamento1.Categoria3.Text
        Me.istanzaPIN6.SottCatAtt4 = ctrVersamento1.Categoria4.Text
        Me.istanzaPIN6.SottCatAtt5 = ctrVersamento1.Categoria5.Text
        Me.istanzaPIN6.SottCatAtt6 = ctrVersamento1.Categoria6.Text
        Me.istanzaPIN6.TotaleAtt1 = ctrVersamento1.Euro_attivita.Text
        Me.istanzaPIN6.TotaleAtt2 = ctrVersamento1.Euro2_attivita.Text
        Me.istanzaPIN6.TotaleAtt3 = ctrVersamento1.Euro3_attivita.Text
        Me.istanzaPIN6.TotaleAtt4 = ctrVersamento1.Euro4_attivita.Text
        Me.istanzaPIN6.TotaleAtt5 = ctrVersamento1.Euro5_attivita.Text
        Me.istanzaPIN6.TotaleAtt6 = ctrVersamento1.Euro6_attivita.Text
        ' The Diverso section is read last and ends with the evaluation date, which completes the
        ' instance before Registra saves it.
        Me.istanzaPIN6.Diverso_Cognome = ctrDiverso1.Diverso_Cognome.Text
        Me.istanzaPIN6.Diverso_Nome = ctrDiverso1.Diverso_Nome.Text
        Me.istanzaPIN6.Diverso_Indirizzo = ctrDiverso1.Diverso_Indirizzo.Text
        Me.istanzaPIN6.Diverso_civico = ctrDiverso1.Diverso_civico.Text
        Me.istanzaPIN6.Diverso_CAP = ctrDiverso1.Diverso_CAP.Text
        Me.istanzaPIN6.Diverso_comune = ctrDiverso1.Diverso_comune.Text
        Me.istanzaPIN6.Diverso_provincia = ctrDiverso1.Diverso_provincia.Text
        Me.istanzaPIN6.Diverso_telefono = ctrDiverso1.Diverso_telefono.Text
        Me.istanzaPIN6.Diverso_mail = ctrDiverso1.Diverso_mail.Text
        Me.istanzaPIN6.Diverso_PEC = ctrDiverso1.Diverso_PEC.Text
        Me.istanzaPIN6.Data_valutazione = ctrDiverso1.Data_valutazione.Value

    End Sub

#End Region
End Class

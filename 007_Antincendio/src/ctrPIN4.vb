' Shows and edits one PIN 4 practice as a vertical stack of child panels: applicant and company,
' activity and designer, one panel per deroga, then documents, payment, other party and delegate.
' Init_Controllo builds the stack. ReLoad fetches the PIN4_DEROGA record from clPratica, rebuilds
' only the deroga panels when the archive's deroga count has changed, and then copies the record
' into the panels. Controlla copies panel contents back into the record and into the archive's
' deroghe, and writes the deroghe to the database, before the base check runs. Registra does not
' read the panels, so edits reach the record only if Controlla ran first.
Imports TERMOLOG.Archivi


''' <summary>
''' Form control for PIN 4; the constructor hands the PIN_4 practice type to the base, and the
''' overrides below plug into the base's init, reload, check and save steps.
''' </summary>
Public Class ctrPIN4
    Inherits ctrPINBase

    Private ctrPersoneA1 As ctrPersoneA
    Private ctrPIN4_A1 As ctrPIN4_A
    ''' <summary>
    ''' One ctrPIN4_B per deroga, where index i pairs with clPratica.Archivio.Deroghe(i); the array
    ''' is resized by Init_Controllo, so the pairing holds only while numDeroghe equals the archive
    ''' count.
    ''' </summary>
    Private ctrPIN4_B1() As ctrPIN4_B
    Private ctrPIN4_C1 As ctrPIN4_C
    Private ctrVersamento1 As ctrVersamento
    Private ctrDiverso1 As ctrDiverso
    Private ctrDelegante1 As ctrDelegante

    ''' <summary>
    ''' Record being edited; set in ReLoad, filled from and copied into the panels by the two copy
    ''' methods, and saved by Registra.
    ''' </summary>
    Private istanzaPIN4 As clPIN4

    ''' <summary>
    ''' Number of deroga panels built by the last Init_Controllo; ReLoad compares it with the
    ''' archive count to decide whether to rebuild.
    ''' </summary>
    Private numDeroghe As Integer = 0
    ''' <summary>
    ''' True only during the rebuild inside ReLoad; tells Init_Controllo to keep the non-deroga
    ''' panels and skip the base initialisation.
    ''' </summary>
    Private forzaRicaricaDeroghe As Boolean = False


    ''' <summary>
    ''' Passes PIN_4 to the base before the designer creates its components.
    ''' </summary>
    Public Sub New()
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_4)
        'La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' With Dock set to Top, WinForms puts the last added control at the top, so panels are added
    ''' bottom-up, delegate first and applicant last. Tab order runs top-down instead: 0 for the
    ''' applicant, 1 for the activity panel, 2 upward for the deroghe, then documents, payment,
    ''' other party, delegate. Example with 3 deroghe: deroghe 2, 3, 4, documents 5, payment 6,
    ''' other party 7, delegate 8.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()

        ' On a rebuild every child leaves the panel and the old deroga panels are disposed; the
        ' other panel objects survive and are re-added below, so only the deroga panels are new
        ' objects.
        If forzaRicaricaDeroghe Then
            PanelContenuto.Controls.Clear()
            If ctrPIN4_B1 IsNot Nothing Then
                For Each vecchiaDeroga As ctrPIN4_B In ctrPIN4_B1
                    vecchiaDeroga.Dispose()
                Next
            End If
        End If

        ' Read before any tab index is computed, because the panels after the deroghe shift by
        ' this count.
        numDeroghe = clPratica.Archivio.Deroghe.Count

        ' Base initialisation runs only on the first build, never on a rebuild.
        If Not forzaRicaricaDeroghe Then
            MyBase.Init_Controllo()
        End If

        If Not forzaRicaricaDeroghe Then
            ctrDelegante1 = New ctrDelegante
            ctrDelegante1.Dock = DockStyle.Top
        End If
        ' Tab index is set even on a rebuild, because it depends on the new deroga count.
        ctrDelegante1.TabIndex = numDeroghe + 5
        Me.PanelContenuto.Controls.Add(ctrDelegante1)

        If Not forzaRicaricaDeroghe Then
            ctrDiverso1 = New ctrDiverso
            ctrDiverso1.Dock = DockStyle.Top
        End If
        ctrDiverso1.TabIndex = numDeroghe + 4
        Me.PanelContenuto.Controls.Add(ctrDiverso1)

        ' rendiConVariante is applied only when the payment panel is first created, so a rebuild
        ' does not call it again.
        If Not forzaRicaricaDeroghe Then
            ctrVersamento1 = New ctrVersamento
            ctrVersamento1.rendiConVariante()
            ctrVersamento1.Dock = DockStyle.Top
        End If
        ctrVersamento1.TabIndex = numDeroghe + 3
        Me.PanelContenuto.Controls.Add(ctrVersamento1)

        If Not forzaRicaricaDeroghe Then
            ctrPIN4_C1 = New ctrPIN4_C
            ctrPIN4_C1.Dock = DockStyle.Top
        End If
        ctrPIN4_C1.TabIndex = numDeroghe + 2
        Me.PanelContenuto.Controls.Add(ctrPIN4_C1)

        '<Tutto su deroghe>
        ReDim ctrPIN4_B1(numDeroghe - 1)
        ' Descending loop so deroga 0 is added last among the deroghe and sits highest on screen,
        ' just under the activity panel, while tab indices still rise with the index. With zero
        ' deroghe, ReDim to -1 gives an empty array and the loop does not run.
        For numDeroga As Integer = numDeroghe - 1 To 0 Step -1
            ctrPIN4_B1(numDeroga) = New ctrPIN4_B
            ctrPIN4_B1(numDeroga).Dock = DockStyle.Top
            ctrPIN4_B1(numDeroga).TabIndex = numDeroga + 2
            Me.PanelContenuto.Controls.Add(ctrPIN4_B1(numDeroga))
        Next

        ' The activity and applicant panels keep the fixed tab indices 1 and 0, so these are set
        ' only at creation; on a rebuild the existing objects are simply re-added.
        If Not forzaRicaricaDeroghe Then
            ctrPIN4_A1 = New ctrPIN4_A
            ctrPIN4_A1.Dock = DockStyle.Top
            ctrPIN4_A1.TabIndex = 1
        End If
        Me.PanelContenuto.Controls.Add(ctrPIN4_A1)


        If Not forzaRicaricaDeroghe Then
            ctrPersoneA1 = New ctrPersoneA
            ctrPersoneA1.Dock = DockStyle.Top
            ctrPersoneA1.TabIndex = 0
        End If
        Me.PanelContenuto.Controls.Add(ctrPersoneA1)

        ' Lets the user scroll when the stacked panels are taller than the visible area.
        Me.AutoScroll = True
    End Sub


    ''' <summary>
    ''' Order matters: base reload, fetch the record, rebuild the deroga panels if the count
    ''' changed, then fill. Filling before the rebuild would index ctrPIN4_B1 past its end when
    ''' deroghe had been added.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Must be set before ScriviCampiNelControllo, which reads it without a check.
        istanzaPIN4 = clPratica.ArchivioPIN.PIN4_DEROGA

        'Eventualmente ridisegno controllo con diverso numero di deroghe
        If numDeroghe <> clPratica.Archivio.Deroghe.Count Then
            ' Raised so Init_Controllo replaces only the deroga panels and keeps the rest.
            forzaRicaricaDeroghe = True
            Me.Init_Controllo()
            ' Registers this control again with the Listener once the new child panels are in
            ' place.
            Me.Listener.RegistraControllo(Me)
            ' Lowered so a later direct call of Init_Controllo does a full build.
            forzaRicaricaDeroghe = False
        End If

        ' Runs after any rebuild, so freshly created deroga panels also receive their values.
        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' Panel values move into the record and the deroghe first, so the base check sees current
    ''' input; as a side effect the deroghe are written to the database here.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
        ' The record saves itself only when ReLoad has fetched one.
        If istanzaPIN4 IsNot Nothing Then istanzaPIN4.Registra()
    End Sub

    ''' <summary>
    ''' One-way copy from istanzaPIN4 and the archive deroghe into the child panels, field for field
    ''' the mirror of LeggiCampiDalControllo; needs ReLoad to have set istanzaPIN4 and sized
    ''' ctrPIN4_B1.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        '<tutto su ctrPersoneA>
        ctrPersoneA1.NProtocollo.Text = istanzaPIN4.NProtocollo
        ctrPersoneA1.provinciaVVF.Text = istanzaPIN4.ProvinciaVVF

        ctrPersoneA1.Sottoscritto_Cognome.text = istanzaPIN4.Sottoscritto_Cognome
        ctrPersoneA1.Sottoscritto_Nome.text = istanzaPIN4.Sottoscritto_Nome
        ctrPersoneA1.Sottoscritto_indirizzo.text = istanzaPIN4.Sottoscritto_indirizzo
        ctrPersoneA1.Sottoscritto_civico.text = istanzaPIN4.Sottoscritto_civico
        ctrPersoneA1.Sottoscritto_CAP.text = istanzaPIN4.Sottoscritto_CAP
        ctrPersoneA1.Sottoscritto_comune.text = istanzaPIN4.Sottoscritto_comune
        ctrPersoneA1.Sottoscritto_provincia.text = istanzaPIN4.Sottoscritto_provincia
        ctrPersoneA1.Sottoscritto_telefono.text = istanzaPIN4.Sottoscritto_telefono
        ctrPersoneA1.Sottoscritto_CF.text = istanzaPIN4.Sottoscritto_CF
        ctrPersoneA1.Sottoscritto_qualifica.text = istanzaPIN4.Sottoscritto_qualifica

        ctrPersoneA1.Impresa_RagioneSociale.Text = istanzaPIN4.Impresa_RagioneSociale
        ctrPersoneA1.Impresa_Indirizzo.Text = istanzaPIN4.Impresa_Indirizzo
        ctrPersoneA1.Impresa_Civico.Text = istanzaPIN4.Impresa_Civico
        ctrPersoneA1.Impresa_CAP.Text = istanzaPIN4.Impresa_CAP
        ctrPersoneA1.Impresa_Comune.Text = istanzaPIN4.Impresa_Comune
        ctrPersoneA1.Impresa_Provincia.Text = istanzaPIN4.Impresa_Provincia
        ctrPersoneA1.Impresa_Telefono.Text = istanzaPIN4.Impresa_Telefono
        ctrPersoneA1.Impresa_mail.Text = istanzaPIN4.Impresa_mail
        ctrPersoneA1.Impresa_PEC.Text = istanzaPIN4.Impresa_PEC

        '<tutto su ctrPIN4_A>
        ctrPIN4_A1.Attivita.text = istanzaPIN4.Attivita
        ctrPIN4_A1.Attivita_Indirizzo.Text = istanzaPIN4.Attivita_Indirizzo
        ctrPIN4_A1.Attivita_Civico.Text = istanzaPIN4.Attivita_Civico
        ctrPIN4_A1.Attivita_CAP.text = istanzaPIN4.Attivita_CAP
        ctrPIN4_A1.Attivita_Comune.text = istanzaPIN4.Attivita_Comune
        ctrPIN4_A1.Attivita_Provincia.Text = istanzaPIN4.Attivita_Provincia
        ctrPIN4_A1.Attivita_telefono.text = istanzaPIN4.Attivita_telefono

        ' Check boxes take the record's boolean flags directly.
        ctrPIN4_A1.Deroga1.Checked = istanzaPIN4.Deroga1
        ctrPIN4_A1.Deroga2.Checked = istanzaPIN4.Deroga2

        ctrPIN4_A1.Attivita1_Categoria.text = istanzaPIN4.Attivita1_Categoria
        ctrPIN4_A1.Attivita2_Categoria.text = istanzaPIN4.Attivita2_Categoria
        ctrPIN4_A1.Attivita3_Categoria.text = istanzaPIN4.Attivita3_Categoria
        ctrPIN4_A1.Attivita4_Categoria.text = istanzaPIN4.Attivita4_Categoria
        ctrPIN4_A1.Attivita5_Categoria.text = istanzaPIN4.Attivita5_Categoria
        ctrPIN4_A1.Attivita6_Categoria.text = istanzaPIN4.Attivita6_Categoria
        ctrPIN4_A1.Attivita7_Categoria.text = istanzaPIN4.Attivita7_Categoria
        ctrPIN4_A1.Attivita8_Categoria.text = istanzaPIN4.Attivita8_Categoria
        ctrPIN4_A1.Attivita9_Categoria.text = istanzaPIN4.Attivita9_Categoria
        ctrPIN4_A1.Attivita10_Categoria.text = istanzaPIN4.Attivita10_Categoria


        ctrPIN4_A1.Progettista_Titolo.Text = istanzaPIN4.Progettista_Titolo
        ctrPIN4_A1.Progettista_Cognome.Text = istanzaPIN4.Progettista_Cognome
        ctrPIN4_A1.Progettista_Nome.Text = istanzaPIN4.Progettista_Nome
        ctrPIN4_A1.Progettista_Ordine.Text = istanzaPIN4.Progettista_Ordine
        ctrPIN4_A1.Progettista_numero.Text = istanzaPIN4.Progettista_numero
        ctrPIN4_A1.Progettista_codiceMI.Text = istanzaPIN4.Progettista_codiceMI
        ctrPIN4_A1.Progettista_indirizzoUfficio.Text = istanzaPIN4.Progettista_indirizzoUfficio
        ctrPIN4_A1.Progettista_civicoUfficio.Text = istanzaPIN4.Progettista_civicoUfficio
        ctrPIN4_A1.Progettista_CAPUfficio.Text = istanzaPIN4.Progettista_CAPUfficio
        ctrPIN4_A1.Progettista_comuneUfficio.Text = istanzaPIN4.Progettista_comuneUfficio
        ctrPIN4_A1.Progettista_provinciaUfficio.Text = istanzaPIN4.Progettista_provinciaUfficio
        ctrPIN4_A1.Progettista_telefonoUfficio.Text = istanzaPIN4.Progettista_telefonoUfficio
        ctrPIN4_A1.Progettista_mailUfficio.Text = istanzaPIN4.Progettista_mailUfficio
        ctrPIN4_A1.Progettista_PECUfficio.Text = istanzaPIN4.Progettista_PECUfficio

        '<tutto su ctrPIN4_B>
        For numDeroga As Integer = 0 To clPratica.Archivio.Deroghe.Count - 1
            ' Each deroga panel gets the practice code, and from its archive deroga the article,
            ' description, characteristics, risk evaluation and technical measures; the loop bound
            ' is the archive count, equal to the array length after ReLoad.
            ctrPIN4_B1(numDeroga).Deroga_NAttivita.text = clPratica.Archivio.Pratica.Codice
            ' Shown as the practice's disposition, a space, then the deroga's comma; a disposition
            ' "X" with comma "3" shows "X 3".
            ctrPIN4_B1(numDeroga).Deroga_Disposizione.text = clPratica.Archivio.Pratica.Disposizione & " " & clPratica.Archivio.Deroghe(numDeroga).Comma
            ctrPIN4_B1(numDeroga).Deroga_Articolo.text = clPratica.Archivio.Deroghe(numDeroga).Articolo
            ctrPIN4_B1(numDeroga).Deroga_Descrizione.text = clPratica.Archivio.Deroghe(numDeroga).Descrizione
            ctrPIN4_B1(numDeroga).Deroga_Caratteristiche.text = clPratica.Archivio.Deroghe(numDeroga).Caratteristiche
            ctrPIN4_B1(numDeroga).Deroga_Valutazione.text = clPratica.Archivio.Deroghe(numDeroga).ValutazioneRischio
            ctrPIN4_B1(numDeroga).Deroga_Misure.text = clPratica.Archivio.Deroghe(numDeroga).MisureTecniche
            ' The first five deroghe also stamp the practice code into the record's
            ' Deroga_Nattivita to Deroga5_Nattivita; a sixth or later deroga sets none. With two
            ' deroghe only Deroga_Nattivita and Deroga2_Nattivita change, and the other three keep
            ' what the record already held.
            Select Case numDeroga
                Case 0
                    istanzaPIN4.Deroga_Nattivita = clPratica.Archivio.Pratica.Codice
                Case 1
                    istanzaPIN4.Deroga2_Nattivita = clPratica.Archivio.Pratica.Codice
                Case 2
                    istanzaPIN4.Deroga3_Nattivita = clPratica.Archivio.Pratica.Codice
                Case 3
                    istanzaPIN4.Deroga4_Nattivita = clPratica.Archivio.Pratica.Codice
                Case 4
                    istanzaPIN4.Deroga5_Nattivita = clPratica.Archivio.Pratica.Codice
            End Select

        Next

        '<tutto su ctrPIN4_C>
        ctrPIN4_C1.RTV.Checked = istanzaPIN4.RTV
        ' Documents panel: the flag as a check box and the two counts as text.
        ctrPIN4_C1.Deroga_nFascicoli.Text = istanzaPIN4.Deroga_nFascicoli

        ctrPIN4_C1.Deroga_nElaborati.Text = istanzaPIN4.Deroga_nElaborati

        '<tutto su ctrVersamento>
        ctrVersamento1.Versamento.Text = istanzaPIN4.Versamento
        ctrVersamento1.Data_Versamento.Value = istanzaPIN4.Data_Versamento
        ctrVersamento1.Tesoreria_Versamento.Text = istanzaPIN4.Tesoreria_Versamento
        ctrVersamento1.Totale_Versamento.Text = istanzaPIN4.Totale_Versamento


        ' These lines run after the deroga loop, so the payment panel shows the practice codes
        ' just stamped into the record.
        ctrVersamento1.Deroga_Nattivita.text = istanzaPIN4.Deroga_Nattivita
        ctrVersamento1.Deroga2_Nattivita.text = istanzaPIN4.Deroga2_Nattivita
        ctrVersamento1.Deroga3_Nattivita.text = istanzaPIN4.Deroga3_Nattivita
        ctrVersamento1.Deroga4_Nattivita.text = istanzaPIN4.Deroga4_Nattivita
        ctrVersamento1.Deroga5_Nattivita.text = istanzaPIN4.Deroga5_Nattivita

        ctrVersamento1.Categoria.text = istanzaPIN4.Categoria
        ctrVersamento1.Categoria2.text = istanzaPIN4.Categoria2
        ctrVersamento1.Categoria3.text = istanzaPIN4.Categoria3
        ctrVersamento1.Categoria4.text = istanzaPIN4.Categoria4
        ctrVersamento1.Categoria5.text = istanzaPIN4.Categoria5

        ctrVersamento1.Ricorso.Checked = istanzaPIN4.Ricorso
        ctrVersamento1.Ricorso2.Checked = istanzaPIN4.Ricorso2
        ctrVersamento1.Ricorso3.Checked = istanzaPIN4.Ricorso3
        ctrVersamento1.Ricorso4.Checked = istanzaPIN4.Ricorso4
        ctrVersamento1.Ricorso5.Checked = istanzaPIN4.Ricorso5

        ctrVersamento1.Euro_attivita.text = istanzaPIN4.Euro_attivita
        ctrVersamento1.Euro2_attivita.text = istanzaPIN4.Euro2_attivita
        ctrVersamento1.Euro3_attivita.text = istanzaPIN4.Euro3_attivita
        ctrVersamento1.Euro4_attivita.text = istanzaPIN4.Euro4_attivita
        ctrVersamento1.Euro5_attivita.text = istanzaPIN4.Euro5_attivita
        ' The sixth and seventh amounts map to record fields Euro6 and Euro7, without the
        ' _attivita suffix used by the first five.
        ctrVersamento1.Euro6_attivita.text = istanzaPIN4.Euro6
        ctrVersamento1.Euro7_attivita.text = istanzaPIN4.Euro7

        '<tutto su ctrDiverso>
        ctrDiverso1.Diverso_Cognome.text = istanzaPIN4.Diverso_Cognome
        ctrDiverso1.Diverso_Nome.text = istanzaPIN4.Diverso_Nome
        ctrDiverso1.Diverso_Indirizzo.text = istanzaPIN4.Diverso_Indirizzo
        ctrDiverso1.Diverso_civico.text = istanzaPIN4.Diverso_civico
        ctrDiverso1.Diverso_CAP.text = istanzaPIN4.Diverso_CAP
        ctrDiverso1.Diverso_comune.text = istanzaPIN4.Diverso_comune
        ctrDiverso1.Diverso_provincia.text = istanzaPIN4.Diverso_provincia
        ctrDiverso1.Diverso_telefono.text = istanzaPIN4.Diverso_telefono
        ctrDiverso1.Diverso_mail.text = istanzaPIN4.Diverso_mail
        ctrDiverso1.Diverso_PEC.text = istanzaPIN4.Diverso_PEC

        ' Dates go through the control's Value, not Text.
        ctrDiverso1.Data_valutazione.Value = istanzaPIN4.Data_valutazione

        '<tutto su ctrDelegante>
        ctrDelegante1.Delegato_Titolo.Text = istanzaPIN4.Delegato_Titolo
        ctrDelegante1.Delegato_Cognome.Text = istanzaPIN4.Delegato_Cognome
        ctrDelegante1.Delegato_nome.Text = istanzaPIN4.Delegato_nome
        ctrDelegante1.Delegato_indirizzo.Text = istanzaPIN4.Delegato_indirizzo
        ctrDelegante1.Delegato_civico.Text = istanzaPIN4.Delegato_civico
        ctrDelegante1.Delegato_CAP.text = istanzaPIN4.Delegato_CAP
        ctrDelegante1.Delegato_comune.text = istanzaPIN4.Delegato_comune
        ctrDelegante1.Delegato_provincia.Text = istanzaPIN4.Delegato_provincia
        ctrDelegante1.Delegato_telefono.Text = istanzaPIN4.Delegato_telefono
        ctrDelegante1.Data_delega.Value = istanzaPIN4.Data_delega


    End Sub
    ''' <summary>
    ''' One-way copy from the panels into istanzaPIN4 and into the archive deroghe, called only by
    ''' Controlla. The deroghe are written to the database here, while the record itself is saved
    ''' only later by Registra.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        '<tutto su ctrPersoneA>
        istanzaPIN4.NProtocollo = ctrPersoneA1.NProtocollo.Text
        istanzaPIN4.ProvinciaVVF = ctrPersoneA1.provinciaVVF.Text

        istanzaPIN4.Sottoscritto_Cognome = ctrPersoneA1.Sottoscritto_Cognome.text
        istanzaPIN4.Sottoscritto_Nome = ctrPersoneA1.Sottoscritto_Nome.text
        istanzaPIN4.Sottoscritto_indirizzo = ctrPersoneA1.Sottoscritto_indirizzo.text
        istanzaPIN4.Sottoscritto_civico = ctrPersoneA1.Sottoscritto_civico.text
        istanzaPIN4.Sottoscritto_CAP = ctrPersoneA1.Sottoscritto_CAP.text
        istanzaPIN4.Sottoscritto_comune = ctrPersoneA1.Sottoscritto_comune.text
        istanzaPIN4.Sottoscritto_provincia = ctrPersoneA1.Sottoscritto_provincia.text
        istanzaPIN4.Sottoscritto_telefono = ctrPersoneA1.Sottoscritto_telefono.text
        istanzaPIN4.Sottoscritto_CF = ctrPersoneA1.Sottoscritto_CF.text
        istanzaPIN4.Sottoscritto_qualifica = ctrPersoneA1.Sottoscritto_qualifica.text

        istanzaPIN4.Impresa_RagioneSociale = ctrPersoneA1.Impresa_RagioneSociale.text
        istanzaPIN4.Impresa_Indirizzo = ctrPersoneA1.Impresa_Indirizzo.Text
        istanzaPIN4.Impresa_Civico = ctrPersoneA1.Impresa_Civico.Text
        istanzaPIN4.Impresa_CAP = ctrPersoneA1.Impresa_CAP.text
        istanzaPIN4.Impresa_Comune = ctrPersoneA1.Impresa_Comune.text
        istanzaPIN4.Impresa_Provincia = ctrPersoneA1.Impresa_Provincia.text
        istanzaPIN4.Impresa_Telefono = ctrPersoneA1.Impresa_Telefono.text
        istanzaPIN4.Impresa_mail = ctrPersoneA1.Impresa_mail.text
        istanzaPIN4.Impresa_PEC = ctrPersoneA1.Impresa_PEC.text

        '<tutto su ctrPIN4_A>
        istanzaPIN4.Attivita = ctrPIN4_A1.Attivita.text
        istanzaPIN4.Attivita_Indirizzo = ctrPIN4_A1.Attivita_Indirizzo.text
        istanzaPIN4.Attivita_Civico = ctrPIN4_A1.Attivita_Civico.text
        istanzaPIN4.Attivita_CAP = ctrPIN4_A1.Attivita_CAP.text
        istanzaPIN4.Attivita_Comune = ctrPIN4_A1.Attivita_Comune.text
        istanzaPIN4.Attivita_Provincia = ctrPIN4_A1.Attivita_Provincia.text
        istanzaPIN4.Attivita_telefono = ctrPIN4_A1.Attivita_telefono.text

        istanzaPIN4.Deroga1 = ctrPIN4_A1.Deroga1.Checked
        istanzaPIN4.Deroga2 = ctrPIN4_A1.Deroga2.Checked

        istanzaPIN4.Attivita1_Categoria = ctrPIN4_A1.Attivita1_Categoria.text
        istanzaPIN4.Attivita2_Categoria = ctrPIN4_A1.Attivita2_Categoria.text
        istanzaPIN4.Attivita3_Categoria = ctrPIN4_A1.Attivita3_Categoria.text
        istanzaPIN4.Attivita4_Categoria = ctrPIN4_A1.Attivita4_Categoria.text
        istanzaPIN4.Attivita5_Categoria = ctrPIN4_A1.Attivita5_Categoria.text
        istanzaPIN4.Attivita6_Categoria = ctrPIN4_A1.Attivita6_Categoria.text
        istanzaPIN4.Attivita7_Categoria = ctrPIN4_A1.Attivita7_Categoria.text
        istanzaPIN4.Attivita8_Categoria = ctrPIN4_A1.Attivita8_Categoria.text
        istanzaPIN4.Attivita9_Categoria = ctrPIN4_A1.Attivita9_Categoria.text
        istanzaPIN4.Attivita10_Categoria = ctrPIN4_A1.Attivita10_Categoria.text

        istanzaPIN4.Progettista_Titolo = ctrPIN4_A1.Progettista_Titolo.Text
        istanzaPIN4.Progettista_Cognome = ctrPIN4_A1.Progettista_Cognome.Text
        istanzaPIN4.Progettista_Nome = ctrPIN4_A1.Progettista_Nome.Text
        istanzaPIN4.Progettista_Ordine = ctrPIN4_A1.Progettista_Ordine.Text
        istanzaPIN4.Progettista_numero = ctrPIN4_A1.Progettista_numero.Text
        istanzaPIN4.Progettista_codiceMI = ctrPIN4_A1.Progettista_codiceMI.Text
        istanzaPIN4.Progettista_indirizzoUfficio = ctrPIN4_A1.Progettista_indirizzoUfficio.Text
        istanzaPIN4.Progettista_civicoUfficio = ctrPIN4_A1.Progettista_civicoUfficio.Text
        istanzaPIN4.Progettista_CAPUfficio = ctrPIN4_A1.Progettista_CAPUfficio.Text
        istanzaPIN4.Progettista_comuneUfficio = ctrPIN4_A1.Progettista_comuneUfficio.Text
        istanzaPIN4.Progettista_provinciaUfficio = ctrPIN4_A1.Progettista_provinciaUfficio.Text
        istanzaPIN4.Progettista_telefonoUfficio = ctrPIN4_A1.Progettista_telefonoUfficio.Text
        istanzaPIN4.Progettista_mailUfficio = ctrPIN4_A1.Progettista_mailUfficio.Text
        istanzaPIN4.Progettista_PECUfficio = ctrPIN4_A1.Progettista_PECUfficio.Text

        '<tutto su ctrPIN4_B>
        For numDeroga As Integer = 0 To clPratica.Archivio.Deroghe.Count - 1
            ' Each pass writes the same two record fields, so after the loop they hold the last
            ' deroga's values; Deroga_Nattivita is then overwritten again from the payment panel
            ' below.
            istanzaPIN4.Deroga_Nattivita = ctrPIN4_B1(numDeroga).Deroga_NAttivita.text
            istanzaPIN4.Deroga_Disposizione = ctrPIN4_B1(numDeroga).Deroga_Disposizione.text
            ' Edits go straight into the archive deroga at the same index as its panel.
            clPratica.Archivio.Deroghe(numDeroga).Articolo = ctrPIN4_B1(numDeroga).Deroga_Articolo.text
            clPratica.Archivio.Deroghe(numDeroga).Descrizione = ctrPIN4_B1(numDeroga).Deroga_Descrizione.text
            clPratica.Archivio.Deroghe(numDeroga).Caratteristiche = ctrPIN4_B1(numDeroga).Deroga_Caratteristiche.text
            clPratica.Archivio.Deroghe(numDeroga).ValutazioneRischio = ctrPIN4_B1(numDeroga).Deroga_Valutazione.text
            clPratica.Archivio.Deroghe(numDeroga).MisureTecniche = ctrPIN4_B1(numDeroga).Deroga_Misure.text
        Next
        ' Persists the whole deroghe collection, with Nothing as the argument, once all deroga
        ' panels have been read.
        clPratica.Archivio.Deroghe.WriteOnDB(Nothing)

        '<tutto su ctrVersamento>
        istanzaPIN4.Versamento = ctrVersamento1.Versamento.Text
        istanzaPIN4.Data_Versamento = ctrVersamento1.Data_Versamento.Value
        istanzaPIN4.Tesoreria_Versamento = ctrVersamento1.Tesoreria_Versamento.Text
        istanzaPIN4.Totale_Versamento = ctrVersamento1.Totale_Versamento.Text

        ' These are the activity codes the record finally keeps: the payment panel's values win
        ' over the deroga loop above.
        istanzaPIN4.Deroga_Nattivita = ctrVersamento1.Deroga_Nattivita.text
        istanzaPIN4.Deroga2_Nattivita = ctrVersamento1.Deroga2_Nattivita.text
        istanzaPIN4.Deroga3_Nattivita = ctrVersamento1.Deroga3_Nattivita.text
        istanzaPIN4.Deroga4_Nattivita = ctrVersamento1.Deroga4_Nattivita.text
        istanzaPIN4.Deroga5_Nattivita = ctrVersamento1.Deroga5_Nattivita.text

        istanzaPIN4.Categoria = ctrVersamento1.Categoria.text
        istanzaPIN4.Categoria2 = ctrVersamento1.Categoria2.text
        istanzaPIN4.Categoria3 = ctrVersamento1.Categoria3.text
        istanzaPIN4.Categoria4 = ctrVersamento1.Categoria4.text
        istanzaPIN4.Categoria5 = ctrVersamento1.Categoria5.text

        istanzaPIN4.Ricorso = ctrVersamento1.Ricorso.Checked
        istanzaPIN4.Ricorso2 = ctrVersamento1.Ricorso2.Checked
        istanzaPIN4.Ricorso3 = ctrVersamento1.Ricorso3.Checked
        istanzaPIN4.Ricorso4 = ctrVersamento1.Ricorso4.Checked
        istanzaPIN4.Ricorso5 = ctrVersamento1.Ricorso5.Checked

        istanzaPIN4.Euro_attivita = ctrVersamento1.Euro_attivita.text
        istanzaPIN4.Euro2_attivita = ctrVersamento1.Euro2_attivita.text
        istanzaPIN4.Euro3_attivita = ctrVersamento1.Euro3_attivita.text
        istanzaPIN4.Euro4_attivita = ctrVersamento1.Euro4_attivita.text
        istanzaPIN4.Euro5_attivita = ctrVersamento1.Euro5_attivita.text
        ' Reverse of the mapping in ScriviCampiNelControllo: panel Euro6_attivita and
        ' Euro7_attivita go into record Euro6 and Euro7.
        istanzaPIN4.Euro6 = ctrVersamento1.Euro6_attivita.text
        istanzaPIN4.Euro7 = ctrVersamento1.Euro7_attivita.text

        '<tutto su ctrDiverso>
        istanzaPIN4.Diverso_Cognome = ctrDiverso1.Diverso_Cognome.text
        istanzaPIN4.Diverso_Nome = ctrDiverso1.Diverso_Nome.text
        istanzaPIN4.Diverso_Indirizzo = ctrDiverso1.Diverso_Indirizzo.text
        istanzaPIN4.Diverso_civico = ctrDiverso1.Diverso_civico.text
        istanzaPIN4.Diverso_CAP = ctrDiverso1.Diverso_CAP.text
        istanzaPIN4.Diverso_comune = ctrDiverso1.Diverso_comune.text
        istanzaPIN4.Diverso_provincia = ctrDiverso1.Diverso_provincia.text
        istanzaPIN4.Diverso_telefono = ctrDiverso1.Diverso_telefono.text
        istanzaPIN4.Diverso_mail = ctrDiverso1.Diverso_mail.text
        istanzaPIN4.Diverso_PEC = ctrDiverso1.Diverso_PEC.text
        ' Read from Value, like the other dates in this method.
        istanzaPIN4.Data_valutazione = ctrDiverso1.Data_valutazione.Value

        '<tutto su ctrDelegante>
        istanzaPIN4.Delegato_Titolo = ctrDelegante1.Delegato_Titolo.Text
        istanzaPIN4.Delegato_Cognome = ctrDelegante1.Delegato_Cognome.Text
        istanzaPIN4.Delegato_nome = ctrDelegante1.Delegato_nome.Text
        istanzaPIN4.Delegato_indirizzo = ctrDelegante1.Delegato_indirizzo.Text
        istanzaPIN4.Delegato_civico = ctrDelegante1.Delegato_civico.Text
        istanzaPIN4.Delegato_CAP = ctrDelegante1.Delegato_CAP.text
        istanzaPIN4.Delegato_comune = ctrDelegante1.Delegato_comune.text
        istanzaPIN4.Delegato_provincia = ctrDelegante1.Delegato_provincia.Text
        istanzaPIN4.Delegato_telefono = ctrDelegante1.Delegato_telefono.Text
        istanzaPIN4.Data_delega = ctrDelegante1.Data_delega.Value

    End Sub
End Class

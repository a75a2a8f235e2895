' Drives the PIN 5 request form: six section controls stacked in a scrollable panel, with their
' fields copied to and from the clPIN5 object held by the practice archive. Init_Controllo builds
' the sections. ReLoad fetches the object and pushes its values into the controls. Controlla pulls
' the edited values back into the object before the base check runs, and Registra saves through
' the base and then through the object. The form and the object exchange data only through the two
' copy methods, so each field must appear in both, paired in opposite directions.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio

Public Class ctrPIN5
    Inherits ctrPINBase

    ''' <summary>
    ''' The section controls are created in Init_Controllo, not by InitializeComponent. They stay
    ''' Nothing until it runs, and both copy methods dereference every one of them, so neither copy
    ''' method may run before initialisation.
    ''' </summary>
    Private ctrPersoneA1 As ctrPersoneA
    Private ctrPIN5_A1 As ctrPIN5_A
    Private ctrPIN5_B1 As ctrPIN5_B
    Private ctrVersamento1 As ctrVersamento
    Private ctrDiverso1 As ctrDiverso
    Private ctrDelegante1 As ctrDelegante

    ''' <summary>
    ''' The PIN 5 data object. It is taken from clPratica.ArchivioPIN in ReLoad, filled or read by
    ''' the copy methods, and saved in Registra. It is Nothing until the first ReLoad.
    ''' </summary>
    Private istanzaPIN5 As clPIN5

    Sub New()
        ' Identifies this form to the base as the PIN_5 request type before the designer layout is
        ' built.
        MyBase.New(Pratica.TIPO_PIN.PIN_5)

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Calls the base initialisation first, then creates the six sections and adds them to
    ''' PanelContenuto.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The sections are added bottom-first. With Dock = Top, WinForms puts the control added
        ' last at the top of its container. Adding Delegante first and PersoneA last therefore
        ' stacks them on screen as PersoneA, PIN5_A, PIN5_B, Versamento, Diverso, Delegante,
        ' matching TabIndex 0 to 5. Reordering these blocks changes the visual order but leaves
        ' the tab order as set.
        Me.ctrDelegante1 = New ctrDelegante

        Me.ctrDelegante1.Dock = DockStyle.Top
        Me.ctrDelegante1.TabIndex = 5
        Me.PanelContenuto.Controls.Add(ctrDelegante1)
        Me.ctrDiverso1 = New ctrDiverso

        Me.ctrDiverso1.Dock = DockStyle.Top
        Me.ctrDiverso1.TabIndex = 4
        Me.PanelContenuto.Controls.Add(ctrDiverso1)
        Me.ctrVersamento1 = New ctrVersamento
        ' Versamento is the only section given extra setup: riduci and spegniRicorso are called on
        ' the new instance before it joins the panel.
        Me.ctrVersamento1.riduci()
        Me.ctrVersamento1.Dock = DockStyle.Top
        Me.ctrVersamento1.TabIndex = 3
        ctrVersamento1.spegniRicorso()
        Me.PanelContenuto.Controls.Add(ctrVersamento1)

        Me.ctrPIN5_B1 = New ctrPIN5_B

        Me.ctrPIN5_B1.Dock = DockStyle.Top
        Me.ctrPIN5_B1.TabIndex = 2
        Me.PanelContenuto.Controls.Add(ctrPIN5_B1)

        Me.ctrPIN5_A1 = New ctrPIN5_A

        Me.ctrPIN5_A1.Dock = DockStyle.Top
        Me.ctrPIN5_A1.TabIndex = 1
        Me.PanelContenuto.Controls.Add(ctrPIN5_A1)

        Me.ctrPersoneA1 = New ctrPersoneA
        Me.ctrPersoneA1.Dock = DockStyle.Top
        Me.ctrPersoneA1.TabIndex = 0
        Me.PanelContenuto.Controls.Add(ctrPersoneA1)

        ' The six stacked sections can be taller than the visible area, so scrolling is enabled
        ' rather than clipping the lower sections.
        Me.AutoScroll = True

    End Sub

    ''' <summary>
    ''' Lets the base reload first, then takes the PIN 5 object from the archive and shows it. Every
    ''' reload replaces the reference, so values read into the previous object are not carried over.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        'Ricostruiamo l'istanza della pratica

        istanzaPIN5 = clPratica.ArchivioPIN.PIN5_RichiestaNOF

        ' Runs after the reference is taken so that the controls show this object's values. If the
        ' archive yields Nothing, the first property read in ScriviCampiNelControllo raises a
        ' NullReferenceException.
        ScriviCampiNelControllo()

    End Sub

    ''' <summary>
    ''' Copies every field from the controls into istanzaPIN5 before delegating, so whatever the
    ''' base check looks at reflects the user's current edits. It is also the only place where form
    ''' edits reach the object before Registra saves it.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function


    ''' <summary>
    ''' Saves through the base first, then through the PIN 5 object. Registra does not read the
    ''' controls itself, so it saves the values captured by the last Controlla, or the values loaded
    ''' by ReLoad if Controlla has not run since.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        ' Skips the object save when no ReLoad has assigned istanzaPIN5, for example when Registra
        ' is called on a form that was never loaded.
        If Not istanzaPIN5 Is Nothing Then
            istanzaPIN5.Registra()
        End If
    End Sub

    ''' <summary>
    ''' Pushes every object property into its control, one section at a time in the same order as
    ''' the screen. Text fields go to Text, flags go to Checked and the three dates go to Value.
    ''' Each line here must have its reverse in LeggiCampiDalControllo, or that field will show but
    ''' never be saved back.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        ' PersoneA section: protocol data, the signatory (Sottoscritto_*) and the company
        ' (Impresa_*).
        Me.ctrPersoneA1.NProtocollo.Text = istanzaPIN5.NProtocollo
        Me.ctrPersoneA1.provinciaVVF.Text = istanzaPIN5.ProvinciaVVF
        Me.ctrPersoneA1.Sottoscritto_Cognome.Text = istanzaPIN5.Sottoscritto_Cognome
        Me.ctrPersoneA1.Sottoscritto_Nome.Text = istanzaPIN5.Sottoscritto_Nome
        Me.ctrPersoneA1.Sottoscritto_indirizzo.Text = istanzaPIN5.Sottoscritto_indirizzo
        Me.ctrPersoneA1.Sottoscritto_civico.Text = istanzaPIN5.Sottoscritto_civico
        Me.ctrPersoneA1.Sottoscritto_CAP.Text = istanzaPIN5.Sottoscritto_CAP
        Me.ctrPersoneA1.Sottoscritto_comune.Text = istanzaPIN5.Sottoscritto_comune
        Me.ctrPersoneA1.Sottoscritto_provincia.Text = istanzaPIN5.Sottoscritto_provincia
        Me.ctrPersoneA1.Sottoscritto_telefono.Text = istanzaPIN5.Sottoscritto_telefono
        Me.ctrPersoneA1.Sottoscritto_CF.Text = istanzaPIN5.Sottoscritto_CF
        Me.ctrPersoneA1.Sottoscritto_qualifica.Text = istanzaPIN5.Sottoscritto_qualifica
        Me.ctrPersoneA1.Impresa_RagioneSociale.Text = istanzaPIN5.Impresa_RagioneSociale
        Me.ctrPersoneA1.Impresa_Indirizzo.Text = istanzaPIN5.Impresa_Indirizzo
        Me.ctrPersoneA1.Impresa_Civico.Text = istanzaPIN5.Impresa_Civico
        Me.ctrPersoneA1.Impresa_CAP.Text = istanzaPIN5.Impresa_CAP
        Me.ctrPersoneA1.Impresa_Comune.Text = istanzaPIN5.Impresa_Comune
        Me.ctrPersoneA1.Impresa_Provincia.Text = istanzaPIN5.Impresa_Provincia
        Me.ctrPersoneA1.Impresa_Telefono.Text = istanzaPIN5.Impresa_Telefono
        Me.ctrPersoneA1.Impresa_mail.Text = istanzaPIN5.Impresa_mail
        Me.ctrPersoneA1.Impresa_PEC.Text = istanzaPIN5.Impresa_PEC
        ' These two flags are independent booleans on the object. Nothing here forces only one of
        ' them to be set; any exclusivity depends on how the checkboxes are configured.
        Me.ctrPIN5_A1.nuovo_insediamento.Checked = istanzaPIN5.nuovo_insediamento
        Me.ctrPIN5_A1.modifica_attivita_esistente.Checked = istanzaPIN5.modifica_attivita_esistente
        Me.ctrPIN5_A1.Attivita.Text = istanzaPIN5.Attivita
        Me.ctrPIN5_A1.Attivita_Indirizzo.Text = istanzaPIN5.Attivita_Indirizzo
        Me.ctrPIN5_A1.Attivita_Civico.Text = istanzaPIN5.Attivita_Civico
        Me.ctrPIN5_A1.Attivita_CAP.Text = istanzaPIN5.Attivita_CAP
        Me.ctrPIN5_A1.Attivita_Comune.Text = istanzaPIN5.Attivita_Comune
        Me.ctrPIN5_A1.Attivita_Provincia.Text = istanzaPIN5.Attivita_Provincia
        Me.ctrPIN5_A1.Attivita_telefono.Text = istanzaPIN5.Attivita_telefono
        ' Two activity rows, the first without a suffix and the second with a 2 suffix. Their
        ' Categoria controls belong to ctrPIN5_A1 and are separate from the Categoria controls on
        ' ctrVersamento1 further down.
        Me.ctrPIN5_A1.Nattivita.Text = istanzaPIN5.Nattivita
        Me.ctrPIN5_A1.Sottoclasse.Text = istanzaPIN5.Sottoclasse
        Me.ctrPIN5_A1.Categoria.Text = istanzaPIN5.Categoria
        Me.ctrPIN5_A1.Nattivita2.Text = istanzaPIN5.Nattivita2
        Me.ctrPIN5_A1.Sottoclasse2.Text = istanzaPIN5.Sottoclasse2
        Me.ctrPIN5_A1.Categoria2.Text = istanzaPIN5.Categoria2
        ' Designer (Progettista_*) identity and office contact details, copied one to one.
        Me.ctrPIN5_A1.Progettista_Titolo.Text = istanzaPIN5.Progettista_Titolo
        Me.ctrPIN5_A1.Progettista_Cognome.Text = istanzaPIN5.Progettista_Cognome
        Me.ctrPIN5_A1.Progettista_Nome.Text = istanzaPIN5.Progettista_Nome
        Me.ctrPIN5_A1.Progettista_Ordine.Text = istanzaPIN5.Progettista_Ordine
        Me.ctrPIN5_A1.Progettista_numero.Text = istanzaPIN5.Progettista_numero
        Me.ctrPIN5_A1.Progettista_indirizzoUfficio.Text = istanzaPIN5.Progettista_indirizzoUfficio
        Me.ctrPIN5_A1.Progettista_civicoUfficio.Text = istanzaPIN5.Progettista_civicoUfficio
        Me.ctrPIN5_A1.Progettista_CAPUfficio.Text = istanzaPIN5.Progettista_CAPUfficio
        Me.ctrPIN5_A1.Progettista_comuneUfficio.Text = istanzaPIN5.Progettista_comuneUfficio
        Me.ctrPIN5_A1.Progettista_provinciaUfficio.Text = istanzaPIN5.Progettista_provinciaUfficio
        Me.ctrPIN5_A1.Progettista_telefonoUfficio.Text = istanzaPIN5.Progettista_telefonoUfficio
        Me.ctrPIN5_A1.Progettista_mailUfficio.Text = istanzaPIN5.Progettista_mailUfficio
        Me.ctrPIN5_A1.Progettista_PECUfficio.Text = istanzaPIN5.Progettista_PECUfficio
        ' PIN5_B section: one boolean per fire-safety topic, then altro with its free-text
        ' altro_specifica, followed by descriptive texts and document counts.
        Me.ctrPIN5_B1.ubicazione.Checked = istanzaPIN5.ubicazione
        Me.ctrPIN5_B1.comunicazioni_separazioni.Checked = istanzaPIN5.comunicazioni_separazioni
        Me.ctrPIN5_B1.accesso_mezi_soccorso.Checked = istanzaPIN5.accesso_mezi_soccorso
        Me.ctrPIN5_B1.caratteristiche_costruttive.Checked = istanzaPIN5.caratteristiche_costruttive
        Me.ctrPIN5_B1.resistenza_fuoco.Checked = istanzaPIN5.resistenza_fuoco
        Me.ctrPIN5_B1.reazione_fuoco.Checked = istanzaPIN5.reazione_fuoco
        Me.ctrPIN5_B1.compartimentazione.Checked = istanzaPIN5.compartimentazione
        Me.ctrPIN5_B1.vie_esodo.Checked = istanzaPIN5.vie_esodo
        Me.ctrPIN5_B1.controllo_fumi.Checked = istanzaPIN5.controllo_fumi
        Me.ctrPIN5_B1.aree_impianti.Checked = istanzaPIN5.aree_impianti
        Me.ctrPIN5_B1.impianti_elettrici.Checked = istanzaPIN5.impianti_elettrici
        Me.ctrPIN5_B1.illuminazione_sicurezza.Checked = istanzaPIN5.illuminazione_sicurezza
        Me.ctrPIN5_B1.impianti_estinzione.Checked = istanzaPIN5.impianti_estinzione
        Me.ctrPIN5_B1.impianti_rivelazione.Checked = istanzaPIN5.impianti_rivelazione
        Me.ctrPIN5_B1.segnaletica_di_sicurezza.Checked = istanzaPIN5.segnaletica_di_sicurezza
        Me.ctrPIN5_B1.altro.Checked = istanzaPIN5.altro
        Me.ctrPIN5_B1.altro_specifica.Text = istanzaPIN5.altro_specifica
        Me.ctrPIN5_B1.info_generali_attivita.Text = istanzaPIN5.info_generali_attivita
        Me.ctrPIN5_B1.tipo_intervento.Text = istanzaPIN5.tipo_intervento
        Me.ctrPIN5_B1.indicazioni_prevenzione_incendi.Text = istanzaPIN5.indicazioni_prevenzione_incendi
        Me.ctrPIN5_B1.Numero_documenti_1.Text = istanzaPIN5.Numero_documenti_1
        Me.ctrPIN5_B1.Numero_documenti2.Text = istanzaPIN5.Numero_documenti2
        ' Versamento section: payment details first, then up to six per-activity rows.
        Me.ctrVersamento1.Versamento.Text = istanzaPIN5.Versamento
        Me.ctrVersamento1.Data_Versamento.Value = istanzaPIN5.Data_Versamento
        Me.ctrVersamento1.Tesoreria_Versamento.Text = istanzaPIN5.Tesoreria_Versamento
        Me.ctrVersamento1.Totale_Versamento.Text = istanzaPIN5.Totale_Versamento
        ' The object numbers its rows 1 to 6, but the first control in each row has no digit. For
        ' example, NAtt1 maps to Deroga_Nattivita and NAtt2 to Deroga2_Nattivita, and the same
        ' offset applies to SottCatAtt and Categoria and to TotaleAtt and Euro_attivita.
        Me.ctrVersamento1.Deroga_Nattivita.Text = istanzaPIN5.NAtt1
        Me.ctrVersamento1.Deroga2_Nattivita.Text = istanzaPIN5.NAtt2
        Me.ctrVersamento1.Deroga3_Nattivita.Text = istanzaPIN5.NAtt3
        Me.ctrVersamento1.Deroga4_Nattivita.Text = istanzaPIN5.NAtt4
        Me.ctrVersamento1.Deroga5_Nattivita.Text = istanzaPIN5.NAtt5
        Me.ctrVersamento1.Deroga6_Nattivita.Text = istanzaPIN5.NAtt6
        ' SottCatAtt1 to 6 go to the Versamento Categoria to Categoria6 controls, not to the
        ' PIN5_A Categoria fields above.
        Me.ctrVersamento1.Categoria.Text = istanzaPIN5.SottCatAtt1
        Me.ctrVersamento1.Categoria2.Text = istanzaPIN5.SottCatAtt2
        Me.ctrVersamento1.Categoria3.Text = istanzaPIN5.SottCatAtt3
        Me.ctrVersamento1.Categoria4.Text = istanzaPIN5.SottCatAtt4
        Me.ctrVersamento1.Categoria5.Text = istanzaPIN5.SottCatAtt5
        Me.ctrVersamento1.Categoria6.Text = istanzaPIN5.SottCatAtt6
        ' The per-activity totals and Totale_Versamento are copied as stored. Nothing here
        ' recomputes the total from the six rows.
        Me.ctrVersamento1.Euro_attivita.Text = istanzaPIN5.TotaleAtt1
        Me.ctrVersamento1.Euro2_attivita.Text = istanzaPIN5.TotaleAtt2
        Me.ctrVersamento1.Euro3_attivita.Text = istanzaPIN5.TotaleAtt3
        Me.ctrVersamento1.Euro4_attivita.Text = istanzaPIN5.TotaleAtt4
        Me.ctrVersamento1.Euro5_attivita.Text = istanzaPIN5.TotaleAtt5
        Me.ctrVersamento1.Euro6_attivita.Text = istanzaPIN5.TotaleAtt6
        ' Diverso section: a second person's identity and contacts plus Data_valutazione, which
        ' goes through Value like the other dates.
        Me.ctrDiverso1.Diverso_Cognome.Text = istanzaPIN5.Diverso_Cognome
        Me.ctrDiverso1.Diverso_Nome.Text = istanzaPIN5.Diverso_Nome
        Me.ctrDiverso1.Diverso_Indirizzo.Text = istanzaPIN5.Diverso_Indirizzo
        Me.ctrDiverso1.Diverso_civico.Text = istanzaPIN5.Diverso_civico
        Me.ctrDiverso1.Diverso_CAP.Text = istanzaPIN5.Diverso_CAP
        Me.ctrDiverso1.Diverso_comune.Text = istanzaPIN5.Diverso_comune
        Me.ctrDiverso1.Diverso_provincia.Text = istanzaPIN5.Diverso_provincia
        Me.ctrDiverso1.Diverso_telefono.Text = istanzaPIN5.Diverso_telefono
        Me.ctrDiverso1.Diverso_mail.Text = istanzaPIN5.Diverso_mail
        Me.ctrDiverso1.Diverso_PEC.Text = istanzaPIN5.Diverso_PEC
        Me.ctrDiverso1.Data_valutazione.Value = istanzaPIN5.Data_valutazione
        ' Delegante section: the delegate's identity and address, ending with Data_delega.
        Me.ctrDelegante1.Delegato_Titolo.Text = istanzaPIN5.Delegato_Titolo
        Me.ctrDelegante1.Delegato_Cognome.Text = istanzaPIN5.Delegato_Cognome
        Me.ctrDelegante1.Delegato_nome.Text = istanzaPIN5.Delegato_nome
        Me.ctrDelegante1.Delegato_indirizzo.Text = istanzaPIN5.Delegato_indirizzo
        Me.ctrDelegante1.Delegato_civico.Text = istanzaPIN5.Delegato_civico
        Me.ctrDelegante1.Delegato_CAP.Text = istanzaPIN5.Delegato_CAP
        Me.ctrDelegante1.Delegato_comune.Text = istanzaPIN5.Delegato_comune
        Me.ctrDelegante1.Delegato_provincia.Text = istanzaPIN5.Delegato_provincia
        Me.ctrDelegante1.Delegato_telefono.Text = istanzaPIN5.Delegato_telefono
        Me.ctrDelegante1.Data_delega.Value = istanzaPIN5.Data_delega
    End Sub

    ''' <summary>
    ''' Reverse of ScriviCampiNelControllo. It overwrites every mapped property of istanzaPIN5 with
    ''' the current control values, including empty strings and unchecked boxes, so blanking a field
    ''' in the form clears it in the object. It requires a prior ReLoad, because istanzaPIN5 is
    ''' dereferenced without a Nothing check.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        ' PersoneA section, in the same order and with the same pairs as the write method.
        istanzaPIN5.NProtocollo = Me.ctrPersoneA1.NProtocollo.Text
        istanzaPIN5.ProvinciaVVF = Me.ctrPersoneA1.provinciaVVF.Text
        istanzaPIN5.Sottoscritto_Cognome = Me.ctrPersoneA1.Sottoscritto_Cognome.Text
        istanzaPIN5.Sottoscritto_Nome = Me.ctrPersoneA1.Sottoscritto_Nome.Text
        istanzaPIN5.Sottoscritto_indirizzo = Me.ctrPersoneA1.Sottoscritto_indirizzo.Text
        istanzaPIN5.Sottoscritto_civico = Me.ctrPersoneA1.Sottoscritto_civico.Text
        istanzaPIN5.Sottoscritto_CAP = Me.ctrPersoneA1.Sottoscritto_CAP.Text
        istanzaPIN5.Sottoscritto_comune = Me.ctrPersoneA1.Sottoscritto_comune.Text
        istanzaPIN5.Sottoscritto_provincia = Me.ctrPersoneA1.Sottoscritto_provincia.Text
        istanzaPIN5.Sottoscritto_telefono = Me.ctrPersoneA1.Sottoscritto_telefono.Text
        istanzaPIN5.Sottoscritto_CF = Me.ctrPersoneA1.Sottoscritto_CF.Text
        istanzaPIN5.Sottoscritto_qualifica = Me.ctrPersoneA1.Sottoscritto_qualifica.Text
        istanzaPIN5.Impresa_RagioneSociale = Me.ctrPersoneA1.Impresa_RagioneSociale.Text
        istanzaPIN5.Impresa_Indirizzo = Me.ctrPersoneA1.Impresa_Indirizzo.Text
        istanzaPIN5.Impresa_Civico = Me.ctrPersoneA1.Impresa_Civico.Text
        istanzaPIN5.Impresa_CAP = Me.ctrPersoneA1.Impresa_CAP.Text
        istanzaPIN5.Impresa_Comune = Me.ctrPersoneA1.Impresa_Comune.Text
        istanzaPIN5.Impresa_Provincia = Me.ctrPersoneA1.Impresa_Provincia.Text
        istanzaPIN5.Impresa_Telefono = Me.ctrPersoneA1.Impresa_Telefono.Text
        istanzaPIN5.Impresa_mail = Me.ctrPersoneA1.Impresa_mail.Text
        istanzaPIN5.Impresa_PEC = Me.ctrPersoneA1.Impresa_PEC.Text
        ' Checkbox states are copied as plain booleans. Both flags can be stored together if the
        ' form allows it.
        istanzaPIN5.nuovo_insediamento = Me.ctrPIN5_A1.nuovo_insediamento.Checked
        istanzaPIN5.modifica_attivita_esistente = Me.ctrPIN5_A1.modifica_attivita_esistente.Checked
        istanzaPIN5.Attivita = Me.ctrPIN5_A1.Attivita.Text
        istanzaPIN5.Attivita_Indirizzo = Me.ctrPIN5_A1.Attivita_Indirizzo.Text
        istanzaPIN5.Attivita_Civico = Me.ctrPIN5_A1.Attivita_Civico.Text
        istanzaPIN5.Attivita_CAP = Me.ctrPIN5_A1.Attivita_CAP.Text
        istanzaPIN5.Attivita_Comune = Me.ctrPIN5_A1.Attivita_Comune.Text
        istanzaPIN5.Attivita_Provincia = Me.ctrPIN5_A1.Attivita_Provincia.Text
        istanzaPIN5.Attivita_telefono = Me.ctrPIN5_A1.Attivita_telefono.Text
        ' PIN5_A activity rows go back to Nattivita, Sottoclasse and Categoria with the 1 and 2
        ' pairing used when writing.
        istanzaPIN5.Nattivita = Me.ctrPIN5_A1.Nattivita.Text
        istanzaPIN5.Sottoclasse = Me.ctrPIN5_A1.Sottoclasse.Text
        istanzaPIN5.Categoria = Me.ctrPIN5_A1.Categoria.Text
        istanzaPIN5.Nattivita2 = Me.ctrPIN5_A1.Nattivita2.Text
        istanzaPIN5.Sottoclasse2 = Me.ctrPIN5_A1.Sottoclasse2.Text
        istanzaPIN5.Categoria2 = Me.ctrPIN5_A1.Categoria2.Text
        ' The designer fields map back one to one, so a rename on either side must change both
        ' copy methods.
        istanzaPIN5.Progettista_Titolo = Me.ctrPIN5_A1.Progettista_Titolo.Text
        istanzaPIN5.Progettista_Cognome = Me.ctrPIN5_A1.Progettista_Cognome.Text
        istanzaPIN5.Progettista_Nome = Me.ctrPIN5_A1.Progettista_Nome.Text
        istanzaPIN5.Progettista_Ordine = Me.ctrPIN5_A1.Progettista_Ordine.Text
        istanzaPIN5.Progettista_numero = Me.ctrPIN5_A1.Progettista_numero.Text
        istanzaPIN5.Progettista_indirizzoUfficio = Me.ctrPIN5_A1.Progettista_indirizzoUfficio.Text
        istanzaPIN5.Progettista_civicoUfficio = Me.ctrPIN5_A1.Progettista_civicoUfficio.Text
        istanzaPIN5.Progettista_CAPUfficio = Me.ctrPIN5_A1.Progettista_CAPUfficio.Text
        istanzaPIN5.Progettista_comuneUfficio = Me.ctrPIN5_A1.Progettista_comuneUfficio.Text
        istanzaPIN5.Progettista_provinciaUfficio = Me.ctrPIN5_A1.Progettista_provinciaUfficio.Text
        istanzaPIN5.Progettista_telefonoUfficio = Me.ctrPIN5_A1.Progettista_telefonoUfficio.Text
        istanzaPIN5.Progettista_mailUfficio = Me.ctrPIN5_A1.Progettista_mailUfficio.Text
        istanzaPIN5.Progettista_PECUfficio = Me.ctrPIN5_A1.Progettista_PECUfficio.Text
        ' PIN5_B flags come back exactly as ticked. altro_specifica is saved even when altro is
        ' unchecked.
        istanzaPIN5.ubicazione = Me.ctrPIN5_B1.ubicazione.Checked
        istanzaPIN5.comunicazioni_separazioni = Me.ctrPIN5_B1.comunicazioni_separazioni.Checked
        istanzaPIN5.accesso_mezi_soccorso = Me.ctrPIN5_B1.accesso_mezi_soccorso.Checked
        istanzaPIN5.caratteristiche_costruttive = Me.ctrPIN5_B1.caratteristiche_costruttive.Checked
        istanzaPIN5.resistenza_fuoco = Me.ctrPIN5_B1.resistenza_fuoco.Checked
        istanzaPIN5.reazione_fuoco = Me.ctrPIN5_B1.reazione_fuoco.Checked
        istanzaPIN5.compartimentazione = Me.ctrPIN5_B1.compartimentazione.Checked
        istanzaPIN5.vie_esodo = Me.ctrPIN5_B1.vie_esodo.Checked
        istanzaPIN5.controllo_fumi = Me.ctrPIN5_B1.controllo_fumi.Checked
        istanzaPIN5.aree_impianti = Me.ctrPIN5_B1.aree_impianti.Checked
        istanzaPIN5.impianti_elettrici = Me.ctrPIN5_B1.impianti_elettrici.Checked
        istanzaPIN5.illuminazione_sicurezza = Me.ctrPIN5_B1.illuminazione_sicurezza.Checked
        istanzaPIN5.impianti_estinzione = Me.ctrPIN5_B1.impianti_estinzione.Checked
        istanzaPIN5.impianti_rivelazione = Me.ctrPIN5_B1.impianti_rivelazione.Checked
        istanzaPIN5.segnaletica_di_sicurezza = Me.ctrPIN5_B1.segnaletica_di_sicurezza.Checked
        istanzaPIN5.altro = Me.ctrPIN5_B1.altro.Checked
        istanzaPIN5.altro_specifica = Me.ctrPIN5_B1.altro_specifica.Text
        istanzaPIN5.info_generali_attivita = Me.ctrPIN5_B1.info_generali_attivita.Text
        istanzaPIN5.tipo_intervento = Me.ctrPIN5_B1.tipo_intervento.Text
        istanzaPIN5.indicazioni_prevenzione_incendi = Me.ctrPIN5_B1.indicazioni_prevenzione_incendi.Text
        istanzaPIN5.Numero_documenti_1 = Me.ctrPIN5_B1.Numero_documenti_1.Text
        istanzaPIN5.Numero_documenti2 = Me.ctrPIN5_B1.Numero_documenti2.Text
        ' The payment date is read from Value, so the object receives whatever date the control
        ' holds, even if the user never changed it.
        istanzaPIN5.Versamento = Me.ctrVersamento1.Versamento.Text
        istanzaPIN5.Data_Versamento = Me.ctrVersamento1.Data_Versamento.Value
        istanzaPIN5.Tesoreria_Versamento = Me.ctrVersamento1.Tesoreria_Versamento.Text
        istanzaPIN5.Totale_Versamento = Me.ctrVersamento1.Totale_Versamento.Text
        ' Same offset as when writing: the unnumbered Deroga_Nattivita, Categoria and
        ' Euro_attivita controls fill NAtt1, SottCatAtt1 and TotaleAtt1, and the controls numbered
        ' 2 to 6 fill slots 2 to 6.
        istanzaPIN5.NAtt1 = Me.ctrVersamento1.Deroga_Nattivita.Text
        istanzaPIN5.NAtt2 = Me.ctrVersamento1.Deroga2_Nattivita.Text
        istanzaPIN5.NAtt3 = Me.ctrVersamento1.Deroga3_Nattivita.Text
        istanzaPIN5.NAtt4 = Me.ctrVersamento1.Deroga4_Nattivita.Text
        istanzaPIN5.NAtt5 = Me.ctrVersamento1.Deroga5_Nattivita.Text
        istanzaPIN5.NAtt6 = Me.ctrVersamento1.Deroga6_Nattivita.Text
        istanzaPIN5.SottCatAtt1 = Me.ctrVersamento1.Categoria.Text
        istanzaPIN5.SottCatAtt2 = Me.ctrVersamento1.Categoria2.Text
        istanzaPIN5.SottCatAtt3 = Me.ctrVersamento1.Categoria3.Text
        istanzaPIN5.SottCatAtt4 = Me.ctrVersamento1.Categoria4.Text
        istanzaPIN5.SottCatAtt5 = Me.ctrVersamento1.Categoria5.Text
        istanzaPIN5.SottCatAtt6 = Me.ctrVersamento1.Categoria6.Text
        istanzaPIN5.TotaleAtt1 = Me.ctrVersamento1.Euro_attivita.Text
        istanzaPIN5.TotaleAtt2 = Me.ctrVersamento1.Euro2_attivita.Text
        istanzaPIN5.TotaleAtt3 = Me.ctrVersamento1.Euro3_attivita.Text
        istanzaPIN5.TotaleAtt4 = Me.ctrVersamento1.Euro4_attivita.Text
        istanzaPIN5.TotaleAtt5 = Me.ctrVersamento1.Euro5_attivita.Text
        istanzaPIN5.TotaleAtt6 = Me.ctrVersamento1.Euro6_attivita.Text
        ' The Diverso fields return to their matching properties, with Data_valutazione taken from
        ' Value.
        istanzaPIN5.Diverso_Cognome = Me.ctrDiverso1.Diverso_Cognome.Text
        istanzaPIN5.Diverso_Nome = Me.ctrDiverso1.Diverso_Nome.Text
        istanzaPIN5.Diverso_Indirizzo = Me.ctrDiverso1.Diverso_Indirizzo.Text
        istanzaPIN5.Diverso_civico = Me.ctrDiverso1.Diverso_civico.Text
        istanzaPIN5.Diverso_CAP = Me.ctrDiverso1.Diverso_CAP.Text
        istanzaPIN5.Diverso_comune = Me.ctrDiverso1.Diverso_comune.Text
        istanzaPIN5.Diverso_provincia = Me.ctrDiverso1.Diverso_provincia.Text
        istanzaPIN5.Diverso_telefono = Me.ctrDiverso1.Diverso_telefono.Text
        istanzaPIN5.Diverso_mail = Me.ctrDiverso1.Diverso_mail.Text
        istanzaPIN5.Diverso_PEC = Me.ctrDiverso1.Diverso_PEC.Text
        istanzaPIN5.Data_valutazione = Me.ctrDiverso1.Data_valutazione.Value
        ' The Delegante fields close the copy. Data_delega is the last date taken from a Value
        ' property.
        istanzaPIN5.Delegato_Titolo = Me.ctrDelegante1.Delegato_Titolo.Text
        istanzaPIN5.Delegato_Cognome = Me.ctrDelegante1.Delegato_Cognome.Text
        istanzaPIN5.Delegato_nome = Me.ctrDelegante1.Delegato_nome.Text
        istanzaPIN5.Delegato_indirizzo = Me.ctrDelegante1.Delegato_indirizzo.Text
        istanzaPIN5.Delegato_civico = Me.ctrDelegante1.Delegato_civico.Text
        istanzaPIN5.Delegato_CAP = Me.ctrDelegante1.Delegato_CAP.Text
        istanzaPIN5.Delegato_comune = Me.ctrDelegante1.Delegato_comune.Text
        istanzaPIN5.Delegato_provincia = Me.ctrDelegante1.Delegato_provincia.Text
        istanzaPIN5.Delegato_telefono = Me.ctrDelegante1.Delegato_telefono.Text
        istanzaPIN5.Data_delega = Me.ctrDelegante1.Data_delega.Value
    End Sub


End Class

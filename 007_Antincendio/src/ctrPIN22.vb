' A WinForms user control for editing one fire-resistance certification record of a practice.
' Init_Controllo stacks three child panels inside the inherited PanelContenuto. ReLoad fetches the
' record from the practice archive and copies its fields into those panels. Controlla copies the
' panels back into the record before the base validation runs. Registra saves the base practice
' data first and then the record. The record field istanzaPIN22 is the state these methods share,
' so ReLoad has to assign it before either copy method runs.
Imports TERMOLOG.Archivi.Antincendio
Imports Logical.DatiComuni
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Public Class ctrPIN22
    Inherits ctrPINBase
    ''' <summary>
    ''' Top panel, holding the protocol number and the professional's identity and office contacts;
    ''' it fills the NProtocollo and Progettista_* fields of the record.
    ''' </summary>
    Private ctrPersoneB1 As ctrPersoneB
    ''' <summary>
    ''' Middle panel, holding the activity's location and owner details; it fills the Edificio_*
    ''' fields of the record.
    ''' </summary>
    Private ctrPINEdificio1 As ctrPIN_Edificio
    ''' <summary>
    ''' Bottom panel, holding the certification details and two parallel sets of element data (plain
    ''' and "bis").
    ''' </summary>
    Private ctrPIN22_A1 As ctrPIN22_A


    ''' <summary>
    ''' Stays Nothing until ReLoad assigns it; ScriviCampiNelControllo and LeggiCampiDalControllo
    ''' dereference it without a check.
    ''' </summary>
    Private istanzaPIN22 As clPIN2_2

    Public Sub New()
        ' The TIPO_PIN value tells the base class which kind of form this control edits.
        MyBase.New(Pratica.TIPO_PIN.PIN_2_2)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The base initialisation runs first, so PanelContenuto exists before the child panels are
    ''' added to it.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'RIEMPIO IL MIO CONTENITORE
        'Pagina 2)
        ctrPIN22_A1 = New ctrPIN22_A
        ' Top-docked controls added later are laid out above those added earlier, so the panels
        ' are added bottom-first; the visible order is then ctrPersoneB1, ctrPINEdificio1,
        ' ctrPIN22_A1, matching TabIndex 0, 1, 2.
        ctrPIN22_A1.Dock = DockStyle.Top
        ctrPIN22_A1.TabIndex = 2
        Me.PanelContenuto.Controls.Add(Me.ctrPIN22_A1)

        'Pagina 1)
        ctrPINEdificio1 = New ctrPIN_Edificio
        ' The shared location panel is trimmed for this form, hiding the client section and the
        ' check box, and its heading is replaced with this certification's declaration text.
        ctrPINEdificio1.nascondiCommittente()
        ctrPINEdificio1.nascondiCheck()
        ctrPINEdificio1.settaIntestazione("ai sensi e per gli effetti dell’art.4 comma 4 del D.P.R. 01/08/2011 n. 151, nell’ambito delle competenze tecniche della propria qualifica professionale, dopo avere eseguito i necessari sopralluoghi e verifiche atti ad accertare le caratteristiche tecniche di prodotti/elementi costruttivi presenti presso l’attività:")
        ctrPINEdificio1.Dock = DockStyle.Top
        ctrPINEdificio1.TabIndex = 1
        Me.PanelContenuto.Controls.Add(Me.ctrPINEdificio1)

        ctrPersoneB1 = New ctrPersoneB
        ' The shared people panel hides its fire-brigade part, and its two-line title is set to
        ' this form's certification title and subtitle.
        ctrPersoneB1.nascondiVVF()
        ctrPersoneB1.settaTitolo("CERTIFICAZIONE DI RESISTENZA AL FUOCO DI PRODOTTI/ELEMENTI COSTRUTTIVI IN OPERA", "(CON ESCLUSIONE DELLE PORTE E DEGLI ELEMENTI DI CHIUSURA)")
        'parte inserimento dati progetto
        ctrPersoneB1.Dock = DockStyle.Top
        ctrPersoneB1.TabIndex = 0
        Me.PanelContenuto.Controls.Add(Me.ctrPersoneB1)
        ' Three stacked Top-docked panels can be taller than the host, so scrolling is enabled on
        ' this control.
        Me.AutoScroll = True
    End Sub

    Protected Overrides Sub ReLoad()
        ' The base reload runs before the record is fetched, so base practice data is refreshed
        ' first.
        MyBase.ReLoad()
        'carico dal database l'istanza
        istanzaPIN22 = clPratica.ArchivioPIN.PIN2_2_CERT_REI
        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' The on-screen values are written into the record before base validation runs, so the record
    ''' changes even when validation returns False; the base result is passed through unchanged.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' Base practice data is saved before the certification record. Registra does not itself
        ' read the panels, so the record holds whatever the last Controlla copied from them.
        MyBase.Registra()      ' salva dati pratica

        ' salvataggio PIN2.2
        If istanzaPIN22 IsNot Nothing Then
            istanzaPIN22.Registra()
        End If
    End Sub

    'carica dal database
    Private Sub ScriviCampiNelControllo()
        ' Copies every record field into its matching child control, one to one.
        ' LeggiCampiDalControllo mirrors this list, so a field added to one method must also be
        ' added to the other, or it will not round-trip.
        ctrPersoneB1.NProtocollo.Text = istanzaPIN22.NProtocollo
        ctrPersoneB1.Progettista_Titolo.Text = istanzaPIN22.Progettista_Titolo
        ctrPersoneB1.Progettista_Cognome.Text = istanzaPIN22.Progettista_Cognome
        ctrPersoneB1.Progettista_Nome.Text = istanzaPIN22.Progettista_Nome
        ctrPersoneB1.Progettista_Albo.Text = istanzaPIN22.Progettista_Albo
        ctrPersoneB1.Progettista_Ordine.Text = istanzaPIN22.Progettista_Ordine
        ctrPersoneB1.Progettista_numero.Text = istanzaPIN22.Progettista_numero
        ctrPersoneB1.Progettista_codiceMI.Text = istanzaPIN22.Progettista_codiceMI
        ctrPersoneB1.Progettista_indirizzoUfficio.Text = istanzaPIN22.Progettista_indirizzoUfficio
        ctrPersoneB1.Progettista_civicoUfficio.Text = istanzaPIN22.Progettista_civicoUfficio
        ctrPersoneB1.Progettista_CAPUfficio.Text = istanzaPIN22.Progettista_CAPUfficio
        ctrPersoneB1.Progettista_comuneUfficio.Text = istanzaPIN22.Progettista_comuneUfficio
        ctrPersoneB1.Progettista_provinciaUfficio.Text = istanzaPIN22.Progettista_provinciaUfficio
        ctrPersoneB1.Progettista_telefonoUfficio.Text = istanzaPIN22.Progettista_telefonoUfficio
        ctrPersoneB1.Progettista_mailUfficio.Text = istanzaPIN22.Progettista_mailUfficio
        ctrPersoneB1.Progettista_PECUfficio.Text = istanzaPIN22.Progettista_PECUfficio

        ' Location and owner fields go to the middle panel.
        ctrPINEdificio1.Edificio_Identificazione.Text = istanzaPIN22.Edificio_Identificazione
        ctrPINEdificio1.Edificio_Piano.Text = istanzaPIN22.Edificio_Piano
        ctrPINEdificio1.Edificio_Indirizzo.Text = istanzaPIN22.Edificio_Indirizzo
        ctrPINEdificio1.Edificio_Civico.Text = istanzaPIN22.Edificio_Civico
        ctrPINEdificio1.Edificio_CAP.Text = istanzaPIN22.Edificio_CAP
        ctrPINEdificio1.Edificio_Comune.Text = istanzaPIN22.Edificio_Comune
        ctrPINEdificio1.Edificio_Provincia.Text = istanzaPIN22.Edificio_Provincia
        ctrPINEdificio1.Edificio_Telefono.Text = istanzaPIN22.Edificio_Telefono
        ctrPINEdificio1.Edificio_Proprieta.Text = istanzaPIN22.Edificio_Proprieta
        ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text = istanzaPIN22.Edificio_ProprietaIndirizzo
        ctrPINEdificio1.Edificio_ProprietaCivico.Text = istanzaPIN22.Edificio_ProprietaCivico
        ctrPINEdificio1.Edificio_ProprietaCAP.Text = istanzaPIN22.Edificio_ProprietaCAP
        ctrPINEdificio1.Edificio_ProprietaComune.Text = istanzaPIN22.Edificio_ProprietaComune
        ctrPINEdificio1.Edificio_ProprietaProvincia.Text = istanzaPIN22.Edificio_ProprietaProvincia
        ctrPINEdificio1.Edificio_ProprietaTelefono.Text = istanzaPIN22.Edificio_ProprietaTelefono

        ' Certification fields go to the bottom panel.
        ctrPIN22_A1.Pagine_Certificazione.Text = istanzaPIN22.Pagine_Certificazione
        ctrPIN22_A1.Tavole_Certificazione.Text = istanzaPIN22.Tavole_Certificazione
        ' The date is set through Value rather than Text, so the record's date type must be one
        ' the picker's Value accepts.
        ctrPIN22_A1.Data_CERT_REI.Value = istanzaPIN22.Data_CERT_REI
        ctrPIN22_A1.N_Fuoco.Text = istanzaPIN22.N_Fuoco
        ctrPIN22_A1.Elemento_Fuoco.Text = istanzaPIN22.Elemento_Fuoco
        ctrPIN22_A1.Resistenza_Fuoco.Text = istanzaPIN22.Resistenza_Fuoco
        ctrPIN22_A1.Descrizione_Fuoco.Text = istanzaPIN22.Descrizione_Fuoco
        ' The three method flags are separate Booleans, and each box is set independently; this
        ' code does not enforce any exclusivity between them.
        ctrPIN22_A1.Metodo_sperimentale.Checked = istanzaPIN22.Metodo_sperimentale
        ctrPIN22_A1.Metodo_tabellare.Checked = istanzaPIN22.Metodo_tabellare
        ctrPIN22_A1.Metodo_analitico.Checked = istanzaPIN22.Metodo_analitico
        ctrPIN22_A1.Allegato_Fuoco.Text = istanzaPIN22.Allegato_Fuoco
        ctrPIN22_A1.Allegato2_Fuoco.Text = istanzaPIN22.Allegato2_Fuoco
        ctrPIN22_A1.Allegato3_Fuoco.Text = istanzaPIN22.Allegato3_Fuoco
        ctrPIN22_A1.Allegato4_Fuoco.Text = istanzaPIN22.Allegato4_Fuoco

        ' The "bis" block repeats the first element's fields for a second element, using parallel
        ' record properties.
        ctrPIN22_A1.Nbis_Fuoco.Text = istanzaPIN22.Nbis_Fuoco
        ctrPIN22_A1.Elementobis_Fuoco.Text = istanzaPIN22.Elementobis_Fuoco
        ctrPIN22_A1.Resistenzabis_Fuoco.Text = istanzaPIN22.Resistenzabis_Fuoco
        ctrPIN22_A1.Descrizionebis_Fuoco.Text = istanzaPIN22.Descrizionebis_Fuoco
        ctrPIN22_A1.Metodobis_sperimentale.Checked = istanzaPIN22.Metodobis_sperimentale
        ctrPIN22_A1.Metodobis_tabellare.Checked = istanzaPIN22.Metodobis_tabellare
        ctrPIN22_A1.Metodobis_analitico.Checked = istanzaPIN22.Metodobis_analitico
        ctrPIN22_A1.Allegatobis_Fuoco.Text = istanzaPIN22.Allegatobis_Fuoco
        ctrPIN22_A1.Allegato2bis_Fuoco.Text = istanzaPIN22.Allegato2bis_Fuoco
        ctrPIN22_A1.Allegato3bis_Fuoco.Text = istanzaPIN22.Allegato3bis_Fuoco
        ctrPIN22_A1.Allegato4bis_Fuoco.Text = istanzaPIN22.Allegato4bis_Fuoco

    End Sub


    ''' <summary>
    ''' Reverses ScriviCampiNelControllo, copying each control's Text, Value or Checked back into
    ''' the record. Nothing is trimmed or validated here, so empty boxes store their Text as it
    ''' stands.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        istanzaPIN22.NProtocollo = ctrPersoneB1.NProtocollo.Text
        istanzaPIN22.Progettista_Titolo = ctrPersoneB1.Progettista_Titolo.Text
        istanzaPIN22.Progettista_Cognome = ctrPersoneB1.Progettista_Cognome.Text
        istanzaPIN22.Progettista_Nome = ctrPersoneB1.Progettista_Nome.Text
        istanzaPIN22.Progettista_Albo = ctrPersoneB1.Progettista_Albo.Text
        istanzaPIN22.Progettista_Ordine = ctrPersoneB1.Progettista_Ordine.Text
        istanzaPIN22.Progettista_numero = ctrPersoneB1.Progettista_numero.Text
        istanzaPIN22.Progettista_codiceMI = ctrPersoneB1.Progettista_codiceMI.Text
        istanzaPIN22.Progettista_indirizzoUfficio = ctrPersoneB1.Progettista_indirizzoUfficio.Text
        istanzaPIN22.Progettista_civicoUfficio = ctrPersoneB1.Progettista_civicoUfficio.Text
        istanzaPIN22.Progettista_CAPUfficio = ctrPersoneB1.Progettista_CAPUfficio.Text
        istanzaPIN22.Progettista_comuneUfficio = ctrPersoneB1.Progettista_comuneUfficio.Text
        istanzaPIN22.Progettista_provinciaUfficio = ctrPersoneB1.Progettista_provinciaUfficio.Text
        istanzaPIN22.Progettista_telefonoUfficio = ctrPersoneB1.Progettista_telefonoUfficio.Text
        istanzaPIN22.Progettista_mailUfficio = ctrPersoneB1.Progettista_mailUfficio.Text
        istanzaPIN22.Progettista_PECUfficio = ctrPersoneB1.Progettista_PECUfficio.Text

        istanzaPIN22.Edificio_Identificazione = ctrPINEdificio1.Edificio_Identificazione.Text
        istanzaPIN22.Edificio_Piano = ctrPINEdificio1.Edificio_Piano.Text
        istanzaPIN22.Edificio_Indirizzo = ctrPINEdificio1.Edificio_Indirizzo.Text
        istanzaPIN22.Edificio_Civico = ctrPINEdificio1.Edificio_Civico.Text
        istanzaPIN22.Edificio_CAP = ctrPINEdificio1.Edificio_CAP.Text
        istanzaPIN22.Edificio_Comune = ctrPINEdificio1.Edificio_Comune.Text
        istanzaPIN22.Edificio_Provincia = ctrPINEdificio1.Edificio_Provincia.Text
        istanzaPIN22.Edificio_Telefono = ctrPINEdificio1.Edificio_Telefono.Text
        istanzaPIN22.Edificio_Proprieta = ctrPINEdificio1.Edificio_Proprieta.Text
        istanzaPIN22.Edificio_ProprietaIndirizzo = ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text
        istanzaPIN22.Edificio_ProprietaCivico = ctrPINEdificio1.Edificio_ProprietaCivico.Text
        istanzaPIN22.Edificio_ProprietaCAP = ctrPINEdificio1.Edificio_ProprietaCAP.Text
        istanzaPIN22.Edificio_ProprietaComune = ctrPINEdificio1.Edificio_ProprietaComune.Text
        istanzaPIN22.Edificio_ProprietaProvincia = ctrPINEdificio1.Edificio_ProprietaProvincia.Text
        istanzaPIN22.Edificio_ProprietaTelefono = ctrPINEdificio1.Edificio_ProprietaTelefono.Text
        ' Certification page and drawing counts are stored as the raw text typed in, not as
        ' numbers.
        istanzaPIN22.Pagine_Certificazione = ctrPIN22_A1.Pagine_Certificazione.Text
        istanzaPIN22.Tavole_Certificazione = ctrPIN22_A1.Tavole_Certificazione.Text
        ' The date comes back from the picker's Value, so the record always receives a value
        ' rather than text.
        istanzaPIN22.Data_CERT_REI = ctrPIN22_A1.Data_CERT_REI.Value
        istanzaPIN22.N_Fuoco = ctrPIN22_A1.N_Fuoco.Text
        istanzaPIN22.Elemento_Fuoco = ctrPIN22_A1.Elemento_Fuoco.Text
        istanzaPIN22.Resistenza_Fuoco = ctrPIN22_A1.Resistenza_Fuoco.Text
        istanzaPIN22.Descrizione_Fuoco = ctrPIN22_A1.Descrizione_Fuoco.Text
        istanzaPIN22.Metodo_sperimentale = ctrPIN22_A1.Metodo_sperimentale.Checked
        istanzaPIN22.Metodo_tabellare = ctrPIN22_A1.Metodo_tabellare.Checked
        istanzaPIN22.Metodo_analitico = ctrPIN22_A1.Metodo_analitico.Checked
        istanzaPIN22.Allegato_Fuoco = ctrPIN22_A1.Allegato_Fuoco.Text
        istanzaPIN22.Allegato2_Fuoco = ctrPIN22_A1.Allegato2_Fuoco.Text
        istanzaPIN22.Allegato3_Fuoco = ctrPIN22_A1.Allegato3_Fuoco.Text
        istanzaPIN22.Allegato4_Fuoco = ctrPIN22_A1.Allegato4_Fuoco.Text

        ' The second element's fields are read back into their own "bis" properties, kept separate
        ' from the first element's.
        istanzaPIN22.Nbis_Fuoco = ctrPIN22_A1.Nbis_Fuoco.Text
        istanzaPIN22.Elementobis_Fuoco = ctrPIN22_A1.Elementobis_Fuoco.Text
        istanzaPIN22.Resistenzabis_Fuoco = ctrPIN22_A1.Resistenzabis_Fuoco.Text
        istanzaPIN22.Descrizionebis_Fuoco = ctrPIN22_A1.Descrizionebis_Fuoco.Text
        istanzaPIN22.Metodobis_sperimentale = ctrPIN22_A1.Metodobis_sperimentale.Checked
        istanzaPIN22.Metodobis_tabellare = ctrPIN22_A1.Metodobis_tabellare.Checked
        istanzaPIN22.Metodobis_analitico = ctrPIN22_A1.Metodobis_analitico.Checked
        istanzaPIN22.Allegatobis_Fuoco = ctrPIN22_A1.Allegatobis_Fuoco.Text
        istanzaPIN22.Allegato2bis_Fuoco = ctrPIN22_A1.Allegato2bis_Fuoco.Text
        istanzaPIN22.Allegato3bis_Fuoco = ctrPIN22_A1.Allegato3bis_Fuoco.Text
        istanzaPIN22.Allegato4bis_Fuoco = ctrPIN22_A1.Allegato4bis_Fuoco.Text


    End Sub

End Class

' Hosts the form for one fire-prevention certification record, built from three child panels
' stacked inside PanelContenuto. Init_Controllo creates the panels. ReLoad fetches the record from
' the practice archive and fills the panels from it. Controlla copies the panel values back into
' the record before the base class validates, and Registra saves the base data and then the
' record. ReLoad must assign the record before Controlla runs, because LeggiCampiDalControllo
' dereferences it with no Nothing check. Every field copied one way has a matching copy in the
' other method.
Imports TERMOLOG.Archivi
Imports LOGICAL.ControlliBase
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.ArchiviUI


Public Class ctrPIN25
    Inherits Antincendio.ctrPINBase

    ''' <summary>
    ''' Top panel holding the protocol number and the Progettista identity and office contact
    ''' fields.
    ''' </summary>
    Private ctrPersoneB1 As ctrPersoneB
    ''' <summary>
    ''' Middle panel holding the plant-type checkboxes, the building location and the owner details.
    ''' </summary>
    Private ctrPINEdificio1 As ctrPIN_Edificio
    ''' <summary>
    ''' Bottom panel holding the CERT1 to CERT9 checkboxes, the plant name and description, the rule
    ''' references and the certificate date.
    ''' </summary>
    Private ctrPIN25_A1 As ctrPIN25_A

    ''' <summary>
    ''' The record being edited. It stays Nothing until ReLoad assigns it from
    ''' clPratica.ArchivioPIN, and every copy method and Registra works on this single instance.
    ''' </summary>
    Private istanzaPIN25 As clPIN2_5

    Public Sub New()
        ' Passes the fixed TIPO_PIN value to the base constructor before InitializeComponent runs,
        ' so the base knows the record type from the start.
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_2_5)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs the base setup first, then adds the three child panels.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' All three panels use DockStyle.Top, and WinForms docks the control added last at the
        ' very top. Adding them in the order A, Edificio, PersoneB therefore shows them top to
        ' bottom as PersoneB, Edificio, A. Changing the Add order changes the visual order.
        ctrPIN25_A1 = New ctrPIN25_A
        With ctrPIN25_A1
            .Dock = DockStyle.Top
            ' TabIndex values 0, 1 and 2 follow the visual top-to-bottom order, not the order in
            ' which the panels are added.
            .TabIndex = 2
        End With
        PanelContenuto.Controls.Add(ctrPIN25_A1)

        ' Edificio --------------------------------------------------------------------------------
        ctrPINEdificio1 = New ctrPIN_Edificio
        With ctrPINEdificio1
            ' Hides part of the shared building panel and replaces its header with the legal text
            ' for this certificate type. Both calls run before the panel is added to
            ' PanelContenuto.
            .nascondiCommittente()
            .settaIntestazione("ai fini di quanto previsto dal D.P.R. 1/8/2011 n. 151 e dal DM 7.8.2012, nell’ambito delle competenze tecniche della propria qualifica professionale, dopo avere eseguito i necessari sopralluoghi e verifiche atti ad accertare le caratteristiche tecniche di realizzazione e funzionamento dell’impianto sotto riportato, inteso come: ")
            .Dock = DockStyle.Top
            .TabIndex = 1
        End With
        PanelContenuto.Controls.Add(ctrPINEdificio1)

        ctrPersoneB1 = New ctrPersoneB
        With ctrPersoneB1
            ' Configures the shared people panel for this form by hiding its VVF section and
            ' setting the certificate title. The second argument is passed as an empty subtitle.
            .nascondiVVF()
            .settaTitolo("CERTIFICAZIONE DI RISPONDENZA E DI CORRETTO FUNZIONAMENTO DELL’IMPIANTO¹", "")
            .Dock = DockStyle.Top
            .TabIndex = 0
        End With
        PanelContenuto.Controls.Add(ctrPersoneB1)


        ' The three panels are stacked by docking, so their combined height can exceed the visible
        ' area. AutoScroll adds a scrollbar in that case.
        AutoScroll = True

    End Sub

    Protected Overrides Sub ReLoad()

        ' The base reload runs first, and only then is the record read from the practice archive
        ' and pushed into the panels.
        MyBase.ReLoad()

        ' Replaces the record reference on every reload. Any unsaved edits on the previous
        ' instance are not copied over.
        Me.istanzaPIN25 = clPratica.ArchivioPIN.PIN2_5_CERT_IMP

        ScriviCampiNelControllo()

    End Sub

    Public Overrides Function Controlla() As Boolean

        ' Copies the current screen values into the record before validation, so the base check
        ' sees what the user typed. The base result is returned unchanged.
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla

    End Function


    Public Overrides Sub Registra()

        ' Base data is saved before the record. When ReLoad never assigned a record, only the base
        ' save happens.
        MyBase.Registra()

        If Not istanzaPIN25 Is Nothing Then

            'Salvo le modifiche
            istanzaPIN25.Registra()

        End If

    End Sub

    ''' <summary>
    ''' Copies in one direction only, from the record to the controls. Text fields go to .Text,
    ''' flags go to .Checked, and the certificate date goes to .Value. A new record property needs a
    ''' line here and a matching line in LeggiCampiDalControllo.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        With istanzaPIN25

            Me.ctrPersoneB1.NProtocollo.Text = .NProtocollo

            Me.ctrPersoneB1.Progettista_Titolo.Text = .Progettista_Titolo
            Me.ctrPersoneB1.Progettista_Cognome.Text = .Progettista_Cognome
            Me.ctrPersoneB1.Progettista_Nome.Text = .Progettista_Nome
            Me.ctrPersoneB1.Progettista_Ordine.Text = .Progettista_Ordine
            Me.ctrPersoneB1.Progettista_numero.Text = .Progettista_numero
            Me.ctrPersoneB1.Progettista_indirizzoUfficio.Text = .Progettista_indirizzoUfficio
            Me.ctrPersoneB1.Progettista_civicoUfficio.Text = .Progettista_civicoUfficio
            Me.ctrPersoneB1.Progettista_CAPUfficio.Text = .Progettista_CAPUfficio
            Me.ctrPersoneB1.Progettista_comuneUfficio.Text = .Progettista_comuneUfficio
            Me.ctrPersoneB1.Progettista_provinciaUfficio.Text = .Progettista_provinciaUfficio
            Me.ctrPersoneB1.Progettista_telefonoUfficio.Text = .Progettista_telefonoUfficio
            Me.ctrPersoneB1.Progettista_mailUfficio.Text = .Progettista_mailUfficio
            Me.ctrPersoneB1.Progettista_PECUfficio.Text = .Progettista_PECUfficio

            ' Edificio/Attivita
            '---------------------------------------------------------------------------------
            Me.ctrPINEdificio1.Nuovo_impianto.Checked = .Nuovo_impianto
            Me.ctrPINEdificio1.Ampliamento.Checked = .Ampliamento
            Me.ctrPINEdificio1.Altro_cert_imp.Checked = .Altro_cert_imp
            Me.ctrPINEdificio1.Specifica_Altro_Cert_imp.Text = .Specifica_Altro_Cert_imp

            Me.ctrPINEdificio1.Edificio_Identificazione.Text = .Edificio_Identificazione
            Me.ctrPINEdificio1.Edificio_Piano.Text = .Edificio_Piano

            Me.ctrPINEdificio1.Edificio_Indirizzo.Text = .Edificio_Indirizzo
            Me.ctrPINEdificio1.Edificio_Civico.Text = .Edificio_Civico
            Me.ctrPINEdificio1.Edificio_CAP.Text = .Edificio_CAP
            Me.ctrPINEdificio1.Edificio_Comune.Text = .Edificio_Comune
            Me.ctrPINEdificio1.Edificio_Provincia.Text = .Edificio_Provincia

            Me.ctrPINEdificio1.Edificio_Telefono.Text = .Edificio_Telefono

            Me.ctrPINEdificio1.Edificio_Proprieta.Text = .Edificio_Proprieta
            Me.ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text = .Edificio_ProprietaIndirizzo
            Me.ctrPINEdificio1.Edificio_ProprietaCivico.Text = .Edificio_ProprietaCivico
            Me.ctrPINEdificio1.Edificio_ProprietaCAP.Text = .Edificio_ProprietaCAP
            Me.ctrPINEdificio1.Edificio_ProprietaComune.Text = .Edificio_ProprietaComune
            Me.ctrPINEdificio1.Edificio_ProprietaProvincia.Text = .Edificio_ProprietaProvincia
            Me.ctrPINEdificio1.Edificio_ProprietaTelefono.Text = .Edificio_ProprietaTelefono

            ' IMPIANTO

            Me.ctrPIN25_A1.CERT1.Checked = .CERT1
            Me.ctrPIN25_A1.CERT2.Checked = .CERT2
            Me.ctrPIN25_A1.CERT3.Checked = .CERT3
            Me.ctrPIN25_A1.CERT4.Checked = .CERT4
            Me.ctrPIN25_A1.CERT5.Checked = .CERT5
            Me.ctrPIN25_A1.CERT6.Checked = .CERT6
            Me.ctrPIN25_A1.CERT7.Checked = .CERT7
            Me.ctrPIN25_A1.CERT8.Checked = .CERT8
            Me.ctrPIN25_A1.CERT9.Checked = .CERT9
            Me.ctrPIN25_A1.Denominazione_Impianto.Text = .Denominazione_Impianto
            Me.ctrPIN25_A1.Descrizione_Impianto.Text = .Descrizione_Impianto
            Me.ctrPIN25_A1.Disposizioni.Checked = .Disposizioni
            Me.ctrPIN25_A1.Disposizioni_testo.Text = .Disposizioni_testo
            Me.ctrPIN25_A1.Norme.Checked = .Norme
            Me.ctrPIN25_A1.Disposizioni_UNI.Text = .Disposizioni_UNI
            ' The certificate date is assigned directly to the control's Value, with no conversion
            ' or default.
            Me.ctrPIN25_A1.Data_CERT_IMP.Value = .Data_CERT_IMP

            ' FINE impianto
            '--------------------------------------------------

        End With

    End Sub

    ''' <summary>
    ''' The inverse of ScriviCampiNelControllo. It overwrites every mapped record property with the
    ''' current control value, whether or not it changed, and does no validation of its own.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        With istanzaPIN25

            .NProtocollo = Me.ctrPersoneB1.NProtocollo.Text

            .Progettista_Titolo = Me.ctrPersoneB1.Progettista_Titolo.Text
            .Progettista_Cognome = Me.ctrPersoneB1.Progettista_Cognome.Text
            .Progettista_Nome = Me.ctrPersoneB1.Progettista_Nome.Text
            .Progettista_Ordine = Me.ctrPersoneB1.Progettista_Ordine.Text
            .Progettista_numero = Me.ctrPersoneB1.Progettista_numero.Text
            .Progettista_indirizzoUfficio = Me.ctrPersoneB1.Progettista_indirizzoUfficio.Text
            .Progettista_civicoUfficio = Me.ctrPersoneB1.Progettista_civicoUfficio.Text
            .Progettista_CAPUfficio = Me.ctrPersoneB1.Progettista_CAPUfficio.Text
            .Progettista_comuneUfficio = Me.ctrPersoneB1.Progettista_comuneUfficio.Text
            .Progettista_provinciaUfficio = Me.ctrPersoneB1.Progettista_provinciaUfficio.Text
            .Progettista_telefonoUfficio = Me.ctrPersoneB1.Progettista_telefonoUfficio.Text
            .Progettista_mailUfficio = Me.ctrPersoneB1.Progettista_mailUfficio.Text
            .Progettista_PECUfficio = Me.ctrPersoneB1.Progettista_PECUfficio.Text

            ' Edificio
            ' -----------------------------------------------------
            .Nuovo_impianto = Me.ctrPINEdificio1.Nuovo_impianto.Checked
            .Ampliamento = Me.ctrPINEdificio1.Ampliamento.Checked
            .Altro_cert_imp = Me.ctrPINEdificio1.Altro_cert_imp.Checked
            .Specifica_Altro_Cert_imp = Me.ctrPINEdificio1.Specifica_Altro_Cert_imp.Text

            .Edificio_Identificazione = Me.ctrPINEdificio1.Edificio_Identificazione.Text
            .Edificio_Piano = Me.ctrPINEdificio1.Edificio_Piano.Text

            .Edificio_Indirizzo = Me.ctrPINEdificio1.Edificio_Indirizzo.Text
            .Edificio_Civico = Me.ctrPINEdificio1.Edificio_Civico.Text
            .Edificio_CAP = Me.ctrPINEdificio1.Edificio_CAP.Text
            .Edificio_Comune = Me.ctrPINEdificio1.Edificio_Comune.Text
            .Edificio_Provincia = Me.ctrPINEdificio1.Edificio_Provincia.Text

            .Edificio_Telefono = Me.ctrPINEdificio1.Edificio_Telefono.Text

            .Edificio_Proprieta = Me.ctrPINEdificio1.Edificio_Proprieta.Text
            .Edificio_ProprietaIndirizzo = Me.ctrPINEdificio1.Edificio_ProprietaIndirizzo.Text
            .Edificio_ProprietaCivico = Me.ctrPINEdificio1.Edificio_ProprietaCivico.Text
            .Edificio_ProprietaCAP = Me.ctrPINEdificio1.Edificio_ProprietaCAP.Text
            .Edificio_ProprietaComune = Me.ctrPINEdificio1.Edificio_ProprietaComune.Text
            .Edificio_ProprietaProvincia = Me.ctrPINEdificio1.Edificio_ProprietaProvincia.Text

            .Edificio_ProprietaTelefono = Me.ctrPINEdificio1.Edificio_ProprietaTelefono.Text

            ' IMPIANTO
            ' -------------------------------------------------------

            .CERT1 = Me.ctrPIN25_A1.CERT1.Checked
            .CERT2 = Me.ctrPIN25_A1.CERT2.Checked
            .CERT3 = Me.ctrPIN25_A1.CERT3.Checked
            .CERT4 = Me.ctrPIN25_A1.CERT4.Checked
            .CERT5 = Me.ctrPIN25_A1.CERT5.Checked
            .CERT6 = Me.ctrPIN25_A1.CERT6.Checked
            .CERT7 = Me.ctrPIN25_A1.CERT7.Checked
            .CERT8 = Me.ctrPIN25_A1.CERT8.Checked
            .CERT9 = Me.ctrPIN25_A1.CERT9.Checked
            .Denominazione_Impianto = Me.ctrPIN25_A1.Denominazione_Impianto.Text
            .Descrizione_Impianto = Me.ctrPIN25_A1.Descrizione_Impianto.Text
            .Disposizioni = Me.ctrPIN25_A1.Disposizioni.Checked
            .Disposizioni_testo = Me.ctrPIN25_A1.Disposizioni_testo.Text
            .Norme = Me.ctrPIN25_A1.Norme.Checked
            .Disposizioni_UNI = Me.ctrPIN25_A1.Disposizioni_UNI.Text
            ' Reads the date back from Value, closing the round trip that ScriviCampiNelControllo
            ' started.
            .Data_CERT_IMP = Me.ctrPIN25_A1.Data_CERT_IMP.Value


        End With

    End Sub

End Class

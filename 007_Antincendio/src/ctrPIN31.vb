' Edits one PIN 3.1 record taken from the practice archive, shown through two child controls
' stacked in PanelContenuto. Init_Controllo builds the children, ReLoad fetches the record and
' copies its values into them, Controlla copies the edited values back before the base check runs,
' and Registra calls the base save and then the record's own. ScriviCampiNelControllo and
' LeggiCampiDalControllo mirror each other field for field. A field added to only one of them will
' not make the round trip between record and screen.
Imports TERMOLOG.Archivi.Antincendio
Imports LOGICAL.ArchivioBase
Public Class ctrPIN31
    Inherits ctrPINBase

    ''' <summary>
    ''' Holds the protocol, fire-brigade province and professional's identity and office fields.
    ''' </summary>
    Private ctrPersoneB1 As ctrPersoneB
    ''' <summary>
    ''' Holds the activity address, dates, signatures, installation checkboxes and their
    ''' descriptions.
    ''' </summary>
    Private ctrPIN31_A1 As ctrPIN31_A

    ''' <summary>
    ''' Stays Nothing until ReLoad assigns it. Both copy methods read it inside a With block, so
    ''' they depend on ReLoad having run first.
    ''' </summary>
    Private istanzaPIN31 As clPIN3_1


    ''' <summary>
    ''' Passes the PIN_3_1 type to the base constructor before the designer components are created.
    ''' </summary>
    Public Sub New()
        MyBase.New(Pratica.TIPO_PIN.PIN_3_1)

        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Runs the base setup first, then creates both child controls and adds them to PanelContenuto.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ctrPIN31_A1 = New ctrPIN31_A()
        With ctrPIN31_A1
            .Dock = DockStyle.Top
            .TabIndex = 1
        End With
        ' Both children dock to the top. WinForms docks the last-added control first, so
        ' ctrPersoneB1, added after this one, ends up above it. That matches its TabIndex of 0.
        PanelContenuto.Controls.Add(ctrPIN31_A1)
        ctrPersoneB1 = New ctrPersoneB()
        ' The email field is hidden and the heading text is set before the control is added to the
        ' panel.
        ctrPersoneB1.nascondiEmail()
        ctrPersoneB1.settaTitolo("ASSEVERAZIONE AI FINI DELLA ATTESTAZIONE DI RINNOVO PERIODICO DI CONFORMITA’ ANTINCENDIO", "(art. 5 del Decreto del Ministro dell’Interno 7.8.2012)")
        With ctrPersoneB1
            .Dock = DockStyle.Top
            .TabIndex = 0
        End With
        PanelContenuto.Controls.Add(ctrPersoneB1)
        ' The two stacked children can be taller than the visible area, so scrolling is turned on.
        Me.AutoScroll = True
    End Sub

    ''' <summary>
    ''' After the base reload, the record is fetched again and pushed into the screen fields, so
    ''' controls show the archive's current values.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        istanzaPIN31 = clPratica.ArchivioPIN.PIN3_1_ASSEVERAZIONE_RINNOVO
        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' Screen values are written into the record first, so the base validation and any later save
    ''' see the user's latest input rather than the values loaded earlier.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Calls the base save first. The record's own save runs only when ReLoad has supplied a
    ''' record, so an unloaded control skips it instead of failing.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        If istanzaPIN31 IsNot Nothing Then
            istanzaPIN31.Registra()
        End If

    End Sub

    ''' <summary>
    ''' Copies the record into the screen. Text fields go to Text, dates go to Value and flags go to
    ''' Checked. The professional's data goes to ctrPersoneB1, and everything from Attivita onward
    ''' goes to ctrPIN31_A1.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        With istanzaPIN31
            ctrPersoneB1.NProtocollo.Text = .NProtocollo
            ctrPersoneB1.provinciaVVF.Text = .ProvinciaVVF
            ctrPersoneB1.Progettista_Titolo.Text = .Progettista_Titolo
            ctrPersoneB1.Progettista_Cognome.Text = .Progettista_Cognome
            ctrPersoneB1.Progettista_Nome.Text = .Progettista_Nome
            ctrPersoneB1.Progettista_Albo.Text = .Progettista_Albo
            ctrPersoneB1.Progettista_Ordine.Text = .Progettista_Ordine
            ctrPersoneB1.Progettista_numero.Text = .Progettista_numero
            ctrPersoneB1.Progettista_codiceMI.Text = .Progettista_codiceMI
            ctrPersoneB1.Progettista_indirizzoUfficio.Text = .Progettista_indirizzoUfficio
            ctrPersoneB1.Progettista_civicoUfficio.Text = .Progettista_civicoUfficio
            ctrPersoneB1.Progettista_CAPUfficio.Text = .Progettista_CAPUfficio
            ctrPersoneB1.Progettista_comuneUfficio.Text = .Progettista_comuneUfficio
            ctrPersoneB1.Progettista_provinciaUfficio.Text = .Progettista_provinciaUfficio
            ctrPersoneB1.Progettista_telefonoUfficio.Text = .Progettista_telefonoUfficio
            ctrPIN31_A1.Attivita.Text = .Attivita
            ctrPIN31_A1.Attivita_Indirizzo.Text = .Attivita_Indirizzo
            ctrPIN31_A1.Attivita_Civico.Text = .Attivita_Civico
            ctrPIN31_A1.Attivita_CAP.Text = .Attivita_CAP
            ctrPIN31_A1.Attivita_Comune.Text = .Attivita_Comune
            ctrPIN31_A1.Attivita_Provincia.Text = .Attivita_Provincia
            ctrPIN31_A1.Attivita_telefono.Text = .Attivita_telefono
            ctrPIN31_A1.Data_PresSCIA.Value = .Data_PresSCIA
            ctrPIN31_A1.Firma_Respattivita.Text = .Firma_Respattivita
            ctrPIN31_A1.Data2_PresSCIA.Value = .Data2_PresSCIA
            ctrPIN31_A1.Firma2_Respattivita.Text = .Firma2_Respattivita
            ctrPIN31_A1.Data_Sopralluogo.Value = .Data_Sopralluogo
            ctrPIN31_A1.Estinzione.Checked = .Estinzione
            ctrPIN31_A1.Controllofumo.Checked = .ControlloFumo
            ctrPIN31_A1.Rivelazione_fumo.Checked = .Rivelazione_fumo
            ctrPIN31_A1.Segnalazione_allarme.Checked = .Segnalazione_allarme
            ctrPIN31_A1.Altro_impianto.Checked = .Altro_impianto
            ' The four product flags pair by index with the Prodotti1 to Prodotti4 text fields
            ' copied further down.
            ctrPIN31_A1.Prod1.Checked = .Prod1
            ctrPIN31_A1.Prod2.Checked = .Prod2
            ctrPIN31_A1.Prod3.Checked = .Prod3
            ctrPIN31_A1.Prod4.Checked = .Prod4
            ctrPIN31_A1.Estinzione_controllo.Text = .Estinzione_controllo
            ctrPIN31_A1.Descrizione_Controllo_fumo.Text = .Descrizione_Controllo_fumo
            ctrPIN31_A1.Descrizione_Rivelazione_fumo.Text = .Descrizione_Rivelazione_fumo
            ctrPIN31_A1.Descrizione_Segnalazione_antincendio.Text = .Descrizione_Segnalazione_antincendio
            ctrPIN31_A1.Descrizione_Altro.Text = .Descrizione_Altro
            ctrPIN31_A1.Prodotti1.Text = .Prodotti1
            ctrPIN31_A1.Prodotti2.Text = .Prodotti2
            ctrPIN31_A1.Prodotti3.Text = .Prodotti3
            ctrPIN31_A1.Prodotti4.Text = .Prodotti4
            ctrPIN31_A1.Data_asseverazione_31.Value = .Data_asseverazione_31

        End With
    End Sub


    ''' <summary>
    ''' Inverse of ScriviCampiNelControllo. It overwrites every listed record property with the
    ''' current control contents, including empty text.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        With istanzaPIN31
            .NProtocollo = ctrPersoneB1.NProtocollo.Text
            .ProvinciaVVF = ctrPersoneB1.provinciaVVF.Text
            .Progettista_Titolo = ctrPersoneB1.Progettista_Titolo.Text
            .Progettista_Cognome = ctrPersoneB1.Progettista_Cognome.Text
            .Progettista_Nome = ctrPersoneB1.Progettista_Nome.Text
            .Progettista_Albo = ctrPersoneB1.Progettista_Albo.Text
            .Progettista_Ordine = ctrPersoneB1.Progettista_Ordine.Text
            .Progettista_numero = ctrPersoneB1.Progettista_numero.Text
            .Progettista_codiceMI = ctrPersoneB1.Progettista_codiceMI.Text
            .Progettista_indirizzoUfficio = ctrPersoneB1.Progettista_indirizzoUfficio.Text
            .Progettista_civicoUfficio = ctrPersoneB1.Progettista_civicoUfficio.Text
            .Progettista_CAPUfficio = ctrPersoneB1.Progettista_CAPUfficio.Text
            .Progettista_comuneUfficio = ctrPersoneB1.Progettista_comuneUfficio.Text
            .Progettista_provinciaUfficio = ctrPersoneB1.Progettista_provinciaUfficio.Text
            .Progettista_telefonoUfficio = ctrPersoneB1.Progettista_telefonoUfficio.Text
            .Attivita = ctrPIN31_A1.Attivita.Text
            .Attivita_Indirizzo = ctrPIN31_A1.Attivita_Indirizzo.Text
            .Attivita_Civico = ctrPIN31_A1.Attivita_Civico.Text
            .Attivita_CAP = ctrPIN31_A1.Attivita_CAP.Text
            .Attivita_Comune = ctrPIN31_A1.Attivita_Comune.Text
            .Attivita_Provincia = ctrPIN31_A1.Attivita_Provincia.Text
            .Attivita_telefono = ctrPIN31_A1.Attivita_telefono.Text
            .Data_PresSCIA = ctrPIN31_A1.Data_PresSCIA.Value
            .Firma_Respattivita = ctrPIN31_A1.Firma_Respattivita.Text
            .Data2_PresSCIA = ctrPIN31_A1.Data2_PresSCIA.Value
            .Firma2_Respattivita = ctrPIN31_A1.Firma2_Respattivita.Text
            .Data_Sopralluogo = ctrPIN31_A1.Data_Sopralluogo.Value
            ' Each checkbox state becomes the matching boolean on the record. Unchecked boxes
            ' store False, so the record does not keep an earlier True.
            .Estinzione = ctrPIN31_A1.Estinzione.Checked
            .ControlloFumo = ctrPIN31_A1.Controllofumo.Checked
            .Rivelazione_fumo = ctrPIN31_A1.Rivelazione_fumo.Checked
            .Segnalazione_allarme = ctrPIN31_A1.Segnalazione_allarme.Checked
            .Altro_impianto = ctrPIN31_A1.Altro_impianto.Checked
            .Prod1 = ctrPIN31_A1.Prod1.Checked
            .Prod2 = ctrPIN31_A1.Prod2.Checked
            .Prod3 = ctrPIN31_A1.Prod3.Checked
            .Prod4 = ctrPIN31_A1.Prod4.Checked
            .Estinzione_controllo = ctrPIN31_A1.Estinzione_controllo.Text
            .Descrizione_Controllo_fumo = ctrPIN31_A1.Descrizione_Controllo_fumo.Text
            .Descrizione_Rivelazione_fumo = ctrPIN31_A1.Descrizione_Rivelazione_fumo.Text
            .Descrizione_Segnalazione_antincendio = ctrPIN31_A1.Descrizione_Segnalazione_antincendio.Text
            .Descrizione_Altro = ctrPIN31_A1.Descrizione_Altro.Text
            .Prodotti1 = ctrPIN31_A1.Prodotti1.Text
            .Prodotti2 = ctrPIN31_A1.Prodotti2.Text
            .Prodotti3 = ctrPIN31_A1.Prodotti3.Text
            .Prodotti4 = ctrPIN31_A1.Prodotti4.Text
            ' This date is the last field copied. Any new field needs a matching line here and in
            ' ScriviCampiNelControllo.
            .Data_asseverazione_31 = ctrPIN31_A1.Data_asseverazione_31.Value
        End With
    End Sub

End Class

' Edits the PIN 1 design-evaluation record of the current practice through six stacked sub-panels.
' Init_Controllo creates and docks the panels, ReLoad takes the record from clPratica.ArchivioPIN
' and copies its fields into them, Controlla copies the panels back into the record before the
' base check, and Registra saves the base data and then the record. The record lives in
' istanzaPIN1, which all three steps share. Init_Controllo must have run before ReLoad, and ReLoad
' before Controlla, because both copy routines dereference the panels and the record without
' checking for Nothing.
Imports TERMOLOG.Archivi.Antincendio.Pratica

''' <summary>
''' Builds on ctrPINBase, which supplies PanelContenuto and the Init_Controllo, ReLoad, Controlla
''' and Registra hooks overridden here. This class adds the PIN 1 field mapping on top of them.
''' </summary>
Public Class ctrPIN1
    Inherits ctrPINBase


    ''' <summary>
    ''' Sub-panels holding the input fields. They are assigned only in Init_Controllo and stay
    ''' Nothing until then, so any copy routine that runs earlier would throw.
    ''' </summary>
    Private ctrPersoneA1 As ctrPersoneA
    Private ctrPIN1_A1 As ctrPIN1_A
    Private ctrPIN1_B1 As ctrPIN1_B
    Private ctrVersamento1 As ctrVersamento
    Private ctrDiverso1 As ctrDiverso
    Private ctrDelegante1 As ctrDelegante

    ''' <summary>
    ''' Record being edited. It is set only by ReLoad and is Nothing before the first ReLoad, which
    ''' is why Registra tests it before saving.
    ''' </summary>
    Private istanzaPIN1 As clPIN1

    Public Sub New()
        ' TIPO_PIN.PIN_1 tells the shared base which PIN type this control handles. It is passed
        ' before InitializeComponent runs.
        MyBase.New(TIPO_PIN.PIN_1)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The panels are added in reverse of their visual order. WinForms docks controls in reverse
    ''' z-order and Controls.Add puts each new control at the back, so the last one added,
    ''' ctrPersoneA1, ends up topmost. The result from top to bottom is ctrPersoneA1, ctrPIN1_A1,
    ''' ctrPIN1_B1, ctrVersamento1, ctrDiverso1, ctrDelegante1, which matches TabIndex 0 to 5. A new
    ''' panel must be inserted at the matching point in this sequence and given a TabIndex that
    ''' fits.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ctrDelegante1 = New ctrDelegante
        With ctrDelegante1
            .Dock = DockStyle.Top
            .TabIndex = 5
        End With
        Me.PanelContenuto.Controls.Add(ctrDelegante1)

        ctrDiverso1 = New ctrDiverso
        With ctrDiverso1
            .Dock = DockStyle.Top
            .TabIndex = 4
        End With
        Me.PanelContenuto.Controls.Add(ctrDiverso1)

        ctrVersamento1 = New ctrVersamento
        ' riduci is called on the fresh instance before it is docked and added to the panel.
        ctrVersamento1.riduci()
        With ctrVersamento1
            .Dock = DockStyle.Top
            .TabIndex = 3
        End With
        Me.PanelContenuto.Controls.Add(ctrVersamento1)

        ctrPIN1_B1 = New ctrPIN1_B
        With ctrPIN1_B1
            .Dock = DockStyle.Top
            .TabIndex = 2
        End With
        Me.PanelContenuto.Controls.Add(ctrPIN1_B1)

        ctrPIN1_A1 = New ctrPIN1_A
        With ctrPIN1_A1
            .Dock = DockStyle.Top
            .TabIndex = 1
        End With
        Me.PanelContenuto.Controls.Add(ctrPIN1_A1)


        ctrPersoneA1 = New ctrPersoneA
        With ctrPersoneA1
            .Dock = DockStyle.Top
            .TabIndex = 0
        End With
        Me.PanelContenuto.Controls.Add(ctrPersoneA1)

        ' The six panels are stacked vertically, and scroll bars let the user reach whatever lies
        ' below the visible area.
        Me.AutoScroll = True


    End Sub

    ''' <summary>
    ''' Order matters here: the base reload runs first, then the record is fetched, and only then
    ''' are the fields written into the panels.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Each ReLoad takes whatever record the archive currently exposes and drops the reference
        ' to the previous one. Values typed since the last Controlla are not copied anywhere
        ' before that happens.
        istanzaPIN1 = clPratica.ArchivioPIN.PIN1_ValutazioneProgetto

        ' Fails with a NullReferenceException if the archive returned Nothing, because the member
        ' accesses inside the With block are not guarded.
        ScriviCampiNelControllo()

    End Sub

    ''' <summary>
    ''' The panel values are copied into the record before the base check runs, so the record holds
    ''' the edits whatever Controlla returns, including when validation fails.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    ''' <summary>
    ''' The base data is saved first, then the record. No values are read from the panels here, so
    ''' edits made after the last Controlla are not part of what istanzaPIN1.Registra saves.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        If Not istanzaPIN1 Is Nothing Then istanzaPIN1.Registra()
    End Sub

    ''' <summary>
    ''' Copies each record property into its widget. Text fields go through TextBox.Text, flags
    ''' through CheckBoxX.Checked, and dates through DateTimePickerAdv.Value. Every line has a
    ''' mirror in LeggiCampiDalControllo, so adding or renaming a field means editing both in step.
    ''' Each CType throws InvalidCastException if a panel member is not the widget type named. A
    ''' property holding Nothing shows as an empty TextBox, and reading it back later stores an
    ''' empty string instead of Nothing.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()
        With istanzaPIN1
            CType(ctrPersoneA1.NProtocollo, TextBox).Text = .NProtocollo
            CType(ctrPersoneA1.provinciaVVF, TextBox).Text = .ProvinciaVVF
            CType(ctrPersoneA1.Sottoscritto_Cognome, TextBox).Text = .Sottoscritto_Cognome
            CType(ctrPersoneA1.Sottoscritto_Nome, TextBox).Text = .Sottoscritto_Nome
            CType(ctrPersoneA1.Sottoscritto_indirizzo, TextBox).Text = .Sottoscritto_indirizzo
            CType(ctrPersoneA1.Sottoscritto_civico, TextBox).Text = .Sottoscritto_civico
            CType(ctrPersoneA1.Sottoscritto_CAP, TextBox).Text = .Sottoscritto_CAP
            CType(ctrPersoneA1.Sottoscritto_comune, TextBox).Text = .Sottoscritto_comune
            CType(ctrPersoneA1.Sottoscritto_provincia, TextBox).Text = .Sottoscritto_provincia
            CType(ctrPersoneA1.Sottoscritto_telefono, TextBox).Text = .Sottoscritto_telefono
            CType(ctrPersoneA1.Sottoscritto_CF, TextBox).Text = .Sottoscritto_CF
            CType(ctrPersoneA1.Sottoscritto_qualifica, TextBox).Text = .Sottoscritto_qualifica
            CType(ctrPersoneA1.Impresa_RagioneSociale, TextBox).Text = .Impresa_RagioneSociale
            CType(ctrPersoneA1.Impresa_Indirizzo, TextBox).Text = .Impresa_Indirizzo
            CType(ctrPersoneA1.Impresa_Civico, TextBox).Text = .Impresa_Civico
            CType(ctrPersoneA1.Impresa_CAP, TextBox).Text = .Impresa_CAP
            CType(ctrPersoneA1.Impresa_Comune, TextBox).Text = .Impresa_Comune
            CType(ctrPersoneA1.Impresa_Provincia, TextBox).Text = .Impresa_Provincia
            CType(ctrPersoneA1.Impresa_Telefono, TextBox).Text = .Impresa_Telefono
            CType(ctrPersoneA1.Impresa_mail, TextBox).Text = .Impresa_mail
            CType(ctrPersoneA1.Impresa_PEC, TextBox).Text = .Impresa_PEC
            ' New and existing settlement are two separate flags. Nothing here stops both, or
            ' neither, from being checked.
            CType(ctrPIN1_A1.Nuovo_insediamento, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .Nuovo_insediamento
            CType(ctrPIN1_A1.Esistente_insediamento, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .Esistente_insediamento
            CType(ctrPIN1_A1.Attivita, TextBox).Text = .Attivita
            CType(ctrPIN1_A1.Attivita_Indirizzo, TextBox).Text = .Attivita_Indirizzo
            CType(ctrPIN1_A1.Attivita_Civico, TextBox).Text = .Attivita_Civico
            CType(ctrPIN1_A1.Attivita_CAP, TextBox).Text = .Attivita_CAP
            CType(ctrPIN1_A1.Attivita_Comune, TextBox).Text = .Attivita_Comune
            CType(ctrPIN1_A1.Attivita_Provincia, TextBox).Text = .Attivita_Provincia
            CType(ctrPIN1_A1.Attivita_telefono, TextBox).Text = .Attivita_telefono
            ' The four activity slots of this panel share one naming pattern: the first has no
            ' digit, and the others end in 2, 3 and 4.
            CType(ctrPIN1_A1.Nattivita, TextBox).Text = .Nattivita
            CType(ctrPIN1_A1.Sottoclasse, TextBox).Text = .Sottoclasse
            CType(ctrPIN1_A1.Categoria, TextBox).Text = .Categoria
            CType(ctrPIN1_A1.Nattivita2, TextBox).Text = .Nattivita2
            CType(ctrPIN1_A1.Sottoclasse2, TextBox).Text = .Sottoclasse2
            CType(ctrPIN1_A1.Categoria2, TextBox).Text = .Categoria2
            CType(ctrPIN1_A1.Nattivita3, TextBox).Text = .Nattivita3
            CType(ctrPIN1_A1.Sottoclasse3, TextBox).Text = .Sottoclasse3
            CType(ctrPIN1_A1.Categoria3, TextBox).Text = .Categoria3
            CType(ctrPIN1_A1.Nattivita4, TextBox).Text = .Nattivita4
            CType(ctrPIN1_A1.Sottoclasse4, TextBox).Text = .Sottoclasse4
            CType(ctrPIN1_A1.Categoria4, TextBox).Text = .Categoria4
            CType(ctrPIN1_A1.Progettista_Titolo, TextBox).Text = .Progettista_Titolo
            CType(ctrPIN1_A1.Progettista_Cognome, TextBox).Text = .Progettista_Cognome
            CType(ctrPIN1_A1.Progettista_Nome, TextBox).Text = .Progettista_Nome
            CType(ctrPIN1_A1.Progettista_Ordine, TextBox).Text = .Progettista_Ordine
            CType(ctrPIN1_A1.Progettista_numero, TextBox).Text = .Progettista_numero
            CType(ctrPIN1_A1.Progettista_indirizzoUfficio, TextBox).Text = .Progettista_indirizzoUfficio
            CType(ctrPIN1_A1.Progettista_civicoUfficio, TextBox).Text = .Progettista_civicoUfficio
            CType(ctrPIN1_A1.Progettista_CAPUfficio, TextBox).Text = .Progettista_CAPUfficio
            CType(ctrPIN1_A1.Progettista_comuneUfficio, TextBox).Text = .Progettista_comuneUfficio
            CType(ctrPIN1_A1.Progettista_provinciaUfficio, TextBox).Text = .Progettista_provinciaUfficio
            CType(ctrPIN1_A1.Progettista_telefonoUfficio, TextBox).Text = .Progettista_telefonoUfficio
            CType(ctrPIN1_A1.Progettista_mailUfficio, TextBox).Text = .Progettista_mailUfficio
            CType(ctrPIN1_A1.Progettista_PECUfficio, TextBox).Text = .Progettista_PECUfficio
            ' Free-text descriptions and the RTV flag come from the second sub-panel. The Deroga
            ' counts are kept as text, not parsed into numbers.
            CType(ctrPIN1_B1.Informazioni_Attivita, TextBox).Text = .Informazioni_Attivita
            CType(ctrPIN1_B1.Informazioni_Progetto, TextBox).Text = .Informazioni_Progetto
            CType(ctrPIN1_B1.RTV, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTV
            CType(ctrPIN1_B1.Deroga_nFascicoli, TextBox).Text = .Deroga_nFascicoli
            CType(ctrPIN1_B1.Deroga_nElaborati, TextBox).Text = .Deroga_nElaborati
            ' Payment data is loaded here, including the payment date, which is set through the
            ' picker's Value instead of its text.
            CType(ctrVersamento1.Versamento, TextBox).Text = .Versamento
            CType(ctrVersamento1.Data_Versamento, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = .Data_Versamento
            CType(ctrVersamento1.Tesoreria_Versamento, TextBox).Text = .Tesoreria_Versamento
            CType(ctrVersamento1.Totale_Versamento, TextBox).Text = .Totale_Versamento

            ' This panel has six slots whose member names differ from the record's.
            ' Deroga{n}_Nattivita maps to NAtt{n}, Categoria{n} to SottCatAtt{n}, Ricorso{n} to
            ' RTORTVAtt{n}, and Euro{n}_attivita to TotaleAtt{n}, with no digit on the first slot.
            ' For example, Deroga3_Nattivita shows NAtt3. These Categoria members belong to
            ' ctrVersamento1 and are separate from the four in ctrPIN1_A1; this class copies
            ' nothing between the two sets.
            CType(ctrVersamento1.Deroga_Nattivita, TextBox).Text = .NAtt1
            CType(ctrVersamento1.Deroga2_Nattivita, TextBox).Text = .NAtt2
            CType(ctrVersamento1.Deroga3_Nattivita, TextBox).Text = .NAtt3
            CType(ctrVersamento1.Deroga4_Nattivita, TextBox).Text = .NAtt4
            CType(ctrVersamento1.Deroga5_Nattivita, TextBox).Text = .NAtt5
            CType(ctrVersamento1.Deroga6_Nattivita, TextBox).Text = .NAtt6

            CType(ctrVersamento1.Categoria, TextBox).Text = .SottCatAtt1
            CType(ctrVersamento1.Categoria2, TextBox).Text = .SottCatAtt2
            CType(ctrVersamento1.Categoria3, TextBox).Text = .SottCatAtt3
            CType(ctrVersamento1.Categoria4, TextBox).Text = .SottCatAtt4
            CType(ctrVersamento1.Categoria5, TextBox).Text = .SottCatAtt5
            CType(ctrVersamento1.Categoria6, TextBox).Text = .SottCatAtt6

            CType(ctrVersamento1.Ricorso, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt1
            CType(ctrVersamento1.Ricorso2, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt2
            CType(ctrVersamento1.Ricorso3, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt3
            CType(ctrVersamento1.Ricorso4, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt4
            CType(ctrVersamento1.Ricorso5, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt5
            CType(ctrVersamento1.Ricorso6, DevComponents.DotNetBar.Controls.CheckBoxX).Checked = .RTORTVAtt6

            ' The per-activity amounts are copied as plain text. Nothing in this class sums them
            ' or checks them against Totale_Versamento.
            CType(ctrVersamento1.Euro_attivita, TextBox).Text = .TotaleAtt1
            CType(ctrVersamento1.Euro2_attivita, TextBox).Text = .TotaleAtt2
            CType(ctrVersamento1.Euro3_attivita, TextBox).Text = .TotaleAtt3
            CType(ctrVersamento1.Euro4_attivita, TextBox).Text = .TotaleAtt4
            CType(ctrVersamento1.Euro5_attivita, TextBox).Text = .TotaleAtt5
            CType(ctrVersamento1.Euro6_attivita, TextBox).Text = .TotaleAtt6
            ' Details of a further person, plus the evaluation date, loaded through the picker's
            ' Value.
            CType(ctrDiverso1.Diverso_Cognome, TextBox).Text = .Diverso_Cognome
            CType(ctrDiverso1.Diverso_Nome, TextBox).Text = .Diverso_Nome
            CType(ctrDiverso1.Diverso_Indirizzo, TextBox).Text = .Diverso_Indirizzo
            CType(ctrDiverso1.Diverso_civico, TextBox).Text = .Diverso_civico
            CType(ctrDiverso1.Diverso_CAP, TextBox).Text = .Diverso_CAP
            CType(ctrDiverso1.Diverso_comune, TextBox).Text = .Diverso_comune
            CType(ctrDiverso1.Diverso_provincia, TextBox).Text = .Diverso_provincia
            CType(ctrDiverso1.Diverso_telefono, TextBox).Text = .Diverso_telefono
            CType(ctrDiverso1.Diverso_mail, TextBox).Text = .Diverso_mail
            CType(ctrDiverso1.Diverso_PEC, TextBox).Text = .Diverso_PEC
            CType(ctrDiverso1.Data_valutazione, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = .Data_valutazione

            ' Details of the delegate and the date of the delegation.
            CType(ctrDelegante1.Delegato_Titolo, TextBox).Text = .Delegato_Titolo
            CType(ctrDelegante1.Delegato_Cognome, TextBox).Text = .Delegato_Cognome
            CType(ctrDelegante1.Delegato_nome, TextBox).Text = .Delegato_nome
            CType(ctrDelegante1.Delegato_indirizzo, TextBox).Text = .Delegato_indirizzo
            CType(ctrDelegante1.Delegato_civico, TextBox).Text = .Delegato_civico
            CType(ctrDelegante1.Delegato_CAP, TextBox).Text = .Delegato_CAP
            CType(ctrDelegante1.Delegato_comune, TextBox).Text = .Delegato_comune
            CType(ctrDelegante1.Delegato_provincia, TextBox).Text = .Delegato_provincia
            CType(ctrDelegante1.Delegato_telefono, TextBox).Text = .Delegato_telefono
            CType(ctrDelegante1.Data_delega, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = .Data_delega
        End With
    End Sub

    ''' <summary>
    ''' Inverse of ScriviCampiNelControllo. It overwrites every mapped property of istanzaPIN1 with
    ''' the widget's current value, whether or not the user changed it. Within this class it is
    ''' called only from Controlla, and it requires both the panels and the record to exist.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        With istanzaPIN1
            .NProtocollo = CType(ctrPersoneA1.NProtocollo, TextBox).Text
            .ProvinciaVVF = CType(ctrPersoneA1.provinciaVVF, TextBox).Text
            .Sottoscritto_Cognome = CType(ctrPersoneA1.Sottoscritto_Cognome, TextBox).Text
            .Sottoscritto_Nome = CType(ctrPersoneA1.Sottoscritto_Nome, TextBox).Text
            .Sottoscritto_indirizzo = CType(ctrPersoneA1.Sottoscritto_indirizzo, TextBox).Text
            .Sottoscritto_civico = CType(ctrPersoneA1.Sottoscritto_civico, TextBox).Text
            .Sottoscritto_CAP = CType(ctrPersoneA1.Sottoscritto_CAP, TextBox).Text
            .Sottoscritto_comune = CType(ctrPersoneA1.Sottoscritto_comune, TextBox).Text
            .Sottoscritto_provincia = CType(ctrPersoneA1.Sottoscritto_provincia, TextBox).Text
            .Sottoscritto_telefono = CType(ctrPersoneA1.Sottoscritto_telefono, TextBox).Text
            .Sottoscritto_CF = CType(ctrPersoneA1.Sottoscritto_CF, TextBox).Text
            .Sottoscritto_qualifica = CType(ctrPersoneA1.Sottoscritto_qualifica, TextBox).Text
            .Impresa_RagioneSociale = CType(ctrPersoneA1.Impresa_RagioneSociale, TextBox).Text
            .Impresa_Indirizzo = CType(ctrPersoneA1.Impresa_Indirizzo, TextBox).Text
            .Impresa_Civico = CType(ctrPersoneA1.Impresa_Civico, TextBox).Text
            .Impresa_CAP = CType(ctrPersoneA1.Impresa_CAP, TextBox).Text
            .Impresa_Comune = CType(ctrPersoneA1.Impresa_Comune, TextBox).Text
            .Impresa_Provincia = CType(ctrPersoneA1.Impresa_Provincia, TextBox).Text
            .Impresa_Telefono = CType(ctrPersoneA1.Impresa_Telefono, TextBox).Text
            .Impresa_mail = CType(ctrPersoneA1.Impresa_mail, TextBox).Text
            .Impresa_PEC = CType(ctrPersoneA1.Impresa_PEC, TextBox).Text
            ' The two checkbox states are stored independently, so a record can end up with both
            ' flags true.
            .Nuovo_insediamento = CType(ctrPIN1_A1.Nuovo_insediamento, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .Esistente_insediamento = CType(ctrPIN1_A1.Esistente_insediamento, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .Attivita = CType(ctrPIN1_A1.Attivita, TextBox).Text
            .Attivita_Indirizzo = CType(ctrPIN1_A1.Attivita_Indirizzo, TextBox).Text
            .Attivita_Civico = CType(ctrPIN1_A1.Attivita_Civico, TextBox).Text
            .Attivita_CAP = CType(ctrPIN1_A1.Attivita_CAP, TextBox).Text
            .Attivita_Comune = CType(ctrPIN1_A1.Attivita_Comune, TextBox).Text
            .Attivita_Provincia = CType(ctrPIN1_A1.Attivita_Provincia, TextBox).Text
            .Attivita_telefono = CType(ctrPIN1_A1.Attivita_telefono, TextBox).Text
            ' The activity number, subclass and category are stored as the raw text typed. Empty
            ' slots are saved as empty strings.
            .Nattivita = CType(ctrPIN1_A1.Nattivita, TextBox).Text
            .Sottoclasse = CType(ctrPIN1_A1.Sottoclasse, TextBox).Text
            .Categoria = CType(ctrPIN1_A1.Categoria, TextBox).Text
            .Nattivita2 = CType(ctrPIN1_A1.Nattivita2, TextBox).Text
            .Sottoclasse2 = CType(ctrPIN1_A1.Sottoclasse2, TextBox).Text
            .Categoria2 = CType(ctrPIN1_A1.Categoria2, TextBox).Text
            .Nattivita3 = CType(ctrPIN1_A1.Nattivita3, TextBox).Text
            .Sottoclasse3 = CType(ctrPIN1_A1.Sottoclasse3, TextBox).Text
            .Categoria3 = CType(ctrPIN1_A1.Categoria3, TextBox).Text
            .Nattivita4 = CType(ctrPIN1_A1.Nattivita4, TextBox).Text
            .Sottoclasse4 = CType(ctrPIN1_A1.Sottoclasse4, TextBox).Text
            .Categoria4 = CType(ctrPIN1_A1.Categoria4, TextBox).Text
            .Progettista_Titolo = CType(ctrPIN1_A1.Progettista_Titolo, TextBox).Text
            .Progettista_Cognome = CType(ctrPIN1_A1.Progettista_Cognome, TextBox).Text
            .Progettista_Nome = CType(ctrPIN1_A1.Progettista_Nome, TextBox).Text
            .Progettista_Ordine = CType(ctrPIN1_A1.Progettista_Ordine, TextBox).Text
            .Progettista_numero = CType(ctrPIN1_A1.Progettista_numero, TextBox).Text
            .Progettista_indirizzoUfficio = CType(ctrPIN1_A1.Progettista_indirizzoUfficio, TextBox).Text
            .Progettista_civicoUfficio = CType(ctrPIN1_A1.Progettista_civicoUfficio, TextBox).Text
            .Progettista_CAPUfficio = CType(ctrPIN1_A1.Progettista_CAPUfficio, TextBox).Text
            .Progettista_comuneUfficio = CType(ctrPIN1_A1.Progettista_comuneUfficio, TextBox).Text
            .Progettista_provinciaUfficio = CType(ctrPIN1_A1.Progettista_provinciaUfficio, TextBox).Text
            .Progettista_telefonoUfficio = CType(ctrPIN1_A1.Progettista_telefonoUfficio, TextBox).Text
            .Progettista_mailUfficio = CType(ctrPIN1_A1.Progettista_mailUfficio, TextBox).Text
            .Progettista_PECUfficio = CType(ctrPIN1_A1.Progettista_PECUfficio, TextBox).Text
            .Informazioni_Attivita = CType(ctrPIN1_B1.Informazioni_Attivita, TextBox).Text
            .Informazioni_Progetto = CType(ctrPIN1_B1.Informazioni_Progetto, TextBox).Text
            .RTV = CType(ctrPIN1_B1.RTV, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .Deroga_nFascicoli = CType(ctrPIN1_B1.Deroga_nFascicoli, TextBox).Text
            .Deroga_nElaborati = CType(ctrPIN1_B1.Deroga_nElaborati, TextBox).Text
            .Versamento = CType(ctrVersamento1.Versamento, TextBox).Text
            ' The picker's Value is written straight into the record's date.
            .Data_Versamento = CType(ctrVersamento1.Data_Versamento, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value
            .Tesoreria_Versamento = CType(ctrVersamento1.Tesoreria_Versamento, TextBox).Text
            .Totale_Versamento = CType(ctrVersamento1.Totale_Versamento, TextBox).Text

            ' The slot indexes must match those in ScriviCampiNelControllo. If NAtt2 were read
            ' here from Deroga3_Nattivita, for instance, each load-and-check cycle would move slot
            ' 3's value into slot 2.
            .NAtt1 = CType(ctrVersamento1.Deroga_Nattivita, TextBox).Text
            .NAtt2 = CType(ctrVersamento1.Deroga2_Nattivita, TextBox).Text
            .NAtt3 = CType(ctrVersamento1.Deroga3_Nattivita, TextBox).Text
            .NAtt4 = CType(ctrVersamento1.Deroga4_Nattivita, TextBox).Text
            .NAtt5 = CType(ctrVersamento1.Deroga5_Nattivita, TextBox).Text
            .NAtt6 = CType(ctrVersamento1.Deroga6_Nattivita, TextBox).Text

            .SottCatAtt1 = CType(ctrVersamento1.Categoria, TextBox).Text
            .SottCatAtt2 = CType(ctrVersamento1.Categoria2, TextBox).Text
            .SottCatAtt3 = CType(ctrVersamento1.Categoria3, TextBox).Text
            .SottCatAtt4 = CType(ctrVersamento1.Categoria4, TextBox).Text
            .SottCatAtt5 = CType(ctrVersamento1.Categoria5, TextBox).Text
            .SottCatAtt6 = CType(ctrVersamento1.Categoria6, TextBox).Text

            ' Each Ricorso checkbox state goes into the RTORTVAtt flag of the same slot number.
            .RTORTVAtt1 = CType(ctrVersamento1.Ricorso, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .RTORTVAtt2 = CType(ctrVersamento1.Ricorso2, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .RTORTVAtt3 = CType(ctrVersamento1.Ricorso3, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .RTORTVAtt4 = CType(ctrVersamento1.Ricorso4, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .RTORTVAtt5 = CType(ctrVersamento1.Ricorso5, DevComponents.DotNetBar.Controls.CheckBoxX).Checked
            .RTORTVAtt6 = CType(ctrVersamento1.Ricorso6, DevComponents.DotNetBar.Controls.CheckBoxX).Checked

            ' Amounts are saved verbatim as text, so a value such as 12,50 is kept exactly as
            ' typed, with no number format applied.
            .TotaleAtt1 = CType(ctrVersamento1.Euro_attivita, TextBox).Text
            .TotaleAtt2 = CType(ctrVersamento1.Euro2_attivita, TextBox).Text
            .TotaleAtt3 = CType(ctrVersamento1.Euro3_attivita, TextBox).Text
            .TotaleAtt4 = CType(ctrVersamento1.Euro4_attivita, TextBox).Text
            .TotaleAtt5 = CType(ctrVersamento1.Euro5_attivita, TextBox).Text
            .TotaleAtt6 = CType(ctrVersamento1.Euro6_attivita, TextBox).Text
            ' The further person's details are read back in the same order they were written.
            .Diverso_Cognome = CType(ctrDiverso1.Diverso_Cognome, TextBox).Text
            .Diverso_Nome = CType(ctrDiverso1.Diverso_Nome, TextBox).Text
            .Diverso_Indirizzo = CType(ctrDiverso1.Diverso_Indirizzo, TextBox).Text
            .Diverso_civico = CType(ctrDiverso1.Diverso_civico, TextBox).Text
            .Diverso_CAP = CType(ctrDiverso1.Diverso_CAP, TextBox).Text
            .Diverso_comune = CType(ctrDiverso1.Diverso_comune, TextBox).Text
            .Diverso_provincia = CType(ctrDiverso1.Diverso_provincia, TextBox).Text
            .Diverso_telefono = CType(ctrDiverso1.Diverso_telefono, TextBox).Text
            .Diverso_mail = CType(ctrDiverso1.Diverso_mail, TextBox).Text
            .Diverso_PEC = CType(ctrDiverso1.Diverso_PEC, TextBox).Text
            ' The picked evaluation date replaces the stored one even when the user never touched
            ' the picker.
            .Data_valutazione = CType(ctrDiverso1.Data_valutazione, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value
            ' Delegate fields come last, matching the bottom panel.
            .Delegato_Titolo = CType(ctrDelegante1.Delegato_Titolo, TextBox).Text
            .Delegato_Cognome = CType(ctrDelegante1.Delegato_Cognome, TextBox).Text
            .Delegato_nome = CType(ctrDelegante1.Delegato_nome, TextBox).Text
            .Delegato_indirizzo = CType(ctrDelegante1.Delegato_indirizzo, TextBox).Text
            .Delegato_civico = CType(ctrDelegante1.Delegato_civico, TextBox).Text
            .Delegato_CAP = CType(ctrDelegante1.Delegato_CAP, TextBox).Text
            .Delegato_comune = CType(ctrDelegante1.Delegato_comune, TextBox).Text
            .Delegato_provincia = CType(ctrDelegante1.Delegato_provincia, TextBox).Text
            .Delegato_telefono = CType(ctrDelegante1.Delegato_telefono, TextBox).Text
            ' The delegation date is read through the picker's Value, like the other dates.
            .Data_delega = CType(ctrDelegante1.Data_delega, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value

        End With
    End Sub

End Class

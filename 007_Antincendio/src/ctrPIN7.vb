' Hosts the editing page for a PIN_7 record inside the base control's content panel.
' Init_Controllo stacks two child panels there. ReLoad takes the archive's PIN7_Voltura instance
' and copies its values into those panels, Controlla copies the panels back into that same
' instance, and Registra asks the instance to save itself. Because of that flow, the instance only
' holds the on-screen edits after Controlla has run. Init_Controllo must run before ReLoad,
' because the copy methods reach into both child panels without creating them.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctrPIN7
    Inherits ctrPINBase

    ''' <summary>
    ''' Passes TIPO_PIN.PIN_7 so the base control knows which form type it hosts.
    ''' </summary>
    Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        MyBase.New(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_PIN.PIN_7)
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Panel for the protocol, signatory and company fields; created in Init_Controllo and Nothing
    ''' before that.
    ''' </summary>
    Private ctrPersoneA1 As ctrPersoneA
    ''' <summary>
    ''' Panel for the activity, category, transfer and signatory address fields; also created in
    ''' Init_Controllo.
    ''' </summary>
    Private ctrPIN7_A1 As ctrPIN7_A

    ''' <summary>
    ''' Record being edited, taken from the archive in ReLoad; Registra allows it to be Nothing,
    ''' while both copy methods dereference it directly.
    ''' </summary>
    Private istanzaPIN7 As clPIN7

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        ' Added before ctrPersoneA1: with Dock set to Top, the control added later is placed at
        ' the top, so the persons panel shows above this one, matching their TabIndex order of 0
        ' then 1.
        ctrPIN7_A1 = New ctrPIN7_A
        ctrPIN7_A1.Dock = DockStyle.Top
        ctrPIN7_A1.TabIndex = 1
        PanelContenuto.Controls.Add(ctrPIN7_A1)

        ctrPersoneA1 = New ctrPersoneA()
        ctrPersoneA1.Dock = DockStyle.Top
        ctrPersoneA1.TabIndex = 0
        PanelContenuto.Controls.Add(ctrPersoneA1)
        ' AutoScroll adds scroll bars when the two stacked panels are taller than the visible
        ' area, so the lower panel stays reachable.
        Me.AutoScroll = True
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Binds to the archive's PIN7_Voltura instance, the same object Registra later saves, and
        ' then pushes its values into the panels.
        istanzaPIN7 = clPratica.ArchivioPIN.PIN7_Voltura

        ScriviCampiNelControllo()
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the on-screen values into istanzaPIN7 before the base check runs, so anything
        ' that reads the instance afterwards sees the current edits.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' The base registration runs first. The PIN7 instance is then saved with whatever values
        ' the last Controlla copied in, since this method does not read the controls itself.
        MyBase.Registra()

        If istanzaPIN7 IsNot Nothing Then
            istanzaPIN7.Registra()
        End If
    End Sub



    ''' <summary>
    ''' Fills both panels from istanzaPIN7. The signatory address, civic number, CAP, comune and
    ''' provincia are written to both panels, so the two start out showing the same values.
    ''' </summary>
    Private Sub ScriviCampiNelControllo()

        ctrPersoneA1.NProtocollo.Text = istanzaPIN7.NProtocollo
        ctrPersoneA1.provinciaVVF.Text = istanzaPIN7.ProvinciaVVF
        ctrPersoneA1.Sottoscritto_Cognome.Text = istanzaPIN7.Sottoscritto_Cognome
        ctrPersoneA1.Sottoscritto_Nome.Text = istanzaPIN7.Sottoscritto_Nome
        ctrPersoneA1.Sottoscritto_indirizzo.Text = istanzaPIN7.Sottoscritto_indirizzo
        ctrPersoneA1.Sottoscritto_civico.Text = istanzaPIN7.Sottoscritto_civico
        ctrPersoneA1.Sottoscritto_CAP.Text = istanzaPIN7.Sottoscritto_CAP
        ctrPersoneA1.Sottoscritto_comune.Text = istanzaPIN7.Sottoscritto_comune
        ctrPersoneA1.Sottoscritto_provincia.Text = istanzaPIN7.Sottoscritto_provincia
        ctrPersoneA1.Sottoscritto_telefono.Text = istanzaPIN7.Sottoscritto_telefono
        ctrPersoneA1.Sottoscritto_CF.Text = istanzaPIN7.Sottoscritto_CF
        ctrPersoneA1.Sottoscritto_qualifica.Text = istanzaPIN7.Sottoscritto_qualifica
        ctrPersoneA1.Impresa_RagioneSociale.Text = istanzaPIN7.Impresa_RagioneSociale
        ctrPersoneA1.Impresa_Indirizzo.Text = istanzaPIN7.Impresa_Indirizzo
        ctrPersoneA1.Impresa_Civico.Text = istanzaPIN7.Impresa_Civico
        ctrPersoneA1.Impresa_CAP.Text = istanzaPIN7.Impresa_CAP
        ctrPersoneA1.Impresa_Comune.Text = istanzaPIN7.Impresa_Comune
        ctrPersoneA1.Impresa_Provincia.Text = istanzaPIN7.Impresa_Provincia
        ctrPersoneA1.Impresa_Telefono.Text = istanzaPIN7.Impresa_Telefono
        ctrPersoneA1.Impresa_mail.Text = istanzaPIN7.Impresa_mail
        ctrPersoneA1.Impresa_PEC.Text = istanzaPIN7.Impresa_PEC

        ctrPIN7_A1.Attivita.Text = istanzaPIN7.Attivita
        ctrPIN7_A1.Attivita_Indirizzo.Text = istanzaPIN7.Attivita_Indirizzo
        ctrPIN7_A1.Attivita_Civico.Text = istanzaPIN7.Attivita_Civico
        ctrPIN7_A1.Attivita_CAP.Text = istanzaPIN7.Attivita_CAP
        ctrPIN7_A1.Attivita_Comune.Text = istanzaPIN7.Attivita_Comune
        ctrPIN7_A1.Attivita_Provincia.Text = istanzaPIN7.Attivita_Provincia
        ctrPIN7_A1.Attivita_telefono.Text = istanzaPIN7.Attivita_telefono
        ctrPIN7_A1.Attivita1_Categoria.Text = istanzaPIN7.Attivita1_Categoria
        ctrPIN7_A1.Attivita2_Categoria.Text = istanzaPIN7.Attivita2_Categoria
        ctrPIN7_A1.Attivita3_Categoria.Text = istanzaPIN7.Attivita3_Categoria
        ctrPIN7_A1.Attivita4_Categoria.Text = istanzaPIN7.Attivita4_Categoria
        ctrPIN7_A1.Attivita5_Categoria.Text = istanzaPIN7.Attivita5_Categoria
        ctrPIN7_A1.Attivita6_Categoria.Text = istanzaPIN7.Attivita6_Categoria
        ctrPIN7_A1.Attivita7_Categoria.Text = istanzaPIN7.Attivita7_Categoria
        ctrPIN7_A1.Attivita8_Categoria.Text = istanzaPIN7.Attivita8_Categoria
        ctrPIN7_A1.Titolo_subentro.Text = istanzaPIN7.Titolo_subentro
        ctrPIN7_A1.Pratica_VVF.Text = istanzaPIN7.Pratica_VVF
        ctrPIN7_A1.Sottoscritto_Nominativo.Text = istanzaPIN7.Sottoscritto_Nominativo
        ctrPIN7_A1.Sottoscritto_indirizzo.Text = istanzaPIN7.Sottoscritto_indirizzo
        ctrPIN7_A1.Sottoscritto_civico.Text = istanzaPIN7.Sottoscritto_civico
        ctrPIN7_A1.Sottoscritto_CAP.Text = istanzaPIN7.Sottoscritto_CAP
        ctrPIN7_A1.Sottoscritto_comune.Text = istanzaPIN7.Sottoscritto_comune
        ctrPIN7_A1.Sottoscritto_provincia.Text = istanzaPIN7.Sottoscritto_provincia
        ctrPIN7_A1.Data_Voltura.Value = istanzaPIN7.Data_Voltura


    End Sub


    ''' <summary>
    ''' Mirror of ScriviCampiNelControllo: it writes each control's current value back onto
    ''' istanzaPIN7, replacing what the instance held before.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()

        istanzaPIN7.NProtocollo = ctrPersoneA1.NProtocollo.Text
        istanzaPIN7.ProvinciaVVF = ctrPersoneA1.provinciaVVF.Text
        istanzaPIN7.Sottoscritto_Cognome = ctrPersoneA1.Sottoscritto_Cognome.Text
        istanzaPIN7.Sottoscritto_Nome = ctrPersoneA1.Sottoscritto_Nome.Text
        istanzaPIN7.Sottoscritto_indirizzo = ctrPersoneA1.Sottoscritto_indirizzo.Text
        istanzaPIN7.Sottoscritto_civico = ctrPersoneA1.Sottoscritto_civico.Text
        istanzaPIN7.Sottoscritto_CAP = ctrPersoneA1.Sottoscritto_CAP.Text
        istanzaPIN7.Sottoscritto_comune = ctrPersoneA1.Sottoscritto_comune.Text
        istanzaPIN7.Sottoscritto_provincia = ctrPersoneA1.Sottoscritto_provincia.Text
        istanzaPIN7.Sottoscritto_telefono = ctrPersoneA1.Sottoscritto_telefono.Text
        istanzaPIN7.Sottoscritto_CF = ctrPersoneA1.Sottoscritto_CF.Text
        istanzaPIN7.Sottoscritto_qualifica = ctrPersoneA1.Sottoscritto_qualifica.Text
        istanzaPIN7.Impresa_RagioneSociale = ctrPersoneA1.Impresa_RagioneSociale.Text
        istanzaPIN7.Impresa_Indirizzo = ctrPersoneA1.Impresa_Indirizzo.Text
        istanzaPIN7.Impresa_Civico = ctrPersoneA1.Impresa_Civico.Text
        istanzaPIN7.Impresa_CAP = ctrPersoneA1.Impresa_CAP.Text
        istanzaPIN7.Impresa_Comune = ctrPersoneA1.Impresa_Comune.Text
        istanzaPIN7.Impresa_Provincia = ctrPersoneA1.Impresa_Provincia.Text
        istanzaPIN7.Impresa_Telefono = ctrPersoneA1.Impresa_Telefono.Text
        istanzaPIN7.Impresa_mail = ctrPersoneA1.Impresa_mail.Text
        istanzaPIN7.Impresa_PEC = ctrPersoneA1.Impresa_PEC.Text

        istanzaPIN7.Attivita = ctrPIN7_A1.Attivita.Text
        istanzaPIN7.Attivita_Indirizzo = ctrPIN7_A1.Attivita_Indirizzo.Text
        istanzaPIN7.Attivita_Civico = ctrPIN7_A1.Attivita_Civico.Text
        istanzaPIN7.Attivita_CAP = ctrPIN7_A1.Attivita_CAP.Text
        istanzaPIN7.Attivita_Comune = ctrPIN7_A1.Attivita_Comune.Text
        istanzaPIN7.Attivita_Provincia = ctrPIN7_A1.Attivita_Provincia.Text
        istanzaPIN7.Attivita_telefono = ctrPIN7_A1.Attivita_telefono.Text
        istanzaPIN7.Attivita1_Categoria = ctrPIN7_A1.Attivita1_Categoria.Text
        istanzaPIN7.Attivita2_Categoria = ctrPIN7_A1.Attivita2_Categoria.Text
        istanzaPIN7.Attivita3_Categoria = ctrPIN7_A1.Attivita3_Categoria.Text
        istanzaPIN7.Attivita4_Categoria = ctrPIN7_A1.Attivita4_Categoria.Text
        istanzaPIN7.Attivita5_Categoria = ctrPIN7_A1.Attivita5_Categoria.Text
        istanzaPIN7.Attivita6_Categoria = ctrPIN7_A1.Attivita6_Categoria.Text
        istanzaPIN7.Attivita7_Categoria = ctrPIN7_A1.Attivita7_Categoria.Text
        istanzaPIN7.Attivita8_Categoria = ctrPIN7_A1.Attivita8_Categoria.Text
        istanzaPIN7.Titolo_subentro = ctrPIN7_A1.Titolo_subentro.Text
        istanzaPIN7.Pratica_VVF = ctrPIN7_A1.Pratica_VVF.Text
        ' These overwrite the signatory address values just taken from ctrPersoneA1, so the PIN7
        ' panel wins. For example, if the persons panel says Via Roma and this panel still says
        ' Via Verdi, Via Verdi is stored.
        istanzaPIN7.Sottoscritto_indirizzo = ctrPIN7_A1.Sottoscritto_indirizzo.Text
        istanzaPIN7.Sottoscritto_civico = ctrPIN7_A1.Sottoscritto_civico.Text
        istanzaPIN7.Sottoscritto_CAP = ctrPIN7_A1.Sottoscritto_CAP.Text
        istanzaPIN7.Sottoscritto_comune = ctrPIN7_A1.Sottoscritto_comune.Text
        istanzaPIN7.Sottoscritto_provincia = ctrPIN7_A1.Sottoscritto_provincia.Text
        istanzaPIN7.Data_Voltura = ctrPIN7_A1.Data_Voltura.Value

    End Sub

End Class

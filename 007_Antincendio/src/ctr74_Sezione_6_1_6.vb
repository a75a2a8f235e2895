' Form panel for section 6.1.6 with three yes/no answers on commanded ventilation openings and the
' detection system, the last two paired with derogation panels loaded for items 1.b and 1.c.
' ReLoad writes the record into the controls and Controlla copies them back before the base check.
' Only the ventilation answer raises handled events: checking it enables the electrovalve answer,
' while the signalling answer's enabled state is not touched in this class.
Imports Servizi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_DEP
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione
Imports BRALEREX.Termo.CompilazioneSezione
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_6_1_6

Partial Public Class ctr74_Sezione_6_1_6
    Inherits ctrCompilazioneBase

    Private WithEvents chkAerazione As CompilaCheckBox
    Private chkRilevazione As CompilaCheckBox
    Private chkDispositivi As CompilaCheckBox
    Private derogaRilevazione As ctrDeroga
    Private derogaDispositivi As ctrDeroga
    ''' <summary>
    ''' Record being edited, stored by SettaSezione and read or written only by the two copy
    ''' methods.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_6_1_6

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkAerazione = New CompilaCheckBox
        chkAerazione.Testo = "Aerazione realizzata tramite aperture di aerazione comandate"
        Aggiungi(chkAerazione)

        chkRilevazione = New CompilaCheckBox(False)
        chkRilevazione.Testo = "Impianto di rivelazione comanda un'elettrovalvola automatica"
        derogaRilevazione = New ctrDeroga
        Aggiungi(chkRilevazione, derogaRilevazione)

        chkDispositivi = New CompilaCheckBox(False)
        chkDispositivi.Testo = "Impianto di rivelazione aziona dispositivi di segnalazione ottici ed acustici"
        derogaDispositivi = New ctrDeroga
        Aggiungi(chkDispositivi, derogaDispositivi)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Base reload first, then the record's values, then each derogation panel with its item code.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaRilevazione.New_Load("6.1.6", "1.b")
        derogaDispositivi.New_Load("6.1.6", "1.c")
    End Sub

    ''' <summary>
    ''' Writes the screen into Sezione before the base check so it validates the current answers.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the remaining ones still run.
        On Error Resume Next

        With Sezione
            chkAerazione.Checked = .Aerazione
            chkRilevazione.Checked = .Rilevazione
            chkDispositivi.Checked = .Dispositivi
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Aerazione = chkAerazione.Checked
            .Rilevazione = chkRilevazione.Checked
            .Dispositivi = chkDispositivi.Checked
        End With
    End Sub

    ''' <summary>
    ''' An unanswered (Nothing) or unchecked ventilation answer disables the electrovalve answer
    ''' without clearing its value.
    ''' </summary>
    Private Sub chkAerazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkAerazione.CheckedChanged
        chkRilevazione.Enabled = (chkAerazione.Checked IsNot Nothing AndAlso chkAerazione.Checked = True)
    End Sub

End Class

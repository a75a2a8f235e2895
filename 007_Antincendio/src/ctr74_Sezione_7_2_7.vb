''' <summary>
''' Edits a section cast to CompilazioneSezione74_7_1_6 with three check boxes, the last two paired
''' with ctrDeroga panels. ReLoad writes the stored section into the boxes and loads the panels.
''' Controlla reads the boxes back before the base check. A handler on the first box decides whether
''' the second can be edited.
''' </summary>
Public Class ctr74_Sezione_7_2_7
    Inherits ctrCompilazioneBase

    Private WithEvents chkAerazione As CompilaCheckBox
    Private chkRilevazione As CompilaCheckBox
    Private chkDispositivi As CompilaCheckBox

    Private derogaRilevazione As ctrDeroga
    Private derogaDispositivi As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_1_6

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkAerazione = New CompilaCheckBox()
        chkAerazione.Testo = "Aerazione realizzata tramite aperture di aerazione comandate"
        Me.Aggiungi(chkAerazione)

        ' Only chkAerazione is declared WithEvents, so changes to this box and to chkDispositivi
        ' trigger no handler here.
        chkRilevazione = New CompilaCheckBox(False)
        chkRilevazione.Testo = "Impianto di rivelazione comanda un'elettrovalvola automatica"
        derogaRilevazione = New ctrDeroga()
        Me.Aggiungi(chkRilevazione, derogaRilevazione)

        chkDispositivi = New CompilaCheckBox(False)
        chkDispositivi.Testo = "Impianto di rivelazione aziona dispositivi di segnalazione ottici ed acustici"
        derogaDispositivi = New ctrDeroga()
        Me.Aggiungi(chkDispositivi, derogaDispositivi)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' DirectCast raises InvalidCastException when the section is of a different type.
        Sezione = DirectCast(SezioneInCompilazione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_1_6)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Me.ScriviCampiNelControllo()

        Me.derogaRilevazione.New_Load("7.2.7", "1.b")
        Me.derogaDispositivi.New_Load("7.2.7", "1.c")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped, so the other boxes are still filled.
        On Error Resume Next
        With Sezione
            Me.chkAerazione.Checked = .Aerazione
            Me.chkRilevazione.Checked = .Rilevazione
            Me.chkDispositivi.Checked = .Dispositivi
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' A failing read is skipped on its own, and the section keeps its previous value for that
        ' field.
        On Error Resume Next
        With Sezione
            .Aerazione = Me.chkAerazione.Checked
            .Rilevazione = Me.chkRilevazione.Checked
            .Dispositivi = Me.chkDispositivi.Checked
        End With
    End Sub


    Private Sub chkAerazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkAerazione.CheckedChanged
        ' chkRilevazione is editable only while chkAerazione is checked true; an unset or false
        ' state disables it, and its value is left as it is.
        Me.chkRilevazione.Enabled = Me.chkAerazione.Checked.HasValue AndAlso Me.chkAerazione.Checked.Value
    End Sub
End Class

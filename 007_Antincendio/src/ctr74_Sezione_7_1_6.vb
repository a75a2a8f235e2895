' Builds the form for a section on commanded ventilation openings and a detection system. Two
' detection checkboxes each have a derogation panel. Values move between the controls and the
' section object set by SettaSezione: ReLoad writes them into the controls, and Controlla reads
' them back before the base check. The valve checkbox starts disabled and then follows the
' ventilation checkbox.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_6
    Inherits ctrCompilazioneBase

    Private WithEvents chkAerazione As CompilaCheckBox
    Private chkRilevazione As CompilaCheckBox
    Private chkDispositivi As CompilaCheckBox
    Private derogaRilevazione As ctrDeroga
    Private derogaDispositivi As ctrDeroga

    Private Sezione As CompilazioneSezione74_7_1_6

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkAerazione = New CompilaCheckBox
        chkAerazione.Testo = "Aerazione realizzata tramite aperture di aerazione comandate"
        Aggiungi(chkAerazione)

        chkRilevazione = New CompilaCheckBox(False)
        chkRilevazione.Testo = "Impianto di rivelazione comanda un'elettrovalvola automatica"
        ' Starts disabled so the valve option can't be ticked until ventilation is ticked.
        ' chkAerazione_CheckedChanged is the only code here that enables it.
        chkRilevazione.Enabled = False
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

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaRilevazione.New_Load("7.1.6", "1.b")
        derogaDispositivi.New_Load("7.1.6", "1.c")
    End Sub

    ''' <summary>
    ''' Da il via alla fase di controllo della sezione
    ''' </summary>
    ''' <returns>FALSE se il controllo non da errori, TRUE altrimenti</returns>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            chkAerazione.Checked = .Aerazione
            chkRilevazione.Checked = .Rilevazione
            chkDispositivi.Checked = .Dispositivi
        End With
    End Sub
    Private Sub LeggiCampiDalControllo()
        ' Failed assignments are skipped one at a time, so an unset Sezione raises no error here.
        On Error Resume Next
        With Sezione
            .Aerazione = chkAerazione.Checked
            .Rilevazione = chkRilevazione.Checked
            .Dispositivi = chkDispositivi.Checked
        End With
    End Sub

    Private Sub chkAerazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAerazione.CheckedChanged
        ' Checked can be Nothing, and the guard treats that undetermined state like unticked. This
        ' handler only toggles Enabled, so a value that is already ticked stays as it is.
        chkRilevazione.Enabled = (chkAerazione.Checked IsNot Nothing AndAlso chkAerazione.Checked)
    End Sub

End Class

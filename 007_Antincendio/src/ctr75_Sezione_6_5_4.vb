' Edits the single answer of section V.6.5.4, whether SC compartments admit occupants other than
' occasional, brief staff presence, together with its deroga panel. ReLoad copies the record into
' the box and binds the deroga to item 1, and Controlla copies the box back before the base
' validation.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_4

Public Class ctr75_Sezione_6_5_4
    Inherits ctrCompilazioneBase

    Private chkAccessoPubblico As CompilaCheckBox
    Private derogaAccessoPubblico As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        '
        chkAccessoPubblico = New CompilaCheckBox(True)
        chkAccessoPubblico.Testo = "Nei compartimenti SC è ammessa presenza di occupanti, diversa da quella occasionale e di breve durata di personale addetto"
        derogaAccessoPubblico = New ctrDeroga()
        Aggiungi(chkAccessoPubblico, derogaAccessoPubblico)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        '
        derogaAccessoPubblico.New_Load("V.6.5.4", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Updates Sezione before the base check, so validation sees the current answer.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' If the assignment throws, On Error Resume Next skips it and leaves the box as it was.
        On Error Resume Next
        With Sezione
            chkAccessoPubblico.Checked = .AccessoPubblico
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .AccessoPubblico = chkAccessoPubblico.Checked
        End With
    End Sub

End Class

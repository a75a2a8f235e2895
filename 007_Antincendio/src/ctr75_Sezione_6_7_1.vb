''' <summary>
''' Page for section V.6.7.1: the three fire scenarios for checking the load-bearing capacity, each
''' described in words.
''' </summary>
Public Class ctr75_Sezione_6_7_1
    Inherits ctrCompilazioneBase

    Private txtS1 As CompilaTesto
    Private txtS2 As CompilaTesto
    Private txtS3 As CompilaTesto

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_7_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        txtS1 = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtS1.Testo = "Scenario S1"
        Aggiungi(txtS1)

        txtS2 = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtS2.Testo = "Scenario S2"
        Aggiungi(txtS2)

        txtS3 = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtS3.Testo = "Scenario S3"
        Aggiungi(txtS3)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
    End Sub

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
            txtS1.Value = .S1
            txtS2.Value = .S2
            txtS3.Value = .S3
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .S1 = txtS1.Value
            .S2 = txtS2.Value
            .S3 = txtS3.Value
        End With
    End Sub

End Class

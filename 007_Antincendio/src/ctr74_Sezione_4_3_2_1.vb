Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_3_2_1
    Inherits ctrCompilazioneBase

    Private chkRilevazioneGas As CompilaCheckBox
    Private derogaRilevazioneGas As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_2_1


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()        

        chkRilevazioneGas = New CompilaCheckBox(False)
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas"
        derogaRilevazioneGas = New ctrDeroga()
        Aggiungi(chkRilevazioneGas, derogaRilevazioneGas)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, CompilazioneSezione74_3_3_2_1)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaRilevazioneGas.New_Load("4.3.2.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors are ignored, so with no section set the checkbox simply stays unchecked.
        On Error Resume Next

        With Sezione
            chkRilevazioneGas.Checked = .RilevazioneGas
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            ' The only write back to the section happens here, reached through Controlla.
            .RilevazioneGas = chkRilevazioneGas.Checked
        End With
    End Sub
End Class

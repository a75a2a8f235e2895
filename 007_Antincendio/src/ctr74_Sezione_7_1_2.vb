' Edits section 7.1.2, which is a single height of the lowest walking floor in metres, with a
' derogation panel for item "1". ReLoad fills the field from the section object after the base
' reload, and Controlla writes it back before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_2
    Inherits ctrCompilazioneBase

    Private WithEvents txtQuota As CompilaNumero
    Private derogaQuota As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        '7.1.2
        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -5)
        With txtQuota
            .Testo = "Quota piano calpestio più basso rispetto a piano riferimento"
            .UnitàDiMisura = "m"
            .ValoreMinimo = Single.MinValue
        End With
        derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaQuota.New_Load("7.1.2", "1")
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
            txtQuota.Value = .Quota
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Quota = txtQuota.Value
        End With
    End Sub

End Class

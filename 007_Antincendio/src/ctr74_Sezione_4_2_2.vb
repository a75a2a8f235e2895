' Edits one number, the height in metres of the lowest walking floor relative to the reference
' level, paired with a deroga control loaded with codes 4.2.2 and 1. ReLoad and Controlla copy the
' value between the section object and the input.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_2

Public Class ctr74_Sezione_4_2_2
    Inherits ctrCompilazioneBase
    Dim derogaQuota As ctrDeroga
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_2
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' The threshold -5.0 goes with the OnMinore deroga condition. ValoreMinimo is set to
        ' -Single.MaxValue, so negative quotas below the reference level are not cut off by a
        ' lower bound.
        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -5.0!)
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento"
        txtQuota.UnitàDiMisura = "m"
        txtQuota.ValoreMinimo = -Single.MaxValue
        derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaQuota.New_Load("4.2.2", "1")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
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

Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_1_1_1
    Inherits ctrCompilazioneBase

    Private txtDistanzaDaAltro As CompilaNumero
    Private derogaistanzaDaAltro As ctrDeroga

    Dim Sezione As CompilazioneSezione74_2_1_1_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' The number box is built with CONDIZIONE_DEROGA.OnMinore and the value 5, which
        ' CompilaNumero uses for its derogation condition.
        txtDistanzaDaAltro = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 5)
        txtDistanzaDaAltro.Testo = "Distanza da cavità, depressioni o aperture verso locali sotto il piano calpestio o da canalizzazioni drenanti"
        txtDistanzaDaAltro.UnitàDiMisura = "m"
        derogaistanzaDaAltro = New ctrDeroga
        Aggiungi(txtDistanzaDaAltro, derogaistanzaDaAltro)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione

    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' The derogation is loaded after the value is written, as item 1 of section 2.1.1.1.
        derogaistanzaDaAltro.New_Load("2.1.1.1", "1")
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
        Dim tmp As CompilazioneSezione74_2_1_1_1 = Sezione

        txtDistanzaDaAltro.Value = tmp.DistanzaDaAltro
        tmp = Nothing
    End Sub
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1_1_1 = Sezione
        ' The value is copied as it stands; if the assignment fails, On Error Resume Next leaves
        ' DistanzaDaAltro unchanged.
        tmp.DistanzaDaAltro = txtDistanzaDaAltro.Value
        tmp = Nothing
    End Sub
End Class

' Edits section 3.2.2: a single floor level in metres, paired with a ctrDeroga panel loaded with
' clause code 1. The value is copied from the section on ReLoad and written back to it before the
' base check in Controlla.
Imports TERMOLOG

Public Class ctr74_Sezione_3_2_2
    Inherits ctrCompilazioneBase
    Private WithEvents txtQuota As CompilaNumero
  
    Dim derogaQuota As ctrDeroga
  
    Dim Sezione As Archivi.Antincendio.CompilazioneSezione74_3_2_2

#Region "Inizializza Controllo"
    Protected Overrides Sub Init_Controllo()
        ' inizializza
        MyBase.Init_Controllo()

        ' The OnMinore condition and the value -5 are handed to CompilaNumero, and that class
        ' decides how they raise the deroga.
        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, New Single() {-5})
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento"
        txtQuota.UnitàDiMisura = "m"
        ' Lowering the minimum to Single.MinValue lets negative levels, below the reference plane,
        ' be entered.
        txtQuota.ValoreMinimo = Single.MinValue
        derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione74_3_2_2)
    End Sub
#End Region

#Region "Metodi Pubblici Override"

    Protected Overrides Sub ReLoad()
        ' richiama funzione base
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaQuota.New_Load("3.2.2", "1")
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
        ' A failing assignment is skipped silently, so Controlla still goes on to the base check.
        On Error Resume Next
        With Sezione
           
            .Quota = txtQuota.Value
          
        End With
    End Sub

#End Region

End Class

' Presents two yes/no checks, one on safety signage and one on signalling the external gas
' shut-off valve and the main electrical switch, each paired with a deroga control, and stores
' them in a CompilazioneSezione74_2_3_6 record. SettaSezione supplies the record, ReLoad writes it
' into the checkboxes and then loads the deroga controls for items 1.a and 1.b under 2.3.6, and
' Controlla copies the answers back before the base check.
Partial Public Class ctr74_Sezione_2_3_6
    Inherits ctrCompilazioneBase

    Private chkConforme As CompilaCheckBox
    Private chkPosizioneValvola As CompilaCheckBox

    Private derogaConforme As ctrDeroga
    Private derogaPosizioneValvola As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_6


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkConforme = New CompilaCheckBox(False)
        chkConforme.Testo = "Segnaletica di sicurezza conforme alla legislazione vigente"
        derogaConforme = New ctrDeroga()
        MyBase.Aggiungi(chkConforme, derogaConforme)

        chkPosizioneValvola = New CompilaCheckBox(False)
        chkPosizioneValvola.Testo =
            "Segnalazione della posizione della valvola esterna di intercettazione generale del gas e dell’interruttore elettrico generale"
        derogaPosizioneValvola = New ctrDeroga()
        MyBase.Aggiungi(chkPosizioneValvola, derogaPosizioneValvola)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' A narrowing conversion from the base record type, which fails at run time if another
        ' section type is passed.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overloads Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaConforme.New_Load("2.3.6", "1.a")
        derogaPosizioneValvola.New_Load("2.3.6", "1.b")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' If Sezione is Nothing, both assignments are skipped silently and the checkboxes keep
        ' their previous state.
        On Error Resume Next
        With Me.Sezione
            chkConforme.Checked = .Conforme
            chkPosizioneValvola.Checked = .PosizioneValvola
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .Conforme = chkConforme.Checked
            .PosizioneValvola = chkPosizioneValvola.Checked
        End With
    End Sub

End Class

Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_3_5_2
    '##### SEZIONE 4.3.5.2

#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################
    Private chkAccesso As CompilaCheckBox
    Private derogaAccesso As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkAccesso = New CompilaCheckBox
        Me.chkAccesso.Testo = "Accesso diretto dall’esterno o da intercapedine antincendi di larghezza non inferiore a 0,9 m"

        Me.derogaAccesso = New ctrDeroga
        Me.Aggiungi(Me.chkAccesso, Me.derogaAccesso)
    End Sub
#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_5_2
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' Needs a CompilazioneSezione74_3_3_5_2 at run time; any other section type makes the
        ' implicit conversion fail.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaAccesso.New_Load("4.3.5.2", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        ' Adds nothing to the base save; the flag reaches Sezione only through Controlla.
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing line is skipped; if Sezione is Nothing the check keeps its current state.
        On Error Resume Next

        '############# SEZIONE
        With Me.Sezione
            Me.chkAccesso.Checked = .Accesso

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' With a Nothing section the assignment fails silently, so Controlla still goes on to the
        ' base check.
        On Error Resume Next
        '############# SEZIONE
        With Me.Sezione
            .Accesso = Me.chkAccesso.Checked

        End With
    End Sub
#End Region

End Class

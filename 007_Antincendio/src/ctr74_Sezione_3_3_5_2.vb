Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_5_2
    Inherits ctrCompilazioneBase

    Private Sezione As CompilazioneSezione74_3_3_5_2

#Region " Campi controllo "

    Private chkAccesso As CompilaCheckBox

#End Region

#Region " Deroghe "

    Private derogaAccesso As ctrDeroga

#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkAccesso = New CompilaCheckBox(False)
        Me.chkAccesso.Testo = "Accesso diretto dall’esterno o da intercapedine antincendi di larghezza non inferiore a 0,9 m"
        Me.derogaAccesso = New ctrDeroga
        Me.Aggiungi(Me.chkAccesso, Me.derogaAccesso)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_3_5_2)
    End Sub

#End Region

#Region " Load "

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaAccesso.New_Load("3.3.5.2", "1")
    End Sub

#End Region

#Region " Controlla "

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla And True
    End Function

#End Region

#Region " Registra "

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

#End Region

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next

        With Me.Sezione
            Me.chkAccesso.Checked = .Accesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            ' If Sezione is Nothing, Resume Next skips this line and the record is left untouched.
            .Accesso = Me.chkAccesso.Checked
        End With
    End Sub

End Class

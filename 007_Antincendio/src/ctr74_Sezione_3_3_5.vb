Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_5
    Inherits ctrCompilazioneBase

    Private Sezione As CompilazioneSezione74_3_3_5

#Region " Campi controllo "

    Private cmbAccesso As CompilaCombo

#End Region

#Region " Deroghe "

    Private derogaAccesso As ctrDeroga

#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbAccesso = New CompilaCombo(GetType(CompilazioneSezione74_3_3_5.TIPO_ACCESSO_LOCALE), New UInteger() {7})
        Me.cmbAccesso.Testo = "Accesso"
        Me.derogaAccesso = New ctrDeroga
        Me.Aggiungi(Me.cmbAccesso, Me.derogaAccesso)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_3_5)
    End Sub

#End Region

#Region " Load "

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaAccesso.New_Load("3.3.5", "1")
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
            Me.cmbAccesso.SelectedValue = .Accesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            ' If the selection cannot be assigned to Accesso, Resume Next skips the line and
            ' leaves the record unchanged.
            .Accesso = Me.cmbAccesso.SelectedValue
        End With
    End Sub

End Class

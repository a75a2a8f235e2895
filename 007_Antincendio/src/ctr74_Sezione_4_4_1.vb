' Edits the installation site for section 4.4.1 through a combo box built from the TIPO_LUOGO
' enumeration with the array {0, 1, 2, 3}, paired with a derogation control for item 1. ReLoad
' shows the stored Luogo and binds the derogation, and Controlla stores the selection back before
' the base check.
Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_4_1
    '##### SEZIONE 4.4.1

#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################

    Private cmbLuogo As CompilaCombo
    Private derogaLuogo As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbLuogo = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_4_1.TIPO_LUOGO), {0, 1, 2, 3})
        Me.cmbLuogo.Testo = "Luogo di installazione"

        Me.derogaLuogo = New ctrDeroga
        Me.Aggiungi(Me.cmbLuogo, Me.derogaLuogo)
    End Sub
#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_4_1
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione

    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaLuogo.New_Load("4.4.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.Sezione
            ' Any error from this assignment is handled inside this sub, so ReLoad still goes on
            ' to bind the derogation.
            Me.cmbLuogo.SelectedValue = .Luogo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        '############# SEZIONE
        With Me.Sezione
            ' Controlla calls this right before MyBase.Controlla, so the section holds the current
            ' selection during the base check.
            .Luogo = Me.cmbLuogo.SelectedValue

        End With
    End Sub
#End Region

End Class

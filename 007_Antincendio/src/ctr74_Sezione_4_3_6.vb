' Edits whether fire dampers are present, using one check box and a derogation control bound to
' item 1 of code 4.3.6. The value is kept in a CompilazioneSezione74_4_1_2 object set by
' SettaSezione. ReLoad copies its Serrande flag into the box, and Controlla copies it back before
' calling the base check.
Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_3_6
    '##### SEZIONE 4.3.6

#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################
    Private chkSerrande As CompilaCheckBox
    Private derogaSerrande As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkSerrande = New CompilaCheckBox(False)
        Me.chkSerrande.Testo = "Presenza serrande tagliafuoco"

        Me.derogaSerrande = New ctrDeroga
        Me.Aggiungi(Me.chkSerrande, Me.derogaSerrande)
    End Sub
#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_4_1_2
    ''' <summary>
    ''' Sezione is typed as the 4_1_2 data class, so the implicit conversion succeeds only when the
    ''' incoming section is of that type.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaSerrande.New_Load("4.3.6", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function


    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors are skipped, so a missing Sezione leaves the box in its current state and ReLoad
        ' still binds the derogation.
        On Error Resume Next

        '############# SEZIONE
        With Me.Sezione
            Me.chkSerrande.Checked = .Serrande
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        '############# SEZIONE
        With Me.Sezione
            .Serrande = Me.chkSerrande.Checked
        End With
    End Sub
#End Region

End Class

' Edits the access type of a fire-safety form section through a combo box paired with a waiver
' control. SettaSezione supplies the section object. ReLoad copies its value into the combo and
' loads the waiver for 4.3.5. Controlla copies the combo choice back into the section before the
' base check runs.
Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_3_5
    '##### SEZIONE 4.3.5

#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################
    Private cmbAccesso As CompilaCombo
    Private derogaAccesso As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbAccesso = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_5.TIPO_ACCESSO_LOCALE), {7})
        Me.cmbAccesso.Testo = "Accesso"

        Me.derogaAccesso = New ctrDeroga
        Me.Aggiungi(Me.cmbAccesso, Me.derogaAccesso)
    End Sub
#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_5
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The argument is typed as the general section, so the implicit conversion throws unless
        ' the object really is a CompilazioneSezione74_3_3_5.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Runs after the base reload, so the combo shows the stored value rather than any state
        ' the base may reset.
        Me.ScriviCampiNelControllo()

        Me.derogaAccesso.New_Load("4.3.5", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors are swallowed, so a missing section leaves the combo unchanged instead of
        ' stopping the reload.
        On Error Resume Next
        With Me.Sezione
            Me.cmbAccesso.SelectedValue = .Accesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        '############# SEZIONE
        With Me.Sezione
            .Accesso = Me.cmbAccesso.SelectedValue


        End With
    End Sub
#End Region

End Class

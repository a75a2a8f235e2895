' Edits the external-access choice of section 3.2.5 with one combo bound to the
' TIPO_ACCESSO_ESTERNO enum and one derogation panel. ReLoad fills the combo from the section and
' loads the panel, and Controlla copies the selection back into the section before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_2_5
    Inherits ctrCompilazioneBase

    'Dichiarazioni delle variabili globali private
    Private WithEvents cmbAccesso As CompilaCombo

    Private derogaAccesso As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_5

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.cmbAccesso = New CompilaCombo(GetType(CompilazioneSezione74_3_2_5.TIPO_ACCESSO_ESTERNO), 4)
        Me.cmbAccesso.Testo = "Accesso dall'esterno"

        Me.derogaAccesso = New ctrDeroga()
        Me.Aggiungi(cmbAccesso, derogaAccesso)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        Me.derogaAccesso.New_Load("3.2.5", "1")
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
        ' With no bound section the combo keeps whatever it already shows; On Error Resume Next
        ' skips a failed assignment.
        If Me.Sezione Is Nothing Then Exit Sub
        With Me.Sezione
            Me.cmbAccesso.SelectedValue = .Accesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione

            .Accesso = Me.cmbAccesso.SelectedValue

        End With
    End Sub

End Class

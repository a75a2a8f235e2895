' Edits the single yes/no item of section 3.3.1, whether the room serves the plant alone, paired
' with one derogation panel. ReLoad copies the stored value into the checkbox and loads the panel,
' and Controlla copies the checkbox back into the section before the base check runs.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_1
    Inherits ctrCompilazioneBase

    'Dichiarazioni delle variabili globali private
    Private chkLocaleEsclusivo As CompilaCheckBox

    Private derogaLocaleEsclusivo As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkLocaleEsclusivo = New CompilaCheckBox(False)
        Me.chkLocaleEsclusivo.Testo = "Locale ad uso esclusivo dell'impianto"

        Me.derogaLocaleEsclusivo = New ctrDeroga()
        Me.Aggiungi(chkLocaleEsclusivo, derogaLocaleEsclusivo)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        Me.derogaLocaleEsclusivo.New_Load("3.3.1", "1")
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

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione

            Me.chkLocaleEsclusivo.Checked = .LocaleEsclusivo

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' A failed copy leaves the stored value unchanged and raises no error to the caller.
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione
            .LocaleEsclusivo = chkLocaleEsclusivo.Checked
        End With
    End Sub

End Class

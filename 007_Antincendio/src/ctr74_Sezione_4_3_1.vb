' Binds the exclusive-room flag of a CompilazioneSezione74_3_3_1 to one checkbox paired with a
' deroga control. SettaSezione stores the section, ReLoad copies the stored flag into the
' checkbox, and Controlla copies the checkbox back before the base check runs.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_3_1
    Inherits ctrCompilazioneBase

    Private chkLocaleEsclusivo As CompilaCheckBox
    Private derogaLocaleEsclusivo As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_1


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()        

        chkLocaleEsclusivo = New CompilaCheckBox(False)
        chkLocaleEsclusivo.Testo = "Locale ad uso esclusivo dell'impianto"
        derogaLocaleEsclusivo = New ctrDeroga()
        Aggiungi(chkLocaleEsclusivo, derogaLocaleEsclusivo)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, CompilazioneSezione74_3_3_1)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' The deroga control is loaded only after the fields are written, keyed by section code
        ' "4.3.1" and item "1".
        derogaLocaleEsclusivo.New_Load("4.3.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The checkbox is read back first so that the base check and any later save see what the
        ' user entered.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' If Sezione was never set, the failing assignment is skipped and the checkbox keeps its
        ' initial unchecked state.
        On Error Resume Next

        With Sezione
            chkLocaleEsclusivo.Checked = .LocaleEsclusivo
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .LocaleEsclusivo = chkLocaleEsclusivo.Checked
        End With
    End Sub
End Class

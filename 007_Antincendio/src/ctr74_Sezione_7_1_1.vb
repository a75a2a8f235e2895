' Edits section 7.1.1 of the fire-prevention record with two check boxes, and the first box is
' paired with a derogation panel. The host passes in the section object through SettaSezione.
' ReLoad copies its two flags into the boxes and then loads the derogation for item "1" of 7.1.1.
' Controlla copies the boxes back before the base check runs, and Registra adds nothing to the
' base save.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_1
    Inherits ctrCompilazioneBase

    Private chkLuogoUsoEsclusivo As CompilaCheckBox
    Private chkServizi As CompilaCheckBox
    Private derogaLuogoUsoEsclusivo As ctrDeroga

    Private Sezione As CompilazioneSezione74_7_1_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkLuogoUsoEsclusivo = New CompilaCheckBox(False)
        With chkLuogoUsoEsclusivo
            .Testo = "Locale ad uso esclusivo dell'impianto di produzione del calore"
        End With
        derogaLuogoUsoEsclusivo = New ctrDeroga
        Aggiungi(chkLuogoUsoEsclusivo, derogaLuogoUsoEsclusivo)

        chkServizi = New CompilaCheckBox
        With chkServizi
            .Testo = "Presenza di sevizi accessori al locale cucina in locali direttamente comunicanti"
        End With
        Aggiungi(chkServizi)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The argument is narrowed to CompilazioneSezione74_7_1_1, so an object of another type
        ' raises a cast error here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaLuogoUsoEsclusivo.New_Load("7.1.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next a failure, such as Sezione not yet being set, skips only the
        ' failing assignment and the next one still runs.
        On Error Resume Next
        With Sezione
            chkLuogoUsoEsclusivo.Checked = .LuogoUsoEsclusivo
            chkServizi.Checked = .Servizi
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .LuogoUsoEsclusivo = chkLuogoUsoEsclusivo.Checked
            .Servizi = chkServizi.Checked
        End With
    End Sub

End Class

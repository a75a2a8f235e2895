' Edits section 2.1.1 of a CompilazioneSezione74_2_1_1 record through three tri-state checkboxes,
' the first paired with a derogation control. SettaSezione stores the record, ReLoad copies its
' fields into the boxes and loads the derogation as item 1 of section 2.1.1, and Controlla copies
' the boxes back into the record before deferring to the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_1_1
    Inherits ctrCompilazioneBase

    Private chkCostruitiPerEsterno As CompilaCheckBox
    Private chkInstallazioneArmadio As CompilaCheckBox
    Private chkInstallazioneTettoia As CompilaCheckBox
    Private derogaCostruitiPerEsterno As ctrDeroga

    Dim Sezione As CompilazioneSezione74_2_1_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkCostruitiPerEsterno = New CompilaCheckBox(False)
        chkCostruitiPerEsterno.Testo = "Gli apparecchi sono costruiti per installazione all'esterno"
        derogaCostruitiPerEsterno = New ctrDeroga
        Aggiungi(chkCostruitiPerEsterno, derogaCostruitiPerEsterno)
        chkInstallazioneArmadio = New CompilaCheckBox
        chkInstallazioneArmadio.Testo = "Apparecchio installato in apposito armadio tecnico"
        Aggiungi(chkInstallazioneArmadio)
        chkInstallazioneTettoia = New CompilaCheckBox
        chkInstallazioneTettoia.Testo = "Apparecchio protetto solo superiormente da tettoia"
        Aggiungi(chkInstallazioneTettoia)
    End Sub
    ''' <summary>
    ''' Implicit narrowing to CompilazioneSezione74_2_1_1; any other section type raises an
    ''' InvalidCastException.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione

    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaCostruitiPerEsterno.New_Load("2.1.1", "1")
    End Sub
    ''' <summary>
    ''' Reading the boxes first means the base check sees the values currently shown.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
    Private Sub ScriviCampiNelControllo()
        ' An error, such as a Nothing Sezione, skips only the failing line and leaves that box
        ' unchanged.
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1_1 = Sezione
        chkCostruitiPerEsterno.Checked = tmp.CostruitiPerEsterno
        chkInstallazioneArmadio.Checked = tmp.InstallazioneArmadio
        chkInstallazioneTettoia.Checked = tmp.InstallazioneTettoia
        tmp = Nothing
    End Sub
    Private Sub LeggiCampiDalControllo()
        ' The same skipping here leaves a record field unchanged when its assignment fails.
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1_1 = Sezione
        tmp.CostruitiPerEsterno = chkCostruitiPerEsterno.Checked
        tmp.InstallazioneArmadio = chkInstallazioneArmadio.Checked
        tmp.InstallazioneTettoia = chkInstallazioneTettoia.Checked
        tmp = Nothing
    End Sub
End Class

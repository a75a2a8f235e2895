' Builds the form for a section on the heat-production room being for exclusive use. It has one
' checkbox tied to a derogation panel and a plain checkbox for directly connected service rooms.
' ReLoad fills the controls from the section object given to SettaSezione, and Controlla writes
' them back before the base check runs.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_2_1
    Inherits ctrCompilazioneBase

    Private chkLuogoUsoEsclusivo As CompilaCheckBox
    Private chkServizi As CompilaCheckBox
    Private derogaLuogoUsoEsclusivo As ctrDeroga

    Private Sezione As CompilazioneSezione74_7_1_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkLuogoUsoEsclusivo = New CompilaCheckBox(False)
        chkLuogoUsoEsclusivo.Testo = "Locale ad uso esclusivo dell'impianto di produzione del calore"
        derogaLuogoUsoEsclusivo = New ctrDeroga
        Aggiungi(chkLuogoUsoEsclusivo, derogaLuogoUsoEsclusivo)

        chkServizi = New CompilaCheckBox
        chkServizi.Testo = "Presenza di sevizi accessori al locale cucina in locali direttamente comunicanti"
        Aggiungi(chkServizi)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The assignment narrows the base section type implicitly, so passing a section object of
        ' an incompatible type raises an invalid cast here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Only the exclusive-use checkbox has a derogation panel, and it is loaded with point 1
        ' after the fields are written.
        derogaLuogoUsoEsclusivo.New_Load("7.2.1", "1")
    End Sub

    ''' <summary>
    ''' Da il via alla fase di controllo della sezione
    ''' </summary>
    ''' <returns>FALSE se il controllo non da errori, TRUE altrimenti</returns>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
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

' Edits two flags of a heating-plant section: whether the room is used only by the heat-production
' plant, which is paired with a deroga control, and whether complementary or auxiliary devices are
' present. ReLoad moves the values from the section object to the checkboxes, and Controlla moves
' them back, running the base check only after the copy.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_2_1
    Inherits ctrCompilazioneBase
    Dim chkLocaleEsclusivo As CompilaCheckBox
    Dim chkApparecchiComplementari As CompilaCheckBox
    Dim derogaLocaleEsclusivo As ctrDeroga
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_2_1
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' Only this checkbox gets a deroga control, so ReLoad loads just one, with codes 4.2.1 and
        ' 1.
        chkLocaleEsclusivo = New CompilaCheckBox(False)
        chkLocaleEsclusivo.Testo = "Locale ad uso esclusivo dell'impianto di produzione del calore"
        derogaLocaleEsclusivo = New ctrDeroga
        Aggiungi(chkLocaleEsclusivo, derogaLocaleEsclusivo)

        chkApparecchiComplementari = New CompilaCheckBox
        chkApparecchiComplementari.Testo = "Presenza di apparecchi o dispositivi destinati a funzioni complementari o ausiliarie"
        Aggiungi(chkApparecchiComplementari)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaLocaleEsclusivo.New_Load("4.2.1", "1")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function
    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            chkLocaleEsclusivo.Checked = .LocaleEsclusivo
            chkApparecchiComplementari.Checked = .ApparecchiComplementari
        End With

    End Sub
    ''' <summary>
    ''' Runs before MyBase.Controlla, so the section object already holds the current checkbox
    ''' states when the base check runs.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .LocaleEsclusivo = chkLocaleEsclusivo.Checked
            .ApparecchiComplementari = chkApparecchiComplementari.Checked
        End With

    End Sub
End Class

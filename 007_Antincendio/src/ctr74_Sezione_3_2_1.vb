' Edits section 3.2.1 with two check boxes, and only the exclusive-room box is paired with a
' ctrDeroga panel. Init_Controllo builds them and SettaSezione stores the typed section. ReLoad
' fills the boxes from the section and loads the panel with clause code 1. Controlla writes the
' boxes back before the base check.
Imports TERMOLOG

Public Class ctr74_Sezione_3_2_1
    Inherits ctrCompilazioneBase

    Dim chkLocaleEsclusivo As CompilaCheckBox
    Dim chkApparecchiComplementari As CompilaCheckBox
    Dim derogaLocaleEsclusivo As ctrDeroga
  
    Dim Sezione As Archivi.Antincendio.CompilazioneSezione74_3_2_1

#Region "Inizializza Controllo"
    Protected Overrides Sub Init_Controllo()
        ' inizializza
        MyBase.Init_Controllo()

        chkLocaleEsclusivo = New CompilaCheckBox(False)
        chkLocaleEsclusivo.Testo = "Locale ad uso esclusivo dell'impianto di produzione del calore"
        derogaLocaleEsclusivo = New ctrDeroga
        Aggiungi(chkLocaleEsclusivo, derogaLocaleEsclusivo)

        ' Built with the parameterless constructor and added without a deroga panel, unlike
        ' chkLocaleEsclusivo.
        chkApparecchiComplementari = New CompilaCheckBox
        chkApparecchiComplementari.Testo = "Presenza di apparecchi o dispositivi destinati a funzioni complementari o ausiliarie"
        Aggiungi(chkApparecchiComplementari)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, Archivi.Antincendio.CompilazioneSezione74_3_2_1)
    End Sub
#End Region

#Region "Metodi Pubblici Override"

    Protected Overrides Sub ReLoad()
        ' richiama funzione base
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaLocaleEsclusivo.New_Load("3.2.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the boxes into Sezione first, so MyBase.Controlla works on the current state.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment, for instance when Sezione was never set, is skipped instead of
        ' raised.
        On Error Resume Next
        With Sezione
            chkLocaleEsclusivo.Checked = .LocaleEsclusivo
            chkApparecchiComplementari.Checked = .ApparecchiComplementari
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .LocaleEsclusivo = chkLocaleEsclusivo.Checked
            .ApparecchiComplementari = chkApparecchiComplementari.Checked
        End With
    End Sub


#End Region

End Class

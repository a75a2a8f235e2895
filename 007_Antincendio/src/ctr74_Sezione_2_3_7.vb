' Shows one yes/no check, on whether the design follows the technical specifications of the
' appliance and plant manufacturer, paired with a deroga control for item 1 under 2.3.7. ReLoad
' writes the stored answer from the CompilazioneSezione74_2_3_7 record supplied by SettaSezione,
' and Controlla reads it back before the base check.
Partial Public Class ctr74_Sezione_2_3_7
    Inherits ctrCompilazioneBase

    Private chkProgettazione As CompilaCheckBox
    Private derogaProgettazione As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_7


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkProgettazione = New CompilaCheckBox(False)
        chkProgettazione.Testo = "Progettazione basata sulle specifiche tecniche previste dal produttore dell’apparecchio e dei componenti dell’impianto"
        derogaProgettazione = New ctrDeroga()
        MyBase.Aggiungi(chkProgettazione, derogaProgettazione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overloads Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaProgettazione.New_Load("2.3.7", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The record must hold the current answer before the base check runs.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A missing record or a failing assignment is skipped without an error, leaving the
        ' checkbox unchanged.
        On Error Resume Next
        With Me.Sezione
            chkProgettazione.Checked = .Progettazione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .Progettazione = chkProgettazione.Checked
        End With
    End Sub

End Class

''' <summary>
''' Page for section V.6.6 (explosion risk): the smoke-exhaust openings of type SEa and the openings
''' of the boxes. Perforation and layout are asked only when the boxes have no openings, as the
''' section counts them (CompilazioneSezione75_6_6.CountCampi).
''' </summary>
Public Class ctr75_Sezione_6_6
    Inherits ctrCompilazioneBase

    Private chkApertureSEa As CompilaCheckBox
    Private chkRoffsetSEa As CompilaCheckBox
    Private WithEvents chkApertureBox As CompilaCheckBox
    Private chkPercentualeForatura As CompilaCheckBox
    Private chkDislocazioneAperture As CompilaCheckBox

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_6

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkApertureSEa = New CompilaCheckBox
        chkApertureSEa.Testo = "Aperture di smaltimento di tipo SEa"
        Aggiungi(chkApertureSEa)

        chkRoffsetSEa = New CompilaCheckBox
        chkRoffsetSEa.Testo = "Roffset delle aperture di tipo SEa"
        Aggiungi(chkRoffsetSEa)

        chkApertureBox = New CompilaCheckBox
        chkApertureBox.Testo = "Aperture nei box"
        Aggiungi(chkApertureBox)

        chkPercentualeForatura = New CompilaCheckBox
        chkPercentualeForatura.Testo = "Percentuale di foratura"
        Aggiungi(chkPercentualeForatura)

        chkDislocazioneAperture = New CompilaCheckBox
        chkDislocazioneAperture.Testo = "Dislocazione delle aperture"
        Aggiungi(chkDislocazioneAperture)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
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
        With Sezione
            chkApertureSEa.Checked = .ApertureSEa
            chkRoffsetSEa.Checked = .RoffsetSEa
            chkApertureBox.Checked = .ApertureBox
            chkPercentualeForatura.Checked = .PercentualeForatura
            chkDislocazioneAperture.Checked = .DislocazioneAperture
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .ApertureSEa = chkApertureSEa.Checked
            .RoffsetSEa = chkRoffsetSEa.Checked
            .ApertureBox = chkApertureBox.Checked
            .PercentualeForatura = chkPercentualeForatura.Checked
            .DislocazioneAperture = chkDislocazioneAperture.Checked
        End With
    End Sub

    Private Sub chkApertureBox_CheckedChanged(sender As Object, e As EventArgs) Handles chkApertureBox.CheckedChanged
        Dim senzaAperture As Boolean = chkApertureBox.Checked.HasValue AndAlso Not chkApertureBox.Checked.Value
        chkPercentualeForatura.Enabled = senzaAperture
        chkDislocazioneAperture.Enabled = senzaAperture
    End Sub

End Class

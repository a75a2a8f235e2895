Imports TERMOLOG

''' <summary>
''' Panel for point 4.4.4. It covers ventilation openings on external walls and their minimum total
''' area.
''' </summary>
Public Class ctr74_Sezione_4_4_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkSerra As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga

    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_4_4_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga()
        Me.Aggiungi(chkParetiEsterne, derogaParetiEsterne)
        chkSerra = New CompilaCheckBox
        chkSerra.Testo = "Presenza serra"
        Me.Aggiungi(chkSerra)
        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"
        Me.Aggiungi(chkRilevazioneGas)
        cmbUbicazione = New CompilaCombo(GetType(Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        cmbUbicazione.Testo = "Ubicazione dei locali"
        Me.Aggiungi(cmbUbicazione)
        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        ' Four decimals keep small areas such as 0.0125 mq from being rounded away.
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga()
        Me.Aggiungi(txtSuperficie, derogaSuperficie)
    End Sub

    ''' <summary>
    ''' Implicit narrowing to the 4.4.4 type, so a section of another type throws
    ''' InvalidCastException here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("4.4.4", "1")
        derogaSuperficie.New_Load("4.4.4", "3")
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
            chkParetiEsterne.Checked = .ParetiEsterne
            chkSerra.Checked = .Serra
            chkRilevazioneGas.Checked = .RilevazioneGas
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' A failing assignment is skipped and the next one still runs.
        On Error Resume Next

        With Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .Serra = chkSerra.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value

        End With
    End Sub

    ''' <summary>
    ''' Any change to greenhouse, gas detection or location reruns the area check, the same as
    ''' editing the area itself.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkSerra.CheckedChanged, chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged

        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' The area note is made visible only through this event.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        derogaSuperficie.Visible = True
    End Sub
End Class

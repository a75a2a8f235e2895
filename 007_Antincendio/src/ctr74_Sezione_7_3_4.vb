' Edits section 7.3.4: permanent ventilation openings, gas detection, the location of the room,
' the area of the openings and the forced-evacuation items. The fields follow the same cycle as
' the other sections: they are loaded in ReLoad and read back in Controlla. Gas detection and
' location have no deroga panel of their own. Together with the area and the total heat input of
' the practice, they feed SetDerogaSuperficie, which runs again on every change to any of the
' three.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    ''' <summary>
    ''' Gas detection and location are declared WithEvents only so that their changes recompute the
    ''' area check.
    ''' </summary>
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private chkApparecchi As CompilaCheckBox
    Private chkEvacuazione As CompilaCheckBox
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga
    Private derogaApparecchi As ctrDeroga
    Private derogaEvacuazione As ctrDeroga
    Private Sezione As CompilazioneSezione74_7_3_4


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()


        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali  dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)
        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas"
        Aggiungi(chkRilevazioneGas)
        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione74_7_3_4.TIPO_UBICAZIONE_LOCALE_7))
        cmbUbicazione.Testo = "Ubicazione del locale"
        Aggiungi(cmbUbicazione)
        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        ' Four decimals are used because the minimums come out small: 0.0015 × 100 kW gives 0.15
        ' mq.
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga
        Aggiungi(txtSuperficie, derogaSuperficie)
        chkApparecchi = New CompilaCheckBox(False)
        chkApparecchi.Testo = "Apparecchi utilizzati asserviti ad un sistema di evacuazione forzata"
        derogaApparecchi = New ctrDeroga
        Aggiungi(chkApparecchi, derogaApparecchi)
        chkEvacuazione = New CompilaCheckBox(False)
        chkEvacuazione.Testo = "Presenza di sistema di evacuazione con aspirazione di un volume almeno uguale a 1 m3/h di aria per ogni kW di potenza"
        derogaEvacuazione = New ctrDeroga
        Aggiungi(chkEvacuazione, derogaEvacuazione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' Only four fields carry panels here, each loaded with its item key under section 7.3.4.
        derogaParetiEsterne.New_Load("7.3.4", "1")
        derogaSuperficie.New_Load("7.3.4", "3")
        derogaApparecchi.New_Load("7.3.4", "4.e")
        derogaEvacuazione.New_Load("7.3.4", "4.f")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The fields are read into Sezione before the base check, as in the other sections.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next, a stored value that fails to load is skipped, and the
        ' remaining fields are still filled.
        On Error Resume Next
        With Sezione
            chkParetiEsterne.Checked = .ParetiEsterne
            chkRilevazioneGas.Checked = .RilevazioneGas
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
            chkApparecchi.Checked = .Apparecchi
            chkEvacuazione.Checked = .Evacuazione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
            .Apparecchi = chkApparecchi.Checked
            .Evacuazione = chkEvacuazione.Checked
        End With
    End Sub

    ''' <summary>
    ''' One handler serves both the check box and the combo, because either one changes S or K in
    ''' the minimum.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' This is the only place in this class that shows the area panel; SetDerogaSuperficie only
    ''' ever hides it.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(ByVal sender As Object, ByVal e As EventArgs) Handles txtSuperficie.Deroga
        derogaSuperficie.Visible = True
    End Sub


    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' If any of the three is unanswered, the message is cleared and the panel is hidden
        ' instead of computing with a missing value.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        ' q is read from the overall section of the practice, not from this one, so the minimum
        ' follows the total heat input entered there.
        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).Qtot
        ' Only the Fuori location counts as above ground; every other value takes the below-ground
        ' factors.
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_7_3_4.TIPO_UBICAZIONE_LOCALE_7.Fuori)
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        ' For example, with q = 100 kW, above ground with gas detection gives 0.001 × 0.8 × 100 =
        ' 0.08 mq, and below ground without detection gives 0.0015 × 1 × 100 = 0.15 mq.
        Dim min As Single = S * K * q

        ' The message is set only when the area is strictly less than the minimum, so an area of
        ' 0.08 against a minimum of 0.08 passes and hides the panel.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

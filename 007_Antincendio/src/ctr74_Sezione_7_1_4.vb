' Edits section 7.1.4, the ventilation of the rooms: external openings, gas detection, location
' above or below ground and the total opening area, with derogations for items 1 and 3. Any change
' to the detection box, the location combo or the area recomputes the minimum area through
' SetDerogaSuperficie. That method also reads the plant heat input from the practice-wide
' CompilazioneSezione74. The area field's Deroga event forces its panel visible, and
' SetDerogaSuperficie hides the panel whenever it clears the message. ReLoad and Controlla move
' the four values between the section and the controls.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_2_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        With chkParetiEsterne
            .Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        End With
        derogaParetiEsterne = New ctrDeroga
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox
        With chkRilevazioneGas
            .Testo = "Impianto di rilevazione gas presente"
        End With
        Aggiungi(chkRilevazioneGas)

        ' The location combo has no derogation panel, and its value only drives the S and K
        ' factors of the area check.
        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        With cmbUbicazione
            .Testo = "Ubicazione dei locali"
        End With
        Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        With txtSuperficie
            .Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
            .UnitàDiMisura = "mq"
            ' Four decimals keep small minima visible: with q = 10 kW above ground and no
            ' detection, the minimum is 0.001 * 1 * 10 = 0.01 mq.
            .NumeroDecimali = 4
        End With
        derogaSuperficie = New ctrDeroga
        Aggiungi(txtSuperficie, derogaSuperficie)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaParetiEsterne.New_Load("7.1.4", "1")
        derogaSuperficie.New_Load("7.1.4", "3")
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
            chkParetiEsterne.Checked = .ParetiEsterne
            chkRilevazioneGas.Checked = .RilevazioneGas
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
        End With
    End Sub

    ''' <summary>
    ''' One handler serves both the detection box and the location combo, because either one changes
    ''' S or K.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        'FORZO LA DEROGA VISIBILE
        derogaSuperficie.Visible = True
    End Sub
    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataForni.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        ' Example: q = 100 kW, Fuori and detection checked give S = 0.001, K = 0.8 and min = 0.08,
        ' while below ground without detection gives 0.0015 * 1 * 100 = 0.15.
        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataForni.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        ' IIf returns Object, so the chosen Double constant is converted to Single on assignment.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        Dim min As Single = S * K * q

        ' The comparison is strict, so an area exactly equal to the minimum clears the message and
        ' hides the panel.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

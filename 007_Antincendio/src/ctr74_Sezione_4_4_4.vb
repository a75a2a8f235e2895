' Form control for the ventilation section. It records external-wall openings, greenhouse, gas
' detection, location and the total area of the ventilation openings, and it checks that area
' against a minimum. The fields are copied from and back to the section in Sezione on ReLoad and
' Controlla, as in the other section controls. Changes to the detection box, greenhouse box,
' location or area all lead to SetDerogaSuperficie. That method also reads the heat input from the
' practice-wide section, so its result depends on data held outside this control. The area field's
' Deroga event is what makes its derogation panel visible.
Imports TERMOLOG

Public Class ctr74_Sezione_4_4_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkSerra As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    ''' <summary>
    ''' These four fields are WithEvents because their changes rerun the area check.
    ''' chkParetiEsterne only carries its derogation panel.
    ''' </summary>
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
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga()
        Me.Aggiungi(txtSuperficie, derogaSuperficie)
    End Sub

    ''' <summary>
    ''' The assignment narrows the general section to CompilazioneSezione74_4_4_4, so it must be
    ''' that type at runtime.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("4.4.4", "1")
        ' The panels are bound to points 1 and 3 of 4.4.4 after the fields have been filled.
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
        ' Each copy is independent under On Error Resume Next, so a failing one is skipped.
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
    ''' A change to the greenhouse box also reruns the check, although the computation reads only
    ''' the detection box, the location and q.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkSerra.CheckedChanged, chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged

        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        derogaSuperficie.Visible = True
    End Sub
    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' Checked is nullable here, so an unanswered detection box counts as missing, just like an
        ' empty area, an empty location or an unset q.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        ' q comes from the practice-wide section and not from Sezione. No handler here watches it,
        ' so a change to q takes effect only at the next change of one of this control's fields.
        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        ' IIf returns Object, so the chosen constant is converted to Single when assigned. Any
        ' location other than Fuori takes the below-ground factors.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        Dim min As Single = S * K * q

        ' For example, q = 100 kW below ground with gas detection gives 0.0015 * 0.9 * 100 = 0.135
        ' mq. An area of 0.12 then sets the message and 0.135 clears it. Above ground without
        ' detection, the minimum for the same q is 0.1 mq.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

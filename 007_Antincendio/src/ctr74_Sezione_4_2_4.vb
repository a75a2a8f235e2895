' Builds the panel for the aeration openings of the rooms: a permanent-openings checkbox, a
' gas-detection checkbox, a location combo and the total opening area. Only the first and the last
' of these get deroga panels. The minimum-area check is recomputed whenever detection, location or
' area changes. It uses the plant's heat input, which is read from the practice-wide
' CompilazioneSezione74 and not from this section. ReLoad writes the stored values into the
' controls before binding the deroga panels, and Controlla reads them back before the base check.
Imports TERMOLOG.Archivi.Antincendio


Public Class ctr74_Sezione_4_2_4
    Inherits ctrCompilazioneBase

#Region "Componenti"

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero

    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga
#End Region
    Private Sezione As CompilazioneSezione74_3_2_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()


        '----------------------------------------------------------------------------------------------
        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga()
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox()
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"
        Aggiungi(chkRilevazioneGas)

        ' The combo is passed an empty values array. SetDerogaSuperficie compares its selection
        ' with TIPO_UBICAZIONE_ESTERNO.Fuori to tell above ground from below ground.
        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO), {})
        cmbUbicazione.Testo = "Ubicazione dei locali"
        Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga()
        Aggiungi(txtSuperficie, derogaSuperficie)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_2_4)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("4.2.4", "1")
        derogaSuperficie.New_Load("4.2.4", "3")
    End Sub

#Region "Gestione dei dati"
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

#End Region
    ''' <summary>
    ''' One handler serves both the detection checkbox and the location combo, because each of them
    ''' sets a factor of the minimum area: K and S.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' The deroga panel is shown only through this event. SetDerogaSuperficie can hide it, when the
    ''' check passes or cannot be made, but never shows it.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        derogaSuperficie.Visible = True
    End Sub
    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' The cast to CompilazioneSezione74 fails if the practice holds another section type. If
        ' any input is missing, the message is cleared and the panel is hidden instead of
        ' comparing.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataGeneratori.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        ' IIf returns Object, so both factors depend on implicit conversion to Single. The nested
        ' IIf picks 0.8 above ground or 0.9 below ground, and only when detection is checked.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        ' Example: below ground with detection and q = 200 gives S = 0.0015, K = 0.9 and min =
        ' 0.27 mq. An area of 0.25 sets the message, while 0.27 or more clears it because the
        ' comparison below is strict.
        Dim min As Single = S * K * q

        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

' Builds the editing panel for section 5.2.4 on ventilation openings. It covers permanent openings
' on outer walls, the greenhouse and gas-detection boxes, a location combo and the minimum opening
' area. ReLoad fills the controls from the record and loads both derogation panels, and Controlla
' copies the controls back before the base check. Any change to greenhouse, gas detection,
' location or area recomputes the area check in SetDerogaSuperficie. That routine also reads the
' heat input stored on the practice's main section.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_5_2_4 : Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkSerra As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero

    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga

    ''' <summary>
    ''' This record is of type CompilazioneSezione74_4_4_4. SettaSezione sets it, and the read and
    ''' write routines both use it.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_4_4_4

#Region "New e Init"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkSerra = New CompilaCheckBox
        chkSerra.Testo = "Presenza serra"
        Aggiungi(chkSerra)

        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"
        Aggiungi(chkRilevazioneGas)

        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        cmbUbicazione.Testo = "Ubicazione dei locali"
        Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        ' Four decimals fit the computed minima, which are q multiplied by factors in the
        ' thousandths.
        txtSuperficie.NumeroDecimali = 4

        derogaSuperficie = New ctrDeroga
        Aggiungi(txtSuperficie, derogaSuperficie)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The controls are filled from the record before the derogation panels get their
        ' references, point 1 and point 3.
        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("5.2.4", "1")
        derogaSuperficie.New_Load("5.2.4", "3")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region "Lettura campi dal controllo"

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
        On Error Resume Next

        With Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .Serra = chkSerra.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            ' These properties receive the nullable control values directly. Under On Error Resume
            ' Next, a copy that fails leaves its property unchanged.
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
        End With

    End Sub

#End Region

    ''' <summary>
    ''' The greenhouse box also triggers the recompute, even though the formula does not use it.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSerra.CheckedChanged, chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperficie.Deroga
        ' The derogation panel is shown only through this event. SetDerogaSuperficie only ever
        ' hides it.
        derogaSuperficie.Visible = True
    End Sub

    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataNastri.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataNastri.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        ' IIf returns Object, so both branches are evaluated and the chosen value is then
        ' converted to Single.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        ' Example: q = 100 kW below ground with gas detection gives 0.0015 * 0.9 * 100 = 0.135 mq.
        ' Above ground without detection it gives 0.001 * 1 * 100 = 0.1 mq.
        Dim min As Single = S * K * q

        ' The test is strictly less than, so an area equal to the minimum passes. For example,
        ' 0.135 against 0.135 clears the message, while 0.1 against 0.135 sets it.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

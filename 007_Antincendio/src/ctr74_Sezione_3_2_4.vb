' Edits the ventilation-opening data of section 3.2.4. Four input controls are created once,
' filled from the bound section object on reload, and copied back into it before validation.
' Changing the gas-detection box, the location combo or the area field recomputes a minimum
' opening area. That area is based on the PortataImpianto of the CompilazioneSezione74 held by
' clPratica. The result sets or clears a derogation message on the area field, and the field's
' derogation panel is shown only when the field raises its Deroga event.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_2_4
    Inherits ctrCompilazioneBase

    'Dichiarazioni delle variabili globali private
    Private chkParetiEsterne As CompilaCheckBox
    ''' <summary>
    ''' Declared WithEvents so that its CheckedChanged can drive the area check; the external-walls
    ''' checkbox has no handler.
    ''' </summary>
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero

    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga

    ''' <summary>
    ''' Set by SettaSezione; while it is Nothing, both copy routines exit without touching the
    ''' controls or the section.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_2_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'Locali con aperture
        Me.chkParetiEsterne = New CompilaCheckBox(False)
        Me.chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        Me.derogaParetiEsterne = New ctrDeroga()
        Me.Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        'Abilitazione suss
        Me.chkRilevazioneGas = New CompilaCheckBox
        Me.chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"
        Me.Aggiungi(chkRilevazioneGas)

        'Ubicazione del locale
        Me.cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        Me.cmbUbicazione.Testo = "Ubicazione dei locali"
        Me.Aggiungi(cmbUbicazione)

        'Superficie aperture
        Me.txtSuperficie = New CompilaNumero
        Me.txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        Me.txtSuperficie.UnitàDiMisura = "mq"
        Me.txtSuperficie.NumeroDecimali = 4
        Me.derogaSuperficie = New ctrDeroga()
        Me.Aggiungi(txtSuperficie, derogaSuperficie)

    End Sub

    ''' <summary>
    ''' The parameter arrives as the base type and is narrowed implicitly on assignment, so a
    ''' section of another type fails at run time here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Values are written before the derogation panels are loaded; writing them can fire the
        ' change handlers, which call SetDerogaSuperficie.
        ScriviCampiNelControllo()

        ' Each panel receives the section code and an identifier within it.
        Me.derogaParetiEsterne.New_Load("3.2.4", "1")
        Me.derogaSuperficie.New_Load("3.2.4", "3")

    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the control values into the section first, so the section holds what is on screen
        ' when the base check runs.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any failing assignment is skipped and the next one still runs.
        On Error Resume Next
        If Me.Sezione Is Nothing Then Exit Sub
        With Me.Sezione
            Me.chkParetiEsterne.Checked = .ParetiEsterne
            Me.chkRilevazioneGas.Checked = .RilevazioneGas
            Me.cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione

            .ParetiEsterne = Me.chkParetiEsterne.Checked
            .RilevazioneGas = Me.chkRilevazioneGas.Checked
            .Ubicazione = Me.cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value

        End With
    End Sub

    ''' <summary>
    ''' One handler serves both the combo and the checkbox, since the location decides S and K, and
    ''' the checkbox decides K.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles cmbUbicazione.SelectedIndexChanged, chkRilevazioneGas.CheckedChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' The derogation panel is revealed only through this event; SetDerogaSuperficie hides it again
    ''' whenever the message is cleared.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        Me.derogaSuperficie.Visible = True
    End Sub

    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' Any missing input clears the message instead of comparing against a partial formula.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataImpianto.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        ' IIf returns Object, narrowed to Single here. Example: above ground with gas detection
        ' and q = 100 gives 0.001 * 0.8 * 100 = 0.08 m2.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        Dim min As Single = S * K * q

        ' An area equal to the minimum passes; with the example, 0.05 sets the message and 0.08
        ' clears it.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

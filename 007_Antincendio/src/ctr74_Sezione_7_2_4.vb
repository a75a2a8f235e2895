' Edits a section's answers about ventilation openings and warns when the entered opening area is
' below a computed minimum. ReLoad copies the section object supplied by SettaSezione into the
' controls and then loads the two derogation panels. Controlla copies the controls back into that
' object before the base validation runs. Changes to gas detection, location or the entered area
' rerun SetDerogaSuperficie, which sets or clears the area control's derogation text and hides the
' area panel when there is no shortfall. Only the area control's Deroga event makes that panel
' visible.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports BRALEREX.ArchiviUI
Imports TERMOLOG.Strumenti

Public Class ctr74_Sezione_7_2_4
    Inherits ctrCompilazioneBase


    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero

    ''' <summary>
    ''' Derogation panels are passed to Aggiungi together with the pareti-esterne checkbox and the
    ''' area field; ReLoad loads them with keys 1 and 3 of section 7.2.4.
    ''' </summary>
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga


    ''' <summary>
    ''' Set by SettaSezione. Both copy methods go through it, so it must be set before ReLoad or
    ''' Controlla, otherwise every field assignment fails and is skipped.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_2_4

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga()
        Me.Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox()
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"
        Me.Aggiungi(chkRilevazioneGas)

        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO))
        cmbUbicazione.Testo = "Ubicazione dei locali"
        Me.Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        ' Four decimals keep small minima enterable, e.g. 0.001 * 0.8 * 50 = 0.04.
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga
        Me.Aggiungi(txtSuperficie, derogaSuperficie)

    End Sub


    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("7.2.4", "1")
        derogaSuperficie.New_Load("7.2.4", "3")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The current answers are copied into Sezione first, so the base check validates what is
        ' on screen rather than what was last loaded.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the following ones still run, so one bad field does
        ' not stop the others from loading.
        On Error Resume Next
        With Me.Sezione
            chkParetiEsterne.Checked = .ParetiEsterne
            chkRilevazioneGas.Checked = .RilevazioneGas
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' A field that cannot be copied keeps its previous value in Sezione.
        On Error Resume Next
        With Me.Sezione
            .ParetiEsterne = chkParetiEsterne.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
        End With
    End Sub

    ''' <summary>
    ''' Despite its name, this handles both the detection checkbox and the location combo, because
    ''' both feed K or S in the minimum.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        Me.SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperficie.ValueChanged
        Me.SetDerogaSuperficie()
    End Sub


    ''' <summary>
    ''' This is the only place derogaSuperficie becomes visible; SetDerogaSuperficie only ever hides
    ''' it.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperficie.Deroga
        Me.derogaSuperficie.Visible = True
    End Sub


    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' If any input is missing, including q taken from the practice-wide section cast to
        ' CompilazioneSezione74, the message is cleared instead of comparing against an incomplete
        ' minimum.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataCucine.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataCucine.Value
        ' Any location other than Fuori counts as below ground and selects the larger S.
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        ' IIf returns Object, and Option Strict Off converts it to Single. Example: below ground
        ' with detection gives S = 0.0015 and K = 0.9, so q = 100 yields min = 0.135.
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        Dim min As Single = S * K * q

        ' An area equal to min passes; only strictly smaller values get the message.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

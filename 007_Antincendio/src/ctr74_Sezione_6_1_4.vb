' Form panel for section 6.1.4 that shows four answers of the section record, copies them back on
' validation and flags an opening area below a computed minimum. SettaSezione stores the record,
' ReLoad fills the controls from it and loads the two derogation panels, and Controlla writes the
' controls back before the base check runs. A change to gas detection, location or area reruns
' SetDerogaSuperficie, which also reads PortataA from the practice's main section.
Imports Servizi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_EI
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione
Imports BRALEREX.Termo.CompilazioneSezione
Imports Archiviazione

Partial Public Class ctr74_Sezione_6_1_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga
    ''' <summary>
    ''' Record being edited, stored by SettaSezione; ScriviCampiNelControllo and
    ''' LeggiCampiDalControllo read and write only this object.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_2_4

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the controls in display order; the external-walls answer and the area field are each
    ''' added together with their own derogation panel through Aggiungi.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga

        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas presente"

        Aggiungi(chkRilevazioneGas)

        cmbUbicazione = New CompilaCombo(GetType(TIPO_UBICAZIONE_ESTERNO))
        cmbUbicazione.Testo = "Ubicazione dei locali"

        Aggiungi(cmbUbicazione)

        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        ' Four decimals keep small limits readable: with q = 50 above ground and no detection the
        ' limit is 0.001 * 1 * 50 = 0.05 mq.
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga

        Aggiungi(txtSuperficie, derogaSuperficie)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Base reload runs first, then the controls take the record's values, then each derogation
    ''' panel is loaded with the section code and its item, 1 for the openings and 3 for the area.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("6.1.4", "1")
        derogaSuperficie.New_Load("6.1.4", "3")
    End Sub

    ''' <summary>
    ''' Copies the screen into Sezione before the base check, so validation sees the current answers
    ''' rather than the loaded ones.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' No fields are copied here; screen values reach Sezione only through LeggiCampiDalControllo,
    ''' which Controlla calls.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the next one still runs, so one bad value leaves the
        ' other controls filled.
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
    ''' Both the detection answer and the location feed the factors S and K, so either change
    ''' recomputes the limit.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' The area derogation panel is made visible only here; SetDerogaSuperficie can hide it but
    ''' never shows it.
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
        ' q comes from the practice's main section cast to CompilazioneSezione74, not from
        ' Sezione, so in this class a change to PortataA is picked up only when one of these three
        ' fields next changes.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazioneGas.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataA.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataA.Value
        ' Any location other than Fuori counts as below ground and gets the larger factors.
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_UBICAZIONE_ESTERNO.Fuori)
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazioneGas.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        ' Example: below ground with detection and q = 200 gives 0.0015 * 0.9 * 200 = 0.27 mq;
        ' without detection it becomes 0.3 mq.
        Dim min As Single = S * K * q

        ' Strict comparison: an area exactly equal to the limit is accepted and clears the
        ' message.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

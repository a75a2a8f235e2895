' Builds the input panel for section 4.3.4, bound to a CompilazioneSezione74_3_3_4 record, using
' the same cycle as the 4.3.3 panel: ReLoad copies the record into the controls and loads the
' waiver panels by item code, and Controlla copies the controls back before base validation.
' SetDerogaSuperficie checks the entered aeration surface against two independent minimums. The
' first comes from location, gas detection and PortataGeneratori, and the second from the gas
' density on the main CompilazioneSezione74. The check reruns whenever the surface, the gas
' checkbox or the location changes, and the failed minimums are recorded in the surface field's
' Tag, which the Deroga handler reads to show the matching panels.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_3_4
    Inherits ctrCompilazioneBase

    Private chkParetiEsterne As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    ''' <summary>
    ''' WithEvents so that a change of location reruns the surface check.
    ''' </summary>
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero

    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga
    Private derogaSuperficie2 As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_4


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali  dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga
        Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas"
        Aggiungi(chkRilevazioneGas)
        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE))
        cmbUbicazione.Testo = "Ubicazione del locale"
        ' The last entry that the enumeration puts in the combo is removed, so it cannot be
        ' selected.
        cmbUbicazione.Items.RemoveAt(cmbUbicazione.Items.Count - 1)
        Aggiungi(cmbUbicazione)
        txtSuperficie = New CompilaNumero
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga
        derogaSuperficie2 = New ctrDeroga
        ' Both waiver panels are attached to the surface field: item 3 covers the computed minimum
        ' and item 4 the density minimum, as loaded in ReLoad.
        Aggiungi(txtSuperficie, derogaSuperficie, derogaSuperficie2)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        Call ScriviCampiNelControllo()
        derogaParetiEsterne.New_Load("4.3.4", "1")
        derogaSuperficie.New_Load("4.3.4", "3")
        derogaSuperficie2.New_Load("4.3.4", "4")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Call LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        Call MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Resume Next lets the remaining fields load if one assignment fails.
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

    Private Sub SetDerogaSuperficie()
        ' Tag collects a "1", a "2" or both for the failed minimums; it is reset first so that an
        ' earlier failure is not shown again.
        txtSuperficie.Tag = String.Empty
        ' With no surface entered, both messages are cleared and both panels hidden.
        If Not txtSuperficie.Value.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            derogaSuperficie2.Visible = False
        Else
            Dim Messaggio As String = String.Empty
            Dim Valore As Single = txtSuperficie.Value.Value

            ' The first minimum needs the gas checkbox, the location and PortataGeneratori; if any
            ' is missing, that check is skipped and its panel hidden, while the density check
            ' below still runs.
            If Not (chkRilevazioneGas.Checked.HasValue AndAlso cmbUbicazione.SelectedValue.HasValue _
                AndAlso CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.HasValue) Then
                derogaSuperficie.Visible = False
            Else
                Dim PortataGeneratori As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.Value
                Dim Valore5 As Single
                Dim Valore6 As Single
                ' Location gives the base coefficient (ESTERNO 0.001, INTERRATO or Seminterrati
                ' 0.0015, Fuori 0.002), and gas detection lowers the factor to 0.8 or 0.9 for the
                ' first two; a value matching no case leaves both at 0 and a requirement of 0.
                Select Case cmbUbicazione.SelectedValue.Value
                    Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.ESTERNO
                        Valore5 = 0.001
                        ' IIf returns Object, which is converted implicitly to Single on
                        ' assignment.
                        Valore6 = IIf(chkRilevazioneGas.Checked.Value, 0.8, 1)
                    Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.INTERRATO, CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.Seminterrati
                        Valore5 = 0.0015
                        Valore6 = IIf(chkRilevazioneGas.Checked.Value, 0.9, 1)
                    Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.Fuori
                        Valore5 = 0.002
                        Valore6 = 1
                End Select

                ' Example: INTERRATO with gas detection and PortataGeneratori 200 gives 0.0015 *
                ' 0.9 * 200 = 0.27, so a surface of 0.25 marks "1" and adds the message.
                Dim Valore7 As Single = Valore5 * Valore6 * PortataGeneratori

                If Valore < Valore7 Then
                    txtSuperficie.Tag = "1"
                    Messaggio = $"La superficie deve essere superiore a {Valore5} * {Valore6} * {PortataGeneratori}, ovvero {Valore7} m2"
                Else
                    derogaSuperficie.Visible = False
                End If
            End If

            ' The density minimum does not depend on the first check: it is 0.5 when
            ' DensitàGasSuperiore08 is true and 0.3 otherwise.
            If Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGas.HasValue Then
                derogaSuperficie2.Visible = False
            Else
                Dim Valore8 As Single = IIf(CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasSuperiore08, 0.5, 0.3)
                If Valore < Valore8 Then
                    txtSuperficie.Tag &= "2"
                    ' Messages are joined with an HTML line break only when the first check has
                    ' already produced one.
                    Messaggio &= IIf(String.IsNullOrEmpty(Messaggio), "", "<br/>") & $"La superficie deve essere superiore a {Valore8} m2"
                Else
                    derogaSuperficie2.Visible = False
                End If
            End If

            ' An empty message here means that both checks passed or were skipped.
            txtSuperficie.SettaDeroga(Messaggio)
        End If
    End Sub

    ''' <summary>
    ''' The gas checkbox and the location both feed the first minimum, so a change to either
    ''' recomputes it.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        ' Shows each panel whose marker SetDerogaSuperficie left in Tag; the panels are hidden
        ' only in SetDerogaSuperficie.
        If txtSuperficie.Tag.ToString.Contains("1") Then derogaSuperficie.Visible = True
        If txtSuperficie.Tag.ToString.Contains("2") Then derogaSuperficie2.Visible = True
    End Sub

End Class

' Builds and drives the form for section 3.3.4, which covers the permanent ventilation openings of
' the room: external walls, gas detection, room location and total opening surface. Fields are
' created and registered in Init_Controllo. ReLoad and Controlla copy values between the fields
' and the CompilazioneSezione74_3_3_4 set by SettaSezione. Any change to gas detection, location
' or surface reruns SetDerogaSuperficie, which tests the surface against a capacity-based minimum
' and a gas-density minimum. It records the failed rules in the field's Tag so that the Deroga
' handler shows only the matching panels.
Imports TERMOLOG.Archivi.Antincendio

Partial Public Class ctr74_Sezione_3_3_4
    Inherits ctrCompilazioneBase

#Region "Controlli"
    Private chkParetiEsterne As CompilaCheckBox
    ''' <summary>
    ''' WithEvents, so that changes to gas detection, location or surface all rerun
    ''' SetDerogaSuperficie.
    ''' </summary>
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
    Private derogaParetiEsterne As ctrDeroga
    Private derogaSuperficie As ctrDeroga
    ''' <summary>
    ''' Second panel of the surface field, tied to the gas-density minimum, while derogaSuperficie
    ''' covers the capacity-based one.
    ''' </summary>
    Private derogaSuperficie2 As ctrDeroga
#End Region

#Region "Variabili private"
    Private Sezione As CompilazioneSezione74_3_3_4
#End Region

#Region "Init"
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Inizializza i campi del controllo e li aggiunge alle liste 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        '' 2
        chkParetiEsterne = New CompilaCheckBox(False)
        chkParetiEsterne.Testo = "Locali  dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        derogaParetiEsterne = New ctrDeroga()
        Me.Aggiungi(chkParetiEsterne, derogaParetiEsterne)

        '' b
        chkRilevazioneGas = New CompilaCheckBox()
        chkRilevazioneGas.Testo = "Impianto di rilevazione gas"
        Me.Aggiungi(chkRilevazioneGas)

        '' c
        cmbUbicazione = New CompilaCombo(GetType(CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE))
        cmbUbicazione.Testo = "Ubicazione del locale"
        Me.Aggiungi(cmbUbicazione)

        '' d
        txtSuperficie = New CompilaNumero()
        txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        txtSuperficie.UnitàDiMisura = "mq"
        txtSuperficie.NumeroDecimali = 4
        derogaSuperficie = New ctrDeroga()
        derogaSuperficie2 = New ctrDeroga()
        ' The surface field is registered with two deroga panels, which ReLoad loads under items 3
        ' and 4.
        Me.Aggiungi(txtSuperficie, derogaSuperficie, derogaSuperficie2)
    End Sub

    ''' <summary>
    ''' Setta la sezione del controllo
    ''' </summary>
    ''' <param name="SezioneInCompilazione">Sezione dell'RTI da associare al controllo</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Ricarica i campi del controllo e le deroghe della sezione 3.3.4
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaParetiEsterne.New_Load("3.3.4", "1")
        derogaSuperficie.New_Load("3.3.4", "3")
        derogaSuperficie2.New_Load("3.3.4", "4")
    End Sub
#End Region

#Region "Registra - Controlla"
    ''' <summary>
    ''' Controlla la compilazione degli elementi della sezione 3.3.4
    ''' </summary>
    ''' <returns>Ritorna False se ci sono errori</returns>
    ''' <remarks></remarks>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Registra gli elementi della sezione 3.3.4
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

#Region "Utilità"
    ''' <summary>
    ''' Carica nelle variabili i controlli dell'RTI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ScriviCampiNelControllo()
        ' Each assignment is tried on its own, so a failing one does not stop the rest.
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
    ''' Tag is reset first and filled with "1" (capacity rule failed) and/or "2" (density rule
    ''' failed) before SettaDeroga, because the Deroga handler shows panels from these flags.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        txtSuperficie.Tag = String.Empty

        If (txtSuperficie.Value Is Nothing) Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            derogaSuperficie2.Visible = False
            Exit Sub
        End If

        Dim sDeroga = String.Empty

        Dim superficie As Single = txtSuperficie.Value

        ' The capacity rule needs gas detection answered, a location and the plant capacity. If
        ' any of these is missing, only its panel is hidden and the density rule still runs.
        If chkRilevazioneGas.Checked Is Nothing OrElse cmbUbicazione.SelectedValue Is Nothing OrElse CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataImpianto Is Nothing Then
            derogaSuperficie.Visible = False
        Else
            Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataImpianto

            Dim S As Single
            Dim K As Single


            ' S and K depend on the location. The main location uses S = 0.001 with K = 0.8 when
            ' gas detection is ticked, and either stairwell choice of this case uses 0.0015 with K
            ' = 0.9. Stairwell method 2 uses 0.002 with K always 1. A location not listed leaves S
            ' and K at 0, so min is 0.
            Select Case cmbUbicazione.SelectedValue.Value
                Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.Principale
                    S = 0.001
                    K = IIf(chkRilevazioneGas.Checked, 0.8, 1)
                Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.VanoScala_Esalatore, CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.VanoScala_Metodo1
                    S = 0.0015
                    K = IIf(chkRilevazioneGas.Checked, 0.9, 1)
                Case CompilazioneSezione74_3_3_4.TIPO_UBICAZIONE_LOCALE.VanoScala_Metodo2
                    S = 0.002
                    K = 1
            End Select

            ' Example: main location, gas detection ticked, q = 500 gives 0.001 * 0.8 * 500 = 0.4
            ' m2, so a surface of 0.3 sets flag 1 and the message.
            Dim min = S * K * q

            If superficie < min Then
                txtSuperficie.Tag = "1" ''Sospeso check
                sDeroga = String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min)
            Else
                derogaSuperficie.Visible = False
            End If
        End If

        ' The density rule uses 0.5 m2 if the gas density is flagged above 0.8, otherwise 0.3 m2,
        ' and is skipped when no density is given.
        If CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGas Is Nothing Then
            derogaSuperficie2.Visible = False
        Else
            Dim min As Single = IIf(CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasSuperiore08, 0.5, 0.3)
            If superficie < min Then
                txtSuperficie.Tag &= "2"
                ' A <br/> is added only when the capacity message is already present, so both
                ' failures are reported in one text.
                sDeroga &= IIf(String.IsNullOrEmpty(sDeroga), "", "<br/>") & String.Format("La superficie deve essere superiore a {0} m2", min)
            Else
                derogaSuperficie2.Visible = False
            End If
        End If

        ' Called once with the combined text, which is empty when both rules pass or are skipped.
        txtSuperficie.SettaDeroga(sDeroga)
    End Sub

    Private Sub chkRilevazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkRilevazioneGas.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txt1_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_Deroga(sender As Object, e As EventArgs) Handles txtSuperficie.Deroga
        ' Tag holds "1", "2", "12" or is empty, so each panel is shown only for the rule that
        ' failed.
        If txtSuperficie.Tag.ToString.Contains("1") Then
            derogaSuperficie.Visible = True
        End If

        If txtSuperficie.Tag.ToString.Contains("2") Then
            derogaSuperficie2.Visible = True
        End If
    End Sub
#End Region
End Class

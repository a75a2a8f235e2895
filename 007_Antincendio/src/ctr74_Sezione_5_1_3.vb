''' <summary>
''' Edits a CompilazioneSezione74_5_1_3 record. The tubes and strips checkboxes decide which other
''' inputs are enabled. The volume, openings, gas-detection, location and area inputs feed two
''' derogation checks. SettaSezione must store the record first. ReLoad then copies the record into
''' the controls and loads both derogation panels, and Controlla copies the controls back before the
''' base Controlla runs. Change events go to SetDerogaAperture, which checks the volume ratio, and
''' to SetDerogaSuperficie, which checks the minimum opening area. Each sets or clears a message on
''' its control and shows the matching derogation panel.
''' </summary>
Public Class ctr74_Sezione_5_1_3
    Inherits ctrCompilazioneBase

#Region " Controlli "
    ''' <summary>
    ''' Checked values are nullable. Nothing means no answer, and the handlers treat that apart from
    ''' False.
    ''' </summary>
    Private WithEvents chkTubiradianti As CompilaCheckBox
    Private WithEvents chkNastriradianti As CompilaCheckBox
    Private WithEvents txtVolumeLocale As CompilaNumero
    Private WithEvents txtVolumeInterno As CompilaNumero
    Private WithEvents chkAperture As CompilaCheckBox
    Private WithEvents chkRilevazione As CompilaCheckBox
    Private WithEvents cmbUbicazione As CompilaCombo
    Private WithEvents txtSuperficie As CompilaNumero
#End Region

#Region " Dichiarazioni "
    Private derogaAperture As ctrDeroga
    Private derogaSuperficie As ctrDeroga
    ''' <summary>
    ''' This is the record being edited. Only SettaSezione sets it, and ScriviCampiNelControllo and
    ''' LeggiCampiDalControllo read and write it.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_3
#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.chkTubiradianti = New CompilaCheckBox
        Me.chkTubiradianti.Testo = "Locali serviti da moduli a tubi radianti"
        Me.Aggiungi(Me.chkTubiradianti)

        Me.chkNastriradianti = New CompilaCheckBox
        Me.chkNastriradianti.Testo = "Locali di installazione di nastri radianti"
        Me.Aggiungi(Me.chkNastriradianti)

        Me.txtVolumeLocale = New CompilaNumero
        Me.txtVolumeLocale.Testo = "Volume del locale dove sono installate le condotte (Vl)"
        Me.txtVolumeLocale.UnitàDiMisura = "mc"
        Me.Aggiungi(Me.txtVolumeLocale)

        Me.txtVolumeInterno = New CompilaNumero
        Me.txtVolumeInterno.Testo = "Volume interno del circuito di condotte radianti (Vc)"
        Me.txtVolumeInterno.UnitàDiMisura = "mc"
        Me.Aggiungi(Me.txtVolumeInterno)

        Me.chkAperture = New CompilaCheckBox
        Me.chkAperture.Testo = "Locali dotati di aperture di aerazione permanenti realizzate su pareti esterne"
        Me.derogaAperture = New ctrDeroga
        Me.Aggiungi(Me.chkAperture, derogaAperture)

        Me.chkRilevazione = New CompilaCheckBox
        Me.chkRilevazione.Testo = "Impianto di rilevazione gas presente"
        Me.Aggiungi(Me.chkRilevazione)

        ' The combo's values come from the TIPO_LUOGO_UBICAZIONE enumeration, and
        ' SetDerogaSuperficie compares SelectedValue with its Fuori member.
        Me.cmbUbicazione = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_3.TIPO_LUOGO_UBICAZIONE))
        Me.cmbUbicazione.Testo = "Ubicazione dei locali"
        Me.Aggiungi(Me.cmbUbicazione)

        Me.txtSuperficie = New CompilaNumero
        Me.txtSuperficie.Testo = "Superficie complessiva minima delle aperture di aerazione (S)"
        Me.txtSuperficie.UnitàDiMisura = "mq"
        Me.txtSuperficie.NumeroDecimali = 4
        Me.derogaSuperficie = New ctrDeroga
        Me.Aggiungi(Me.txtSuperficie, derogaSuperficie)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The base-typed argument is narrowed implicitly, so a section of another type throws
        ' InvalidCastException here.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The controls are filled from Sezione before the derogation panels load for section
        ' "5.1.3", items "1" (openings) and "4" (area).
        ScriviCampiNelControllo()
        Me.derogaAperture.New_Load("5.1.3", "1")
        Me.derogaSuperficie.New_Load("5.1.3", "4")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The entries are copied into Sezione first, so the record holds them when the base
        ' Controlla runs.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region " Funzioni e subroutine di uso generale "
    Private Sub ScriviCampiNelControllo()
        ' On Error Resume Next skips any assignment that fails and goes on to the next field, so
        ' one bad value does not stop the rest from loading.
        On Error Resume Next
        With Me.Sezione
            chkTubiradianti.Checked = .Tubiradianti
            chkNastriradianti.Checked = .Nastriradianti
            txtVolumeLocale.Value = .VolumeLocale
            txtVolumeInterno.Value = .VolumeInterno
            chkAperture.Checked = .Aperture
            chkRilevazione.Checked = .Rilevazione
            cmbUbicazione.SelectedValue = .Ubicazione
            txtSuperficie.Value = .Superficie
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .Tubiradianti = chkTubiradianti.Checked
            .Nastriradianti = chkNastriradianti.Checked
            .VolumeLocale = txtVolumeLocale.Value
            .VolumeInterno = txtVolumeInterno.Value
            .Aperture = chkAperture.Checked
            .Rilevazione = chkRilevazione.Checked
            .Ubicazione = cmbUbicazione.SelectedValue
            .Superficie = txtSuperficie.Value
        End With
    End Sub

    ''' <summary>
    ''' Clears the message on chkAperture first. It then leaves when openings are answered yes or
    ''' unanswered, or when neither system is ticked. With tubes ticked it only shows
    ''' derogaAperture. With strips ticked it compares Vl / Vc with 150.
    ''' </summary>
    Private Sub SetDerogaAperture()
        On Error Resume Next
        Me.chkAperture.SettaDeroga(String.Empty)
        If chkAperture.Checked Is Nothing OrElse chkAperture.Checked = True OrElse (chkTubiradianti.Checked <> True AndAlso chkNastriradianti.Checked <> True) Then Exit Sub
        If chkTubiradianti.Checked = True Then
            Me.derogaAperture.Visible = True
            Exit Sub
        End If

        If chkNastriradianti.Checked = True Then
            If Me.txtVolumeLocale.Value IsNot Nothing AndAlso Me.txtVolumeInterno.Value IsNot Nothing Then
                Dim Vl As Single = CType(Me.txtVolumeLocale.Value, Single)
                Dim Vc As Single = CType(Me.txtVolumeInterno.Value, Single)
                ' Example: Vl = 600 and Vc = 3 give 200, which is over 150, so the message is set;
                ' Vc = 5 gives 120 and nothing is set. With Vc = 0 the Single division gives
                ' Infinity, which passes the test, while 0 / 0 gives NaN, which does not.
                If Vl / Vc > 150 Then
                    Me.chkAperture.SettaDeroga("Il rapporto fra il volume del locale ed il volume interno del " & _
                                               "circuito di condotte radianti deve essere minore di 150")
                    Me.derogaAperture.Visible = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

#End Region

#Region " Gestori degli eventi dei Controlli "
    ''' <summary>
    ''' The four follow-up inputs are enabled only when at least one system is explicitly True. They
    ''' are disabled when both are unanswered, and also when Esiste is false.
    ''' </summary>
    Private Sub chkTubiradianti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTubiradianti.CheckedChanged
        If chkTubiradianti.Checked Is Nothing AndAlso chkNastriradianti.Checked Is Nothing Then
            Me.chkAperture.Enabled = False
            Me.chkRilevazione.Enabled = False
            Me.cmbUbicazione.Enabled = False
            Me.txtSuperficie.Enabled = False
            Exit Sub
        End If
        Dim Esiste As Boolean = ( _
            (chkTubiradianti.Checked IsNot Nothing AndAlso chkTubiradianti.Checked = True) OrElse _
            (chkNastriradianti.Checked IsNot Nothing AndAlso chkNastriradianti.Checked = True))
        Me.chkAperture.Enabled = Esiste
        Me.chkRilevazione.Enabled = Esiste
        Me.cmbUbicazione.Enabled = Esiste
        Me.txtSuperficie.Enabled = Esiste
    End Sub

    Private Sub chkNastriradianti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNastriradianti.CheckedChanged
        If chkNastriradianti.Checked Is Nothing Then
            Me.txtVolumeLocale.Enabled = False
            Me.txtVolumeInterno.Enabled = False
            ' Rerunning the tubes handler keeps the shared follow-up inputs in step with both
            ' boxes.
            Me.chkTubiradianti_CheckedChanged(chkTubiradianti, e)
            Exit Sub
        End If
        Me.txtVolumeLocale.Enabled = chkNastriradianti.Checked
        Me.txtVolumeInterno.Enabled = chkNastriradianti.Checked
        Me.chkTubiradianti_CheckedChanged(chkTubiradianti, e)
    End Sub

    ''' <summary>
    ''' Either volume change reruns the ratio check, because it needs both Vl and Vc.
    ''' </summary>
    Private Sub txtVolume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolumeLocale.ValueChanged, txtVolumeInterno.ValueChanged
        SetDerogaAperture()
    End Sub

    Private Sub chkAperture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAperture.CheckedChanged
        SetDerogaAperture()
    End Sub

    ''' <summary>
    ''' This handler is also wired to cmbUbicazione.SelectedIndexChanged, because both detection and
    ''' location feed S and K.
    ''' </summary>
    Private Sub chkRilevazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRilevazione.CheckedChanged, cmbUbicazione.SelectedIndexChanged
        SetDerogaSuperficie()
    End Sub

    Private Sub txtSuperficie_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperficie.ValueChanged
        SetDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' Shows the area panel when txtSuperficie raises Deroga. SetDerogaSuperficie hides it again
    ''' when the area is enough or the data is incomplete.
    ''' </summary>
    Private Sub txtSuperficie_Deroga(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperficie.Deroga
        derogaSuperficie.Visible = True
    End Sub

#End Region
    ''' <summary>
    ''' Minimum area of the openings, S * K * q with q the heat input of the plant (kW), as in 3.3.4
    ''' and 4.3.4: S is 0.001 above ground and 0.0015 below, K is 0.8 (above) or 0.9 (below)
    ''' with gas detection, else 1. Without an answer, a location or q, no derogation is shown.
    ''' </summary>
    Private Sub SetDerogaSuperficie()
        ' q does not come from this record. PortataNastri is read from the practice's section cast
        ' to CompilazioneSezione74, and when it is missing the message is cleared too.
        If Not txtSuperficie.Value.HasValue OrElse Not chkRilevazione.Checked.HasValue OrElse Not cmbUbicazione.SelectedValue.HasValue _
            OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataNastri.HasValue Then
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).PortataNastri.Value
        Dim fuoriTerra As Boolean = (cmbUbicazione.SelectedValue.Value = TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_3.TIPO_LUOGO_UBICAZIONE.Fuori)
        ' Worked example: above ground with detection and q = 100 gives 0.001 * 0.8 * 100 = 0.08
        ' m2. Below ground without detection gives 0.0015 * 1 * 100 = 0.15 m2.
        Dim S As Single = IIf(fuoriTerra, 0.001, 0.0015)
        Dim K As Single = IIf(chkRilevazione.Checked.Value, IIf(fuoriTerra, 0.8, 0.9), 1)
        Dim min As Single = S * K * q

        ' Only an area strictly below min sets the message. An area equal to min clears it and
        ' hides the panel.
        If txtSuperficie.Value.Value < min Then
            txtSuperficie.SettaDeroga(String.Format("La superficie deve essere superiore a {0} * {1} * {2}, ovvero {3} m2", S, K, q, min))
        Else
            txtSuperficie.SettaDeroga(String.Empty)
            derogaSuperficie.Visible = False
        End If
    End Sub

End Class

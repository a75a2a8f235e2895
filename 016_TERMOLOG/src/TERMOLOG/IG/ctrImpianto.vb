' A user control that edits plant-wide calculation settings held in ClGlobal.impi: supply
' temperature, temperature drop, mean velocities, velocity limits, outdoor design temperature and
' spline drawing. New_Load fills the controls from that shared object, preferring temperatures
' read from a collector or generator. After that, every edit calls Registra, which writes all
' values back. The pEsci flag blocks those writes while New_Load fills the fields. Link clicks and
' spline changes raise events so the host can react.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrImpianto
    ''' <summary>
    ''' Starts True so that TextChanged events fired during construction exit Registra without
    ''' writing fields that are still empty. New_Load clears it once loading ends.
    ''' </summary>
    Dim pEsci As Boolean = True
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ImpostaCentrale(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ImpostaComune(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Property Modificato As Boolean

#Region " Standard "

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()

    End Sub
#End Region

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        RaiseEvent ImpostaCentrale(Me, New System.EventArgs)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        RaiseEvent ImpostaComune(Me, New System.EventArgs)
    End Sub

    Private Sub cmbVelocita_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVelocita.SelectedIndexChanged
        Nascondi()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        AssegnaAiGeneratori()
    End Sub

    Private Sub txtHum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaltoTermico.KeyPress, txtCircuitoPrinc.KeyPress, txtAnelli.KeyPress, txtMin.KeyPress, txtMax.KeyPress, txtTEsterna.KeyPress, txtTempMandata.KeyPress
        ' Key 46 is '.' and key 44 is ','. Either is rewritten to the program's decimal separator,
        ' so both keys type the same thing. Any other key goes to the numeric filter, whose result
        ' decides whether the key is suppressed.
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) And Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
            e.KeyChar = Strumenti.Programma.Sep_Dec
        Else
            e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
        End If
    End Sub

    Private Sub txtTEsterna_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTEsterna.TextChanged
        Registra()
    End Sub

    Private Sub txtTempMandata_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTempMandata.TextChanged
        Registra()
    End Sub

    Private Sub txtSaltoTermico_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSaltoTermico.TextChanged
        Registra()
    End Sub

    Private Sub txtCircuitoPrinc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCircuitoPrinc.TextChanged
        Registra()
    End Sub

    Private Sub txtAnelli_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAnelli.TextChanged
        Registra()
    End Sub

    Private Sub txtMin_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMin.TextChanged
        Registra()
    End Sub

    Private Sub txtMax_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMax.TextChanged
        Registra()
    End Sub

    Private Sub chkVelocita_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVelocita.CheckedChanged
        Nascondi()
        Registra()
    End Sub

    Private Sub cmbVelocita_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbVelocita.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub Nascondi()
        On Error Resume Next
        ' Index 1 enables the main-circuit and ring velocity inputs. Index 0 means preset
        ' diameters are used, which Registra stores as UsaDiametriImpostati.
        Dim Ena As Boolean = CBool(cmbVelocita.SelectedIndex = 1)
        Label18.Enabled = Ena
        Label20.Enabled = Ena
        Label25.Enabled = Ena
        Label27.Enabled = Ena
        txtCircuitoPrinc.Enabled = Ena
        txtAnelli.Enabled = Ena

        ' The minimum and maximum velocity fields only appear when velocity checking is on.
        Ena = CBool(chkVelocita.Checked)
        Label16.Visible = Ena
        Label17.Visible = Ena
        Label40.Visible = Ena
        Label41.Visible = Ena
        txtMin.Visible = Ena
        txtMax.Visible = Ena

    End Sub


    Private Sub InitForm()

    End Sub

    ''' <summary>
    ''' Must be called by the host to populate the control. Until it finishes, edits are not saved.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        ' Set before any field is assigned, so each TextChanged handler returns from Registra at
        ' once. A spline checkbox change still raises Aggiorna during loading.
        pEsci = True
        Dim T = 0.0!, DT = 0.0!

        ' T and DT stay 0 when no collector or generator exists, and the stored plant values are
        ' then shown instead.
        GetDatiCalcolo(T, DT)

        ' A zero value is treated as unset and replaced by a default: supply 50, drop 10, both
        ' velocities 1.
        If ClGlobal.impi.TMandata = 0.0! Then ClGlobal.impi.TMandata = 50.0!
        If ClGlobal.impi.DeltaT = 0.0! Then ClGlobal.impi.DeltaT = 10.0!
        If ClGlobal.impi.VmediaPrincipale = 0.0! Then ClGlobal.impi.VmediaPrincipale = 1.0!
        If ClGlobal.impi.VmediaAnelli = 0.0! Then ClGlobal.impi.VmediaAnelli = 1.0!

        If T = 0.0! Then
            txtTempMandata.Text = Format(ClGlobal.impi.TMandata, "N2")
        Else
            txtTempMandata.Text = Format(T, "N2")
        End If
        If DT = 0.0! Then
            txtSaltoTermico.Text = Format(ClGlobal.impi.DeltaT, "N2")

        Else
            txtSaltoTermico.Text = Format(DT, "N2")
        End If

        txtCircuitoPrinc.Text = ClGlobal.impi.VmediaPrincipale.ToString("N2")
        txtAnelli.Text = ClGlobal.impi.VmediaAnelli.ToString("N2")
        chkVelocita.Checked = ClGlobal.impi.VerificaV

        txtMin.Text = Format(ClGlobal.impi.VelocitaMin, "N2")
        txtMax.Text = Format(ClGlobal.impi.VelocitaMax, "N2")
        ' A stored True selects index 0 (preset diameters). False selects index 1 (computed from
        ' velocities).
        cmbVelocita.SelectedIndex = IIf(ClGlobal.impi.UsaDiametriImpostati, 0, 1)

        txtTEsterna.Text = ClGlobal.impi.TempEsternaProgetto.ToString("N1")
        ' The track bar holds the tension times 100. For example, 0.35 becomes 35, and Registra
        ' divides by 100 to get 0.35 back.
        TrackBar1.Value = ClGlobal.impi.TensioneSpline * 100
        chkSpline.Checked = ClGlobal.impi.DisegnaSpline

        ' Writing is unlocked only here, after every control holds its loaded value.
        pEsci = False
        ' The manual assign link only matters with two or more generators. With exactly one,
        ' Registra assigns the values automatically.
        LinkLabel1.Visible = (ClGlobal.impi.ContaElemento(ClClasseBase.E_TIPO_OGGETTO.OGGETTO_TIPO_GENERATORE) > 1)
    End Sub

    ''' <summary>
    ''' The first collector found supplies the values. Generators are checked only when no collector
    ''' exists. If neither exists, the ByRef arguments are left unchanged.
    ''' </summary>
    Sub GetDatiCalcolo(ByRef TMandata As Single, ByRef deltaT As Single)
        On Error Resume Next
        Dim Trovato As Boolean = False
        For i As Int16 = 0 To ClGlobal.impi.collOggetti.Count - 1
            If ClGlobal.impi.collOggetti(i).isCollettore Then
                deltaT = ClGlobal.impi.collOggetti(i).istanzaDisegno.DeltaTemp
                TMandata = ClGlobal.impi.collOggetti(i).istanzaDisegno.Tf
                Trovato = True
                Exit For
            End If
        Next
        If Not Trovato Then
            For i As Int16 = 0 To ClGlobal.impi.collOggetti.Count - 1
                If ClGlobal.impi.collOggetti(i).isGeneratore Then
                    deltaT = ClGlobal.impi.collOggetti(i).istanzaDisegno.DeltaTemp
                    TMandata = ClGlobal.impi.collOggetti(i).istanzaDisegno.Tf
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub Mostra()

    End Sub

    ''' <summary>
    ''' Text is assigned to numeric properties by implicit conversion. Under On Error Resume Next,
    ''' text that fails to convert skips that assignment and keeps the previous value.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        If pEsci Then Exit Sub
        ClGlobal.impi.VmediaPrincipale = txtCircuitoPrinc.Text
        ClGlobal.impi.VmediaAnelli = txtAnelli.Text
        ClGlobal.impi.TMandata = txtTempMandata.Text
        ClGlobal.impi.DeltaT = txtSaltoTermico.Text
        ClGlobal.impi.TensioneSpline = TrackBar1.Value / 100
        ClGlobal.impi.DisegnaSpline = chkSpline.Checked
        ClGlobal.impi.VerificaV = chkVelocita.Checked
        ' When checking is off, the stored limits are left as they were, so they come back if the
        ' box is checked again.
        If chkVelocita.Checked Then
            ClGlobal.impi.VelocitaMin = txtMin.Text
            ClGlobal.impi.VelocitaMax = txtMax.Text
        End If
        ClGlobal.impi.UsaDiametriImpostati = (cmbVelocita.SelectedIndex = 0)

        ' The old value is kept so that rooms are only overwritten on a real change. For example,
        ' going from -5.00 to -7.00 pushes -7 to every room, but retyping -5.00 leaves per-room
        ' values alone.
        Dim Old As Double = ClGlobal.impi.TempEsternaProgetto
        ClGlobal.impi.TempEsternaProgetto = txtTEsterna.Text

        If Math.Abs(Old - CDbl(ClGlobal.impi.TempEsternaProgetto)) > 0.01 Then
            For i As Integer = 0 To ClGlobal.impi.collLocali.Count - 1
                ClGlobal.impi.collLocali(i).TempEsterna = ClGlobal.impi.TempEsternaProgetto
            Next
        End If

        ' With a single generator, each save also copies the supply temperature and drop to it.
        ' Several generators need the link click instead.
        If ClGlobal.impi.ContaElemento(ClClasseBase.E_TIPO_OGGETTO.OGGETTO_TIPO_GENERATORE) = 1 Then
            AssegnaAiGeneratori()
        End If
    End Sub

    ''' <summary>
    ''' Copies the current plant supply temperature and drop into the drawing instance of every
    ''' generator.
    ''' </summary>
    Private Sub AssegnaAiGeneratori()
        On Error Resume Next
        For i As Integer = 0 To ClGlobal.impi.collOggetti.Count - 1
            If ClGlobal.impi.collOggetti(i).isGeneratore Then
                Dim g As clGeneratore = ClGlobal.impi.collOggetti(i)
                g.istanzaDisegno.Tf = ClGlobal.impi.TMandata
                g.istanzaDisegno.DeltaTemp = ClGlobal.impi.DeltaT
            End If
        Next
    End Sub

    Private Sub chkSpline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSpline.CheckedChanged
        On Error Resume Next
        lblTensione.Visible = chkSpline.Checked
        TrackBar1.Visible = chkSpline.Checked
        Registra()
        RaiseEvent Aggiorna(Me, e)
    End Sub

    ''' <summary>
    ''' Reacting on mouse release rather than on every scroll step saves the tension and redraws
    ''' once per drag.
    ''' </summary>
    Private Sub TrackBar1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TrackBar1.MouseUp
        On Error Resume Next
        Registra()
        RaiseEvent Aggiorna(Me, e)
    End Sub
End Class
End Namespace

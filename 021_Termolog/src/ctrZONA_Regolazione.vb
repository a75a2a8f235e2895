''' <summary>
''' A user control that edits the regulation settings of one Archivi.cl_Ramificazione_H. Mostra
''' loads the object's stored values into the combos and text box, and Registra writes the current
''' selections back into it. Whenever the regulation type, characteristics, inertia or panel
''' selection changes, Calcola_EtaRg_11300 recomputes the value shown in txtEtaRg_11300. A
''' DataChangeListener together with pModificato tracks unsaved edits, and Prossimo, Precedente and
''' Copia_Regolazione hand navigation and copying to the hosting form.
''' </summary>
Public Class ctrZONA_Regolazione


    Private Sub Calcola_EtaRg_11300()

        ' If the shared calculation throws, locEtaRg keeps its initial 0, so the text box shows 0
        ' rather than a stale value.
        On Error Resume Next

        Dim locEtaRg As Double = 0

        ' Raw selected indexes are passed through, so the item order filled in CaricaCombo and
        ' Mostra must match what Calcola_EtaRg_2013 expects; inertia is passed as True only for
        ' index 0, the first item added to cmbInerzia.
        locEtaRg = Archivi.cl_Ramificazione_H.Calcola_EtaRg_2013(cmbTipoRegolazione_11300.SelectedIndex,
                                       cmbCaratteristiche_11300.SelectedIndex,
                                       (cmbInerzia.SelectedIndex = 0),
                                       cmbPannelliIntegrati_Annegati_11300.SelectedIndex)

        txtEtaRg_11300.Value = locEtaRg

    End Sub
    Private Sub cmbTipoRegolazione_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoRegolazione_11300.SelectedIndexChanged

        On Error Resume Next

        ' Indexes 0 and 5 are the first and last items added in CaricaCombo. Checking the
        ' automatic box here fires its CheckedChanged handler, which disables and greys the text
        ' box.
        If (cmbTipoRegolazione_11300.SelectedIndex = 0 Or cmbTipoRegolazione_11300.SelectedIndex = 5) Then
            'Solo climatica compensazione  0)
            'Manuale  5)
            cmbCaratteristiche_11300.Enabled = False
            txtEtaRg_11300.Value = 0
            CheckEtaRg_CalcoloAutomatico.Visible = True
            CheckEtaRg_CalcoloAutomatico.Checked = True
        Else
            cmbCaratteristiche_11300.Enabled = True
            ' Unchecking the box below also re-enables and focuses the text box through its
            ' CheckedChanged handler, but only if it was checked before.
            txtEtaRg_11300.Enabled = True
            CheckEtaRg_CalcoloAutomatico.Visible = False
            CheckEtaRg_CalcoloAutomatico.Checked = False
            Call Calcola_EtaRg_11300()
        End If

    End Sub
    Private Sub cmbCaratteristiche_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCaratteristiche_11300.SelectedIndexChanged
        Call Calcola_EtaRg_11300()
    End Sub
    Private Sub cmbPannelliIntegrati_Annegati_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPannelliIntegrati_Annegati_11300.SelectedIndexChanged
        Call Calcola_EtaRg_11300()
    End Sub
    Private Sub CaricaCombo()

        On Error Resume Next

        ' The list is normally cleared and refilled on every Mostra, unless its second item's text
        ' is "v". Either way, stored indexes 0 to 5 map to the six items in the order added below.
        If cmbTipoRegolazione_11300.Items.Count > 1 Then
            If cmbTipoRegolazione_11300.Items(1).ToString() = "v" Then
                Exit Sub
            End If
        End If
        cmbTipoRegolazione_11300.BeginUpdate()

        cmbTipoRegolazione_11300.Items.Clear()
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Solo_climatica_compensazione_c)
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Solo_di_zona)
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Solo_per_singolo_ambiente)
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Zona_climatica)
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Per_singolo_ambiente_climatica)
        cmbTipoRegolazione_11300.Items.Add(My.Resources.Resources.Regolazione_manuale_termostato)

        cmbTipoRegolazione_11300.EndUpdate()

    End Sub
    Public Sub Mostra(ByVal _Ramificazione_H As Archivi.cl_Ramificazione_H)

        On Error Resume Next

        ' One-time setup runs only on the first call; later calls only reload values.
        If Not pFattaInit Then

            pFattaInit = True

            dataListener = New RensaTra.Controlli.DataChangeListener

            dataListener.RegistraControllo(ExpandablePanel1)

            dataListener.SospendiListener()

            Me.Size = ExpandablePanel1.Size

            cmbInerzia.Items.Add(My.Resources.Resources.Bassa)
            cmbInerzia.Items.Add(My.Resources.Resources.Elevata)
            ' Setting the index fires cmbInerzia_SelectedIndexChanged, which enables or disables
            ' the panel combo and recomputes.
            cmbInerzia.SelectedIndex = 0

            Strumenti.RibbonControl.initExpandable(ExpandablePanel1, True, False, True)

            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtEtaRg_11300, 1, 3, 0)

            tipTipoRegolazione.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000134_ClimaInv_TipoRegolazione", Strumenti.Programma.Folder_ImmaginiHelp())
            tipApplicaTutte.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000067_ClimaInv_Applicatutte", Strumenti.Programma.Folder_ImmaginiHelp)
            dataListener.AttivaListener()

            cmbCaratteristiche_11300.BeginUpdate()
            cmbCaratteristiche_11300.Items.Clear()
            cmbCaratteristiche_11300.Items.Add("On off")
            cmbCaratteristiche_11300.Items.Add(My.Resources.Resources.PI_o_PID)
            cmbCaratteristiche_11300.Items.Add(My.Resources.Resources.P_banda_prop_0_5_C)
            cmbCaratteristiche_11300.Items.Add(My.Resources.Resources.P_banda_prop_1_C)
            cmbCaratteristiche_11300.Items.Add(My.Resources.Resources.P_banda_prop_2_C)
            cmbCaratteristiche_11300.EndUpdate()

            cmbPannelliIntegrati_Annegati_11300.BeginUpdate()
            cmbPannelliIntegrati_Annegati_11300.Items.Clear()
            cmbPannelliIntegrati_Annegati_11300.Items.Add(My.Resources.Resources.Pannelli_integrati_nelle_strut)
            cmbPannelliIntegrati_Annegati_11300.Items.Add(My.Resources.Resources.Pannelli_annegati_nelle_strutt)
            cmbPannelliIntegrati_Annegati_11300.EndUpdate()

        End If

        ' Clearing the flag also resets the listener, so a Nothing argument still leaves the
        ' control marked unmodified, while the previously shown values stay in place.
        Me.FlipModificato(False)

        If _Ramificazione_H Is Nothing Then
            Exit Sub
        End If

        ' Suspended while values are loaded, so the programmatic changes below do not count as
        ' user edits.
        dataListener.SospendiListener()

        pRamificazioneH = _Ramificazione_H

        Call CaricaCombo()

        ' These assignments fire the combo handlers, which may zero or recompute txtEtaRg_11300
        ' and toggle the checkbox. The stored Eta_rg and CheckEtaRg are assigned afterwards so
        ' that they win.
        cmbTipoRegolazione_11300.SelectedIndex = pRamificazioneH.cmbTipoRegolazione
        cmbCaratteristiche_11300.SelectedIndex = pRamificazioneH.cmbCaratteristiche
        ' Maps the Boolean back to an index: True gives 0 (first item), and False gives 1.
        cmbInerzia.SelectedIndex = IIf(pRamificazioneH.RadioBassaInerzia, 0, 1)
        cmbPannelliIntegrati_Annegati_11300.SelectedIndex = pRamificazioneH.cmbPannelliIntegrati_Annegati

        txtEtaRg_11300.Value = pRamificazioneH.Eta_rg
        CheckEtaRg_CalcoloAutomatico.Checked = pRamificazioneH.CheckEtaRg
        chkRegolazione_Tutte.Checked = False
        ' With gb_numZone = 1 there is no other zone to apply to, so the apply-to-all option and
        ' its tip are hidden.
        chkRegolazione_Tutte.Visible = Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        tipApplicaTutte.Visible = Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        Me.ExpandablePanel1.Expanded = True
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Copies every control value back into laRamificazione and then marks the control as saved.
    ''' Errors are skipped line by line, so the function returns True regardless.
    ''' </summary>
    Public Function Registra(ByVal laRamificazione As Archivi.cl_Ramificazione_H) As Boolean
        On Error Resume Next


        laRamificazione.cmbTipoRegolazione = cmbTipoRegolazione_11300.SelectedIndex
        laRamificazione.cmbCaratteristiche = cmbCaratteristiche_11300.SelectedIndex
        ' True only when the first inertia item is selected, the inverse of the mapping in Mostra.
        laRamificazione.RadioBassaInerzia = cmbInerzia.SelectedIndex = 0
        laRamificazione.cmbPannelliIntegrati_Annegati = cmbPannelliIntegrati_Annegati_11300.SelectedIndex
        laRamificazione.Eta_rg = txtEtaRg_11300.Value
        laRamificazione.CheckEtaRg = CheckEtaRg_CalcoloAutomatico.Checked
        Me.FlipModificato(False)
        Return True

    End Function

    ''' <summary>
    ''' Passing True forces the modified state. Passing False clears it and also resets the
    ''' listener's own change tracking.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        pModificato = Valore
        If Not (Valore) Then
            dataListener.ResetListener()
        End If

    End Sub

    Private pModificato As Boolean = False
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Reports a change if either the listener saw a user edit or FlipModificato(True) was
            ' called.
            Return dataListener.IsDataChanged() OrElse pModificato
        End Get
    End Property
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Private pRamificazioneH As Archivi.cl_Ramificazione_H
    Private pFattaInit As Boolean


    Public Event Prossimo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Precedente(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The control raises navigation only, passing itself as sender; the host decides what to save
    ''' or show.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        RaiseEvent Precedente(Me, e)
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub

    Public Event Copia_Regolazione(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Copying to other zones is left to the host handling Copia_Regolazione.
    ''' </summary>
    Private Sub btnCopia_Regolazione_Click(sender As Object, e As EventArgs) Handles btnCopia_Regolazione.Click
        RaiseEvent Copia_Regolazione(Me, e)
    End Sub

    Private Sub Panel7_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Draws a one-pixel silver separator along the top edge of Panel1, spanning its width; the
        ' width is read late-bound from sender.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)
    End Sub

    Private Sub CheckEtaRg_CalcoloAutomatico_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEtaRg_CalcoloAutomatico.CheckedChanged

        On Error Resume Next

        ' While automatic calculation is on, the value can only be set in code, so the text box is
        ' locked and greyed. Turning it off hands the field to the user for manual entry.
        If CheckEtaRg_CalcoloAutomatico.Checked Then
            txtEtaRg_11300.Enabled = False
            txtEtaRg_11300.BackColor = Color.WhiteSmoke
        Else
            txtEtaRg_11300.Enabled = True
            txtEtaRg_11300.BackColor = Color.White
            txtEtaRg_11300.Focus()
        End If

    End Sub

    Private Sub cmbInerzia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbInerzia.SelectedIndexChanged
        ' The panel type matters only for the second inertia item (index 1), so it is disabled
        ' otherwise, though its selection is still passed to the calculation.
        cmbPannelliIntegrati_Annegati_11300.Enabled = cmbInerzia.SelectedIndex = 1
        Call Calcola_EtaRg_11300()
    End Sub

    ''' <summary>
    ''' Same top-edge silver separator, drawn for Panel8.
    ''' </summary>
    Private Sub Panel8_Paint(sender As Object, e As PaintEventArgs) Handles Panel8.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)
    End Sub

    ''' <summary>
    ''' Builds only the designer controls. Mostra must be called before the lists are filled and
    ''' dataListener exists.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
End Class

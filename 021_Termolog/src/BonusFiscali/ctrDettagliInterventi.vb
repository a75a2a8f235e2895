' A Windows Forms user control for editing the project's list of interventions: a flag for each
' item, plus its cost and, for some items, a VAT share or a size. The data lives in the global
' project object ClGlobal.prog.InterventiProgetto. InitForm runs once at construction; it disables
' every dependent field, formats the numeric boxes and attaches a change listener. New_Load then
' copies the stored values into the controls while the listener is suspended. Registra writes them
' back and resets the listener. The CheckedChanged handlers keep each box's Enabled state tied to
' its checkboxes, and ModalitàMiTE switches which set of cost fields is visible.
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl.HelperTextBox
Imports TERMOLOG.Archivi

Namespace BonusFiscali
Public Class ctrDettagliInterventi

    ''' <summary>
    ''' Created in InitForm and registered on the whole control. New_Load suspends it while filling
    ''' the controls, so those assignments do not count as user edits. Registra resets it after
    ''' saving, and Modificato reads its state.
    ''' </summary>
    Private dataListener As DataChangeListener
    ''' <summary>
    ''' Backing field for ModalitàMiTE. Change it only through the property, because the setter is
    ''' what updates the visibility of the fields.
    ''' </summary>
    Private Mite As Boolean = False

    ''' <summary>
    ''' InitForm must come after InitializeComponent, because it uses the controls the designer
    ''' creates and registers them with the listener.
    ''' </summary>
    Public Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione
        InitializeComponent()

        InitForm()

    End Sub

    ''' <summary>
    ''' Tells the caller whether the user changed anything since the last load or save, according to
    ''' the listener.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            ' With On Error Resume Next in InitForm, the listener may never have been created, so
            ' a missing listener is treated as "no changes".
            If dataListener Is Nothing Then
                Return False
            Else
                Return dataListener.IsDataChanged
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the MiTE mode. Setting it swaps two groups of fields, so it can be set again at
    ''' any time to switch back.
    ''' </summary>
    Public Property ModalitàMiTE As Boolean
        Get
            Return Mite
        End Get
        Set(value As Boolean)
            Mite = value
            ' Both tables suspend layout so that the many visibility changes below cause only one
            ' relayout each, when ResumeLayout is called.
            tblInvolucro.SuspendLayout()
            tblImpianto.SuspendLayout()
            ' In MiTE mode the cost boxes for the opaque, closure, window, shading, plant and
            ' solar items are hidden. Only their checkboxes stay visible.
            txtOpachePiu25Oriz.Visible = Not Mite
            txtOpachePiu25Vert.Visible = Not Mite
            txtOpacheMeno25Oriz.Visible = Not Mite
            txtOpacheMeno25Vert.Visible = Not Mite
            txtCoperturaZNR.Visible = Not Mite
            txtOpacheZNR.Visible = Not Mite
            txtSerramenti.Visible = Not Mite
            txtSchermature.Visible = Not Mite
            txtCentralizzato.Visible = Not Mite
            txtImpiantoH.Visible = Not Mite
            txtImpiantoW.Visible = Not Mite
            txtImpiantoC.Visible = Not Mite
            txtSolare.Visible = Not Mite

            ' This group is the mirror of the one above: the BACS non-MiTE field and the VAT
            ' fields for BACS, barriers, photovoltaic, batteries and charging points appear only
            ' in MiTE mode. For example, setting True hides txtSolare and shows txtFotoIVA. The
            ' lighting VAT field is not touched by this property.
            lblBACSNonMite.Visible = Mite
            txtBACSNonMite.Visible = Mite
            lblBACSIVA.Visible = Mite
            txtBACSIVA.Visible = Mite
            lblBarriereIVA.Visible = Mite
            txtBarriereIVA.Visible = Mite
            lblFotoIVA.Visible = Mite
            txtFotoIVA.Visible = Mite
            lblBatterieIVA.Visible = Mite
            txtBatterieIVA.Visible = Mite
            lblColonnineIVA.Visible = Mite
            txtColonnineIVA.Visible = Mite
            tblInvolucro.ResumeLayout()
            tblImpianto.ResumeLayout()
            ' This runs after ResumeLayout so that it reads the recalculated heights. Line3 spans
            ' the taller table: with heights 300 and 420 it becomes 420.
            Line3.Height = Math.Max(tblInvolucro.Height, tblImpianto.Height)
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the starting state of the controls: every dependent checkbox, label and box is
    ''' disabled, the numeric boxes are configured, and the change listener is created.
    ''' </summary>
    Private Sub InitForm()
        ' If any statement fails, it is skipped and the rest of the setup still runs.
        On Error Resume Next
        ' Child checkboxes and labels start disabled. The CheckedChanged handlers enable them once
        ' their parent checkbox is ticked.
        chkOpachePiu25Oriz.Enabled = False
        chkOpachePiu25Vert.Enabled = False
        chkOpacheMeno25Oriz.Enabled = False
        chkOpacheMeno25Vert.Enabled = False
        lblAreaSerr.Enabled = False
        chkCentralizzato.Enabled = False
        chkImpiantoH.Enabled = False
        chkImpiantoW.Enabled = False
        chkImpiantoC.Enabled = False
        chkTermoregolazione.Enabled = False
        lblFotoIVA.Enabled = False
        lblFotoPot.Enabled = False
        lblBatterieIVA.Enabled = False
        lblBatterieCap.Enabled = False
        lblColonnineIVA.Enabled = False
        lblColonnineNr.Enabled = False
        lblBACSNonMite.Enabled = False
        lblBACSIVA.Enabled = False
        lblBarriereIVA.Enabled = False
        lblIlluminazioneIVA.Enabled = False

        ' All value boxes start disabled. New_Load setting a checkbox to False fires no
        ' CheckedChanged event when it is already False, so boxes for unticked items stay disabled
        ' after loading.
        txtOpachePiu25Oriz.Enabled = False
        txtOpachePiu25Vert.Enabled = False
        txtOpacheMeno25Oriz.Enabled = False
        txtOpacheMeno25Vert.Enabled = False
        txtCoperturaZNR.Enabled = False
        txtOpacheZNR.Enabled = False
        txtSerramenti.Enabled = False
        txtAreaSerr.Enabled = False
        txtSchermature.Enabled = False
        txtCentralizzato.Enabled = False
        txtImpiantoH.Enabled = False
        txtImpiantoW.Enabled = False
        txtImpiantoC.Enabled = False
        txtSolare.Enabled = False
        txtFoto.Enabled = False
        txtFotoIVA.Enabled = False
        txtFotoPot.Enabled = False
        txtBatterie.Enabled = False
        txtBatterieIVA.Enabled = False
        txtBatterieCap.Enabled = False
        txtColonnine.Enabled = False
        txtColonnineIVA.Enabled = False
        txtColonnineNr.Enabled = False
        txtBACS.Enabled = False
        txtBACSNonMite.Enabled = False
        txtBACSIVA.Enabled = False
        txtBarriere.Enabled = False
        txtBarriereIVA.Enabled = False
        txtIlluminazione.Enabled = False
        txtIlluminazioneIVA.Enabled = False

        ' These boxes use the helper's default settings. The two calls with extra arguments pass
        ' their own limit and a 3 instead. txtColonnineNr gets no call here.
        InitNumericTextbox(txtOpachePiu25Oriz)
        InitNumericTextbox(txtOpachePiu25Vert)
        InitNumericTextbox(txtOpacheMeno25Oriz)
        InitNumericTextbox(txtOpacheMeno25Vert)
        InitNumericTextbox(txtCoperturaZNR)
        InitNumericTextbox(txtOpacheZNR)
        InitNumericTextbox(txtSerramenti)
        InitNumericTextbox(txtAreaSerr, Single.MaxValue, 3)
        InitNumericTextbox(txtSchermature)
        InitNumericTextbox(txtCentralizzato)
        InitNumericTextbox(txtImpiantoH)
        InitNumericTextbox(txtImpiantoW)
        InitNumericTextbox(txtImpiantoC)
        InitNumericTextbox(txtSolare)
        InitNumericTextbox(txtFoto)
        InitNumericTextbox(txtFotoIVA)
        InitNumericTextbox(txtFotoPot, 99.999, 3)
        InitNumericTextbox(txtBatterie)
        InitNumericTextbox(txtBatterieIVA)
        InitNumericTextbox(txtBatterieCap)
        InitNumericTextbox(txtColonnine)
        InitNumericTextbox(txtColonnineIVA)
        InitNumericTextbox(txtBACS)
        InitNumericTextbox(txtBACSNonMite)
        InitNumericTextbox(txtBACSIVA)
        InitNumericTextbox(txtBarriere)
        InitNumericTextbox(txtBarriereIVA)
        InitNumericTextbox(txtIlluminazione)
        InitNumericTextbox(txtIlluminazioneIVA)

        ' The listener is created last, after every control is configured, and is registered on
        ' the whole control (Me).
        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me)
    End Sub

    ''' <summary>
    ''' Copies the interventions stored in the global project into the controls. Call it only after
    ''' construction, since it needs the listener created by InitForm.
    ''' </summary>
    Sub New_Load()
        On Error Resume Next
        ' While the listener is suspended, the assignments below are not recorded as edits.
        dataListener.SospendiListener()
        tbl.SuspendLayout()
        With TERMOLOG.Archivi.ClGlobal.prog.InterventiProgetto
            ' Setting a checkbox fires its CheckedChanged handler when the value changes, and that
            ' handler enables the linked fields. Parents are assigned before their children. If
            ' both Piu25 and Meno25 are stored as True, the Meno25 assignment unticks Piu25
            ' through its handler, so only Meno25 stays ticked.
            chkOpachePiu25.Checked = .IsolamentoOpachePiu25
            chkOpachePiu25Oriz.Checked = .IsolamentoOpachePiu25Orizzontali
            txtOpachePiu25Oriz.Value = .IsolamentoOpachePiu25Orizzontali_Costo
            chkOpachePiu25Vert.Checked = .IsolamentoOpachePiu25Verticali
            txtOpachePiu25Vert.Value = .IsolamentoOpachePiu25Verticali_Costo
            chkOpacheMeno25.Checked = .IsolamentoOpacheMeno25
            chkOpacheMeno25Oriz.Checked = .IsolamentoOpacheMeno25Orizzontali
            txtOpacheMeno25Oriz.Value = .IsolamentoOpacheMeno25Orizzontali_Costo
            chkOpacheMeno25Vert.Checked = .IsolamentoOpacheMeno25Verticali
            txtOpacheMeno25Vert.Value = .IsolamentoOpacheMeno25Verticali_Costo
            chkCoperturaZNR.Checked = .IsolamentoCopertureZNR
            txtCoperturaZNR.Value = .IsolamentoCopertureZNR_Costo
            chkOpacheZNR.Checked = .IsolamentoOpacheZNR
            txtOpacheZNR.Value = .IsolamentoOpacheZNR_Costo
            chkSerramenti.Checked = .Serramenti
            txtSerramenti.Value = .Serramenti_Costo
            txtAreaSerr.Value = .AreaSerramenti
            chkSchermature.Checked = .SchermatureMobili
            txtSchermature.Value = .SchermatureMobili_Costo
            ' Assigning the plant parent enables the centralised, heating, hot water, cooling and
            ' thermoregulation checkboxes. The child assignments that follow then enable each
            ' child's cost box.
            chkImpianto.Checked = .SostituzioneImpianto
            chkCentralizzato.Checked = .TrasformazioneCentralizzato
            txtCentralizzato.Value = .TrasformazioneCentralizzato_Costo
            chkImpiantoH.Checked = .SostituzioneImpiantoRiscaldamento
            txtImpiantoH.Value = .SostituzioneImpiantoRiscaldamento_Costo
            chkImpiantoW.Checked = .SostituzioneImpiantoACS
            txtImpiantoW.Value = .SostituzioneImpiantoACS_Costo
            chkImpiantoC.Checked = .SostituzioneImpiantoRaffrescamento
            txtImpiantoC.Value = .SostituzioneImpiantoRaffrescamento_Costo
            chkTermoregolazione.Checked = .InstallazioneTermoregolazione

            chkSolare.Checked = .InstallazioneSolareTermico
            txtSolare.Value = .InstallazioneSolareTermico_Costo
            chkFoto.Checked = .InstallazioneFotovoltaico
            txtFoto.Value = .InstallazioneFotovoltaico_Costo
            txtFotoIVA.Value = .InstallazioneFotovoltaico_IVA
            txtFotoPot.Value = .PotenzaFotovoltaico
            chkBatterie.Checked = .BatterieAccumulo
            txtBatterie.Value = .BatterieAccumulo_Costo
            txtBatterieIVA.Value = .BatterieAccumulo_IVA
            txtBatterieCap.Value = .CapacitàBatterie
            chkColonnine.Checked = .Colonnine
            txtColonnine.Value = .Colonnine_Costo
            txtColonnineIVA.Value = .Colonnine_IVA
            txtColonnineNr.Value = .NumeroColonnine
            chkBACS.Checked = .BACS
            txtBACS.Value = .BACS_Costo
            txtBACSNonMite.Value = .BACS_NonMite
            txtBACSIVA.Value = .BACS_IVA
            chkBarriere.Checked = .BarriereArchitettoniche
            txtBarriere.Value = .BarriereArchitettoniche_Costo
            txtBarriereIVA.Value = .BarriereArchitettoniche_IVA
            chkIlluminazione.Checked = .Relamping
            txtIlluminazione.Value = .Relamping_Costo
            txtIlluminazioneIVA.Value = .Relamping_IVA
        End With
        ' The table is resumed and shown only once it is fully filled, so partial states are never
        ' drawn.
        tbl.ResumeLayout()
        tbl.Visible = True
        ' Pending messages caused by the loading are processed while the listener is still
        ' suspended, before it is turned back on.
        Application.DoEvents()
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Writes the state of every control back into the global project's interventions, then resets
    ''' the listener.
    ''' </summary>
    Sub Registra()
        ' If an assignment fails, it is skipped and the remaining values are still saved.
        On Error Resume Next
        With TERMOLOG.Archivi.ClGlobal.prog.InterventiProgetto
            .IsolamentoOpachePiu25 = chkOpachePiu25.Checked
            ' A horizontal or vertical flag is saved as True only while its parent is also ticked.
            ' For example, Oriz ticked with Piu25 unticked is saved as False. The cost values are
            ' saved whatever the checkbox states are.
            .IsolamentoOpachePiu25Orizzontali = chkOpachePiu25Oriz.Checked AndAlso chkOpachePiu25.Checked
            .IsolamentoOpachePiu25Orizzontali_Costo = txtOpachePiu25Oriz.Value
            .IsolamentoOpachePiu25Verticali = chkOpachePiu25Vert.Checked AndAlso chkOpachePiu25.Checked
            .IsolamentoOpachePiu25Verticali_Costo = txtOpachePiu25Vert.Value
            .IsolamentoOpacheMeno25 = chkOpacheMeno25.Checked
            .IsolamentoOpacheMeno25Orizzontali = chkOpacheMeno25Oriz.Checked AndAlso chkOpacheMeno25.Checked
            .IsolamentoOpacheMeno25Orizzontali_Costo = txtOpacheMeno25Oriz.Value
            .IsolamentoOpacheMeno25Verticali = chkOpacheMeno25Vert.Checked AndAlso chkOpacheMeno25.Checked
            .IsolamentoOpacheMeno25Verticali_Costo = txtOpacheMeno25Vert.Value
            .IsolamentoCopertureZNR = chkCoperturaZNR.Checked
            .IsolamentoCopertureZNR_Costo = txtCoperturaZNR.Value
            .IsolamentoOpacheZNR = chkOpacheZNR.Checked
            .IsolamentoOpacheZNR_Costo = txtOpacheZNR.Value
            .Serramenti = chkSerramenti.Checked
            .Serramenti_Costo = txtSerramenti.Value
            .AreaSerramenti = txtAreaSerr.Value
            .SchermatureMobili = chkSchermature.Checked
            .SchermatureMobili_Costo = txtSchermature.Value
            ' The plant children below are saved exactly as their checkboxes stand. Unlike the
            ' opaque groups, they are not combined with chkImpianto.
            .SostituzioneImpianto = chkImpianto.Checked
            .TrasformazioneCentralizzato = chkCentralizzato.Checked
            .TrasformazioneCentralizzato_Costo = txtCentralizzato.Value
            .SostituzioneImpiantoRiscaldamento = chkImpiantoH.Checked
            .SostituzioneImpiantoRiscaldamento_Costo = txtImpiantoH.Value
            .SostituzioneImpiantoACS = chkImpiantoW.Checked
            .SostituzioneImpiantoACS_Costo = txtImpiantoW.Value
            .SostituzioneImpiantoRaffrescamento = chkImpiantoC.Checked


            .SostituzioneImpiantoRaffrescamento_Costo = txtImpiantoC.Value
            .InstallazioneTermoregolazione = chkTermoregolazione.Checked
            .InstallazioneSolareTermico = chkSolare.Checked
            .InstallazioneSolareTermico_Costo = txtSolare.Value
            .InstallazioneFotovoltaico = chkFoto.Checked
            .InstallazioneFotovoltaico_Costo = txtFoto.Value
            .InstallazioneFotovoltaico_IVA = txtFotoIVA.Value
            .PotenzaFotovoltaico = txtFotoPot.Value
            .BatterieAccumulo = chkBatterie.Checked
            .BatterieAccumulo_Costo = txtBatterie.Value
            .BatterieAccumulo_IVA = txtBatterieIVA.Value
            .CapacitàBatterie = txtBatterieCap.Value
            .Colonnine = chkColonnine.Checked
            .Colonnine_Costo = txtColonnine.Value
            .Colonnine_IVA = txtColonnineIVA.Value
            .NumeroColonnine = txtColonnineNr.Value
            .BACS = chkBACS.Checked
            .BACS_Costo = txtBACS.Value
            .BACS_NonMite = txtBACSNonMite.Value
            .BACS_IVA = txtBACSIVA.Value
            .BarriereArchitettoniche = chkBarriere.Checked
            .BarriereArchitettoniche_Costo = txtBarriere.Value
            .BarriereArchitettoniche_IVA = txtBarriereIVA.Value
            .Relamping = chkIlluminazione.Checked
            .Relamping_Costo = txtIlluminazione.Value
            .Relamping_IVA = txtIlluminazioneIVA.Value
        End With
        ' After saving, the listener is reset so that changes are counted from the saved state.
        dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Ticking or unticking the group enables or disables its two sub-checkboxes. Each cost box is
    ''' enabled only when both the group and its own sub-checkbox are ticked.
    ''' </summary>
    Private Sub chkOpachePiu25_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpachePiu25.CheckedChanged
        chkOpachePiu25Oriz.Enabled = chkOpachePiu25.Checked
        txtOpachePiu25Oriz.Enabled = chkOpachePiu25.Checked _
                                     AndAlso chkOpachePiu25Oriz.Checked
        chkOpachePiu25Vert.Enabled = chkOpachePiu25.Checked
        txtOpachePiu25Vert.Enabled = chkOpachePiu25.Checked _
                                     AndAlso chkOpachePiu25Vert.Checked
        ' The two opaque-insulation groups exclude each other: ticking this one unticks the other.
        ' That in turn runs the other group's handler and disables its fields.
        If chkOpachePiu25.Checked Then chkOpacheMeno25.Checked = False
    End Sub
    ''' <summary>
    ''' Each sub-checkbox re-evaluates the same rule as its group, so the order in which the boxes
    ''' are ticked does not matter.
    ''' </summary>
    Private Sub chkOpachePiu25Oriz_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpachePiu25Oriz.CheckedChanged
        txtOpachePiu25Oriz.Enabled = chkOpachePiu25.Checked _
                                     AndAlso chkOpachePiu25Oriz.Checked
    End Sub
    Private Sub chkOpachePiu25Vert_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpachePiu25Vert.CheckedChanged
        txtOpachePiu25Vert.Enabled = chkOpachePiu25.Checked _
                                     AndAlso chkOpachePiu25Vert.Checked
    End Sub
    ''' <summary>
    ''' Mirror of the Piu25 handler, with the same two-level rule and the same mutual exclusion.
    ''' </summary>
    Private Sub chkOpacheMeno25_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpacheMeno25.CheckedChanged
        chkOpacheMeno25Oriz.Enabled = chkOpacheMeno25.Checked
        txtOpacheMeno25Oriz.Enabled = chkOpacheMeno25.Checked _
                                     AndAlso chkOpacheMeno25Oriz.Checked
        chkOpacheMeno25Vert.Enabled = chkOpacheMeno25.Checked
        txtOpacheMeno25Vert.Enabled = chkOpacheMeno25.Checked _
                                     AndAlso chkOpacheMeno25Vert.Checked
        If chkOpacheMeno25.Checked Then chkOpachePiu25.Checked = False
    End Sub
    Private Sub chkOpacheMeno25Oriz_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpacheMeno25Oriz.CheckedChanged
        txtOpacheMeno25Oriz.Enabled = chkOpacheMeno25.Checked _
                                     AndAlso chkOpacheMeno25Oriz.Checked
    End Sub
    Private Sub chkOpacheMeno25Vert_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpacheMeno25Vert.CheckedChanged
        txtOpacheMeno25Vert.Enabled = chkOpacheMeno25.Checked _
                                     AndAlso chkOpacheMeno25Vert.Checked
    End Sub
    ''' <summary>
    ''' The single-level items from here on enable their fields directly from their own checkbox.
    ''' </summary>
    Private Sub chkCoperturaZNR_CheckedChanged(sender As Object, e As EventArgs) Handles chkCoperturaZNR.CheckedChanged
        txtCoperturaZNR.Enabled = chkCoperturaZNR.Checked
    End Sub
    Private Sub chkOpacheZNR_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpacheZNR.CheckedChanged
        txtOpacheZNR.Enabled = chkOpacheZNR.Checked
    End Sub
    ''' <summary>
    ''' The window item also controls its area box and label, so the area can be entered only while
    ''' the item is ticked.
    ''' </summary>
    Private Sub chkSerramenti_CheckedChanged(sender As Object, e As EventArgs) Handles chkSerramenti.CheckedChanged
        txtSerramenti.Enabled = chkSerramenti.Checked
        lblAreaSerr.Enabled = chkSerramenti.Checked
        txtAreaSerr.Enabled = chkSerramenti.Checked
    End Sub
    Private Sub chkSchermature_CheckedChanged(sender As Object, e As EventArgs) Handles chkSchermature.CheckedChanged
        txtSchermature.Enabled = chkSchermature.Checked
    End Sub
    ''' <summary>
    ''' The plant checkbox enables its four sub-items and the thermoregulation checkbox. Each
    ''' sub-item's cost box also needs its own checkbox ticked. Thermoregulation has no cost box.
    ''' </summary>
    Private Sub chkImpianto_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpianto.CheckedChanged
        chkCentralizzato.Enabled = chkImpianto.Checked
        txtCentralizzato.Enabled = chkImpianto.Checked _
                                     AndAlso chkCentralizzato.Checked
        chkImpiantoH.Enabled = chkImpianto.Checked
        txtImpiantoH.Enabled = chkImpianto.Checked _
                                     AndAlso chkImpiantoH.Checked
        chkImpiantoW.Enabled = chkImpianto.Checked
        txtImpiantoW.Enabled = chkImpianto.Checked _
                               AndAlso chkImpiantoW.Checked
        chkImpiantoC.Enabled = chkImpianto.Checked
        txtImpiantoC.Enabled = chkImpianto.Checked _
                               AndAlso chkImpiantoC.Checked
        chkTermoregolazione.Enabled = chkImpianto.Checked
    End Sub
    ''' <summary>
    ''' These four handlers repeat the plant rule for the box that raised the event.
    ''' </summary>
    Private Sub chkCentralizzato_CheckedChanged(sender As Object, e As EventArgs) Handles chkCentralizzato.CheckedChanged
        txtCentralizzato.Enabled = chkImpianto.Checked _
                                     AndAlso chkCentralizzato.Checked
    End Sub
    Private Sub chkImpiantoH_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpiantoH.CheckedChanged
        txtImpiantoH.Enabled = chkImpianto.Checked _
                               AndAlso chkImpiantoH.Checked
    End Sub
    Private Sub chkImpiantoW_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpiantoW.CheckedChanged
        txtImpiantoW.Enabled = chkImpianto.Checked _
                               AndAlso chkImpiantoW.Checked
    End Sub
    Private Sub chkImpiantoC_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpiantoC.CheckedChanged
        txtImpiantoC.Enabled = chkImpianto.Checked _
                               AndAlso chkImpiantoC.Checked
    End Sub
    Private Sub chkSolare_CheckedChanged(sender As Object, e As EventArgs) Handles chkSolare.CheckedChanged
        txtSolare.Enabled = chkSolare.Checked
    End Sub
    ''' <summary>
    ''' The photovoltaic item enables its cost, VAT and power fields together. Whether the VAT field
    ''' can be seen depends on ModalitàMiTE.
    ''' </summary>
    Private Sub chkFoto_CheckedChanged(sender As Object, e As EventArgs) Handles chkFoto.CheckedChanged
        txtFoto.Enabled = chkFoto.Checked
        lblFotoIVA.Enabled = chkFoto.Checked
        txtFotoIVA.Enabled = chkFoto.Checked
        lblFotoPot.Enabled = chkFoto.Checked
        txtFotoPot.Enabled = chkFoto.Checked
    End Sub
    ''' <summary>
    ''' The batteries item works the same way for its cost, VAT and capacity fields.
    ''' </summary>
    Private Sub chkBatterie_CheckedChanged(sender As Object, e As EventArgs) Handles chkBatterie.CheckedChanged
        txtBatterie.Enabled = chkBatterie.Checked
        lblBatterieIVA.Enabled = chkBatterie.Checked
        txtBatterieIVA.Enabled = chkBatterie.Checked
        lblBatterieCap.Enabled = chkBatterie.Checked
        txtBatterieCap.Enabled = chkBatterie.Checked
    End Sub
    ''' <summary>
    ''' The charging-point item enables its cost, VAT and count fields.
    ''' </summary>
    Private Sub chkColonnine_CheckedChanged(sender As Object, e As EventArgs) Handles chkColonnine.CheckedChanged
        txtColonnine.Enabled = chkColonnine.Checked
        lblColonnineIVA.Enabled = chkColonnine.Checked
        txtColonnineIVA.Enabled = chkColonnine.Checked
        lblColonnineNr.Enabled = chkColonnine.Checked
        txtColonnineNr.Enabled = chkColonnine.Checked
    End Sub
    ''' <summary>
    ''' The BACS item enables its cost, non-MiTE and VAT fields. The last two are visible only in
    ''' MiTE mode.
    ''' </summary>
    Private Sub chkBACS_CheckedChanged(sender As Object, e As EventArgs) Handles chkBACS.CheckedChanged
        txtBACS.Enabled = chkBACS.Checked
        lblBACSNonMite.Enabled = chkBACS.Checked
        txtBACSNonMite.Enabled = chkBACS.Checked
        lblBACSIVA.Enabled = chkBACS.Checked
        txtBACSIVA.Enabled = chkBACS.Checked
    End Sub
    ''' <summary>
    ''' The architectural-barriers item enables its cost and VAT fields.
    ''' </summary>
    Private Sub chkBarriere_CheckedChanged(sender As Object, e As EventArgs) Handles chkBarriere.CheckedChanged
        txtBarriere.Enabled = chkBarriere.Checked
        lblBarriereIVA.Enabled = chkBarriere.Checked
        txtBarriereIVA.Enabled = chkBarriere.Checked
    End Sub
    ''' <summary>
    ''' The lighting item enables its cost and VAT fields. Its VAT field stays visible in both
    ''' modes.
    ''' </summary>
    Private Sub chkIlluminazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkIlluminazione.CheckedChanged
        txtIlluminazione.Enabled = chkIlluminazione.Checked
        lblIlluminazioneIVA.Enabled = chkIlluminazione.Checked
        txtIlluminazioneIVA.Enabled = chkIlluminazione.Checked
    End Sub


End Class
End Namespace

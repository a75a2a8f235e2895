' Event handlers of the window form cover three areas: the list of schedules and their editing
' dialog, the static winter panel (upper and lower panes, divisions, glazing) and the static
' summer shading panel. Schedules live in pSchedTot, and each list item's Tag holds its index
' there. Schedule_Salva is always called before another schedule is shown or created, so dialog
' edits land in the schedule that was showing. Geometry handlers end with
' DaFormAIstanza_e_Calcola_Geometria(primoSecondo), which pushes form values into the instance and
' recomputes. pModificato marks unsaved changes, and nearly every handler skips failing statements
' through On Error Resume Next.
Option Compare Text

Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports LogicAnalyzer32
Imports RensaTra
Imports Syncfusion.GridConverter
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.WinForms.GridConverter
Imports Syncfusion.DocIO.DLS
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports Microsoft.Web.WebView2.Core
Imports WW.Cad.IO
Imports WW.Cad.Model
Imports WW.Math
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo
Imports TERMOLOG.Archivi.DIAGNOSI.clElemento
Imports TERMOLOG.Archivi.DIAGNOSI.clPonteTermico
Imports TERMOLOG.Archivi.DIAGNOSI.clEdificio
Imports TERMOLOG.Archivi.DIAGNOSI.clProfiloGeometrico
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.ArchiviUI.frm_Contatti
Imports TERMOLOG.Computi
Imports TERMOLOG.IG
Imports TERMOLOG.Moduli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.DIAGNOSI.clTermoAcustico
Imports TERMOLOG.ArchiviUI.frm_Prodotti
Imports TERMOLOG.IG.importaIDF


Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


#Region "scheduling"


    ''' <summary>
    ''' Clicks on header row 0 or header column 0 are cancelled. Clicks on a row whose style is
    ''' disabled are ignored and do not set pModificato.
    ''' </summary>
    Private Sub gridSchedule_CellClick(sender As Object, e As GridCellClickEventArgs) Handles frmFinestraSchedule1.gridSchedule_CellClick1
        On Error Resume Next
        If e.RowIndex = 0 OrElse e.ColIndex = 0 Then
            e.Cancel = True
            Exit Sub
        ElseIf frmFinestraSchedule1.gridSchedule.RowStyles(e.RowIndex).Enabled = False Then
            Exit Sub
        End If
        ' Su_Giu2 receives the grid's current cell coordinates, not the ones carried by e. The
        ' grid is then flagged as changed.
        Su_Giu2(frmFinestraSchedule1.gridSchedule.CurrentCell.RowIndex, frmFinestraSchedule1.gridSchedule.CurrentCell.ColIndex)
        pModificato = True
    End Sub

    ''' <summary>
    ''' After a mouse selection, Su_Giu2 runs on every cell of the first selected range only, row by
    ''' row and then column by column. For example, rows 2 to 3 and columns 1 to 4 give eight calls.
    ''' Further ranges are not visited.
    ''' </summary>
    Private Sub gridschedule_MouseUp(sender As Object, e As MouseEventArgs) Handles frmFinestraSchedule1.gridschedule_MouseUp1
        On Error Resume Next
        If frmFinestraSchedule1.gridSchedule.Selections.Ranges.Count > 0 Then
            Dim rng As GridRangeInfo = frmFinestraSchedule1.gridSchedule.Selections.Ranges(0)
            For r As Integer = rng.Top To rng.Bottom
                For c As Integer = rng.Left To rng.Right
                    Su_Giu2(r, c)

                Next c
            Next r
        End If
    End Sub


    ''' <summary>
    ''' ItemSelectionChanged fires both when the old item loses selection and when the new one gains
    ''' it. Saving before showing writes the dialog's values into the outgoing schedule before the
    ''' Tag index loads the next one into the dialog.
    ''' </summary>
    Private Sub lstSchedule_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstSchedule.ItemSelectionChanged
        On Error Resume Next
        Schedule_Salva()
        Dim index As Integer = e.Item.Tag
        Schedule_Mostra(index)
    End Sub


    ''' <summary>
    ''' The current schedule is saved first so it is not overwritten. A new schedule named "Nuovo
    ''' scheduling" is then created and the dialog opens modally inside a spotlight overlay, which
    ''' is removed once the dialog closes.
    ''' </summary>
    Private Sub btnScheduleNew_Click(sender As Object, e As EventArgs) Handles btnScheduleNew.Click
        On Error Resume Next
        Schedule_Salva()
        Schedule_Nuovo("Nuovo scheduling")
        MostraSpotlights(300, 300, 0, 0)
        frmFinestraSchedule1.ShowDialog(Me)
        NascondiSpotlight()
        frmFinestraSchedule1.txtSchedule_Nome.Focus()

    End Sub

    ''' <summary>
    ''' The dialog edits the schedule already shown in it. Saving only after ShowDialog returns
    ''' stores what the user changed into the selected schedule.
    ''' </summary>
    Private Sub btnScheduleMostra_Click(sender As Object, e As EventArgs) Handles btnScheduleModifica.Click
        On Error Resume Next
        MostraSpotlights(300, 300, 0, 0)
        frmFinestraSchedule1.ShowDialog(Me)
        NascondiSpotlight()
        Schedule_Salva()
    End Sub

    ''' <summary>
    ''' With nothing selected, a message asks the user to choose a schedule. Otherwise the entry at
    ''' the item's Tag index is removed from pSchedTot and the list is rebuilt.
    ''' </summary>
    Private Sub btnScheduleElimina_Click(sender As Object, e As EventArgs) Handles btnScheduleElimina.Click
        On Error Resume Next
        If lstSchedule.SelectedItems.Count = 0 Then
            Dim msg As New Controlli.LogicalMsgBox(My.Resources.Seleziona_uno_scheduling, Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
            msg.SoloOk()
            msg.ShowDialog(Me)
        Else
            Dim index As Integer = lstSchedule.SelectedItems(0).Tag
            pSchedTot.RemoveAt(index)
            Schedule_MostraTutti()
            ' Selecting the first remaining item raises ItemSelectionChanged, which loads that
            ' schedule into the dialog. An empty list leaves nothing selected.
            If lstSchedule.Items.Count > 0 Then lstSchedule.Items(0).Selected = True
            pModificato = True

        End If

    End Sub

    ''' <summary>
    ''' The copy made by Clone gets a new GUID, so it can be told apart from its source, and it is
    ''' appended at the end of pSchedTot.
    ''' </summary>
    Private Sub btnScheduleDuplica_Click(sender As Object, e As EventArgs) Handles btnScheduleDuplica.Click
        On Error Resume Next
        If lstSchedule.SelectedItems.Count = 0 Then
            Dim msg As New Controlli.LogicalMsgBox(My.Resources.Seleziona_uno_scheduling, Controlli.LogicalMsgBox.E_TipoBottoni.OKCANCEL)
            msg.SoloOk()
            msg.ShowDialog(Me)
        Else
            Dim index As Integer = lstSchedule.SelectedItems(0).Tag
            Dim pDuplica As clScheduling = pSchedTot(index).Clone
            pDuplica.GUID = System.Guid.NewGuid.ToString
            pSchedTot.Add(pDuplica)
            Schedule_MostraTutti()
            ' Items.Find searches by the item's Name key. Selecting the copy therefore relies on
            ' the rebuilt list naming each item with its schedule's GUID. If nothing is found,
            ' indexing (0) fails and the selection is skipped, but pModificato is still set.
            lstSchedule.Items.Find(pDuplica.GUID, True)(0).Selected = True
            pModificato = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list entry's caption in step with the name being typed, keystroke by keystroke.
    ''' </summary>
    Private Sub txtSchedule_Nome_TextChanged(sender As Object, e As EventArgs) Handles frmFinestraSchedule1.txtSchedule_Nome_TextChanged1
        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            lstSchedule.SelectedItems(0).Text = frmFinestraSchedule1.txtSchedule_Nome.Text
        End If

    End Sub

    Private Sub lstSchedule_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSchedule.SelectedIndexChanged
        ' The bottom panel of the shading section can be used only while a schedule is selected.
        frmFinestraSchedule1.PanelSchedule_SchermatureBottom.Enabled = (lstSchedule.SelectedItems.Count > 0)
    End Sub


    ''' <summary>
    ''' Checking the box disables manual entry of both Tau boxes and calls CalcolaTau(True).
    ''' Unchecking only re-enables the boxes and does not recalculate.
    ''' </summary>
    Private Sub chkTau_CheckedChanged(sender As Object, e As EventArgs) Handles frmFinestraSchedule1.chkTau_CheckedChanged1
        frmFinestraSchedule1.txtSchedule_TauON.Enabled = Not (frmFinestraSchedule1.chkTau.Checked)
        frmFinestraSchedule1.txtSchedule_TauOFF.Enabled = Not (frmFinestraSchedule1.chkTau.Checked)
        If frmFinestraSchedule1.chkTau.Checked Then CalcolaTau(True)
    End Sub


    Private Sub cmbSchedule_ControlloSchermature_SelectedIndexChanged(sender As Object, e As EventArgs) Handles frmFinestraSchedule1.cmbSchedule_ControlloSchermature_SelectedIndexChanged1
        On Error Resume Next
        ' SelectedIndex is converted straight to E_TIPO_CONTROLLO, so the combo's item order must
        ' match the enum's values.
        Dim pTipoControllo As E_TIPO_CONTROLLO = frmFinestraSchedule1.cmbSchedule_ControlloSchermature.SelectedIndex


        frmFinestraSchedule1.PanelSchedule_Soglia.Enabled = (pTipoControllo = E_TIPO_CONTROLLO.Utente)
        ' Row 1 of the schedule grid is hidden for every control type except Combinata. The
        ' threshold panel is editable only for Utente.
        frmFinestraSchedule1.gridSchedule.HideRows.SetRange(1, 1, (pTipoControllo <> E_TIPO_CONTROLLO.Combinata))
        Select Case pTipoControllo
            Case E_TIPO_CONTROLLO.Automatico_methodA1A2_400_300_1h, E_TIPO_CONTROLLO.Automatico_methodA1A2_400_300_1h
                ' This automatic method presets a minimum of 200, a maximum of 300 and a time
                ' shift of 1.
                frmFinestraSchedule1.txtISoglia_min.Text = 200
                frmFinestraSchedule1.txtISoglia_max.Text = 300
                frmFinestraSchedule1.txtTimeShift.Text = 1
            Case E_TIPO_CONTROLLO.Automatico_methodC_200_2h, E_TIPO_CONTROLLO.Automatico_methodC_200_2h
                ' This automatic method presets both thresholds to 200 and a time shift of 2. Any
                ' other choice leaves the three fields as they were.
                frmFinestraSchedule1.txtISoglia_min.Text = 200
                frmFinestraSchedule1.txtISoglia_max.Text = 200
                frmFinestraSchedule1.txtTimeShift.Text = 2

            Case Else

        End Select
        ' The grid height setting is reapplied after the row visibility has changed.
        TERMOLOG.Strumenti.Griglia.SettaHGriglia(frmFinestraSchedule1.gridSchedule, True, -1)
    End Sub

    Private Sub dataStart_ValueChanged(sender As Object, e As EventArgs) Handles frmFinestraSchedule1.dataStart_ValueChanged1
        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            ' Both date handlers rewrite columns 1 and 2 from the two pickers' displayed text.
            ' Whichever date changes, the list row shows the current pair.
            lstSchedule.SelectedItems(0).SubItems(1).Text = frmFinestraSchedule1.dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = frmFinestraSchedule1.dataEnd.Text
        End If
    End Sub

    Private Sub dataEnd_ValueChanged(sender As Object, e As EventArgs) Handles frmFinestraSchedule1.dataEnd_ValueChanged1
        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            lstSchedule.SelectedItems(0).SubItems(1).Text = frmFinestraSchedule1.dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = frmFinestraSchedule1.dataEnd.Text
        End If
    End Sub

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        ' This preset writes fixed numbers into the four coefficient boxes. Each number is
        ' converted to text with the current culture's decimal separator.
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20
        txthci.Text = 2.5

    End Sub
    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20
        ' This differs from the preset above only in txthci, which is 5 here instead of 2.5.
        txthci.Text = 5
    End Sub

#End Region

#Region "Statico invernale"


    Private Sub chkSopraluce_CheckedChanged(sender As Object, e As EventArgs) Handles chkSopraluce.CheckedChanged
        On Error Resume Next
        ' Layout is suspended while many controls change visibility, so the table is laid out only
        ' once at ResumeLayout.
        TableLayoutSopraSotto.SuspendLayout()
        If chkSopraluce.Checked Then
            chkSopraluceOpaco.Visible = True
            txtAltezzaSopraluce.Visible = True
            lblFormaSopraluce.Visible = True

            cmbFormaSopraluce.Visible = True
            lblAltezzaSopraluce.Visible = True
            lblUMAltezzaSopraluce.Visible = True


            ' The text is converted to a number for the comparison. For example, "0" or "-5"
            ' becomes a default height of "30".
            If txtAltezzaSopraluce.Text <= 0 Then txtAltezzaSopraluce.Text = 30
        Else
            chkSopraluceOpaco.Visible = False
            ' Unchecking the opaque box raises its own handler if it was checked. That handler
            ' zeroes the conductivity and thickness and recomputes geometry.
            chkSopraluceOpaco.Checked = False
            cmbFormaSopraluce.Visible = False
            cmbFormaSopraluce.SelectedIndex = 0
            lblFormaSopraluce.Visible = False
            txtAltezzaSopraluce.Visible = False
            lblAltezzaSopraluce.Visible = False
            lblUMAltezzaSopraluce.Visible = False
            lblLambdaSopraluce.Visible = False
            cmbMaterialeSopra.Visible = False
            lblSpessoreSopraluce.Visible = False
            txtSpessoreSopraluce.Visible = False
            lblUMSpessoreSopraluce.Visible = False
            ' Setting the height to "0" makes the geometry calculation below see no upper pane.
            txtAltezzaSopraluce.Text = "0"

        End If
        TableLayoutSopraSotto.ResumeLayout()
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub chkSottoluce_CheckedChanged(sender As Object, e As EventArgs) Handles chkSottoluce.CheckedChanged
        On Error Resume Next
        TableLayoutSopraSotto.SuspendLayout()

        If chkSottoluce.Checked Then
            lblAltezzaSottoluce.Visible = True
            txtAltezzaSottoluce.Visible = True
            lblUMAltezzaSottoluce.Visible = True
            chkSottoluceOpaco.Visible = True
            ' As with the upper pane, a height that is not positive is replaced by 30 when the
            ' lower pane is turned on.
            If txtAltezzaSottoluce.Text <= 0 Then txtAltezzaSottoluce.Text = 30

        Else
            lblAltezzaSottoluce.Visible = False
            txtAltezzaSottoluce.Visible = False
            lblUMAltezzaSottoluce.Visible = False
            chkSottoluceOpaco.Visible = False
            ' Clearing the opaque lower pane box runs its handler, which zeroes the lower pane's
            ' conductivity and thickness.
            chkSottoluceOpaco.Checked = False
            lblLambdaSottoluce.Visible = False
            cmbMaterialeSotto.Visible = False
            txtLambdaSottoluce.Visible = False
            lblSpessoreSottoluce.Visible = False
            txtSpessoreSottoluce.Visible = False
            lblUMSpessoreSottoluce.Visible = False
            ' The lower pane's height is reset to "0" so the following geometry recalculation
            ' ignores it.
            txtAltezzaSottoluce.Text = "0"

        End If
        TableLayoutSopraSotto.ResumeLayout()

        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub cmbNDivOrizz_TextChanged(sender As Object, e As EventArgs) Handles cmbNDivOrizz.TextChanged
        On Error Resume Next
        ' The division thickness field shows only when the number of horizontal divisions is above
        ' zero. When hidden, its thickness is forced to 0 so it adds nothing to the geometry.
        txtSpessDivOrizz.Visible = (cmbNDivOrizz.Text > 0)
        If Not txtSpessDivOrizz.Visible Then txtSpessDivOrizz.Text = 0
        _Label1_21.Visible = txtSpessDivOrizz.Visible
        Label65.Visible = txtSpessDivOrizz.Visible
        Dim valore As Single = txtSpessDivOrizz.Text
        ' A visible thickness that is zero or negative takes the value of txtSpessSup. For
        ' example, choosing 2 divisions with a thickness of 0 copies that field.
        If txtSpessDivOrizz.Visible AndAlso valore <= 0 Then txtSpessDivOrizz.Text = txtSpessSup.Text
        ' The asymmetric frame setup runs before the geometry is recomputed, so the recalculation
        ' sees the new division layout.
        ImpostaSerramentoAsimmetrico()
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub cmbNDivVert_TextChanged(sender As Object, e As EventArgs) Handles cmbNDivVert.TextChanged
        On Error Resume Next

        ' This mirrors the horizontal case for vertical divisions: the field is hidden and zeroed
        ' at 0 divisions, and a non-positive thickness takes txtSpessSup once visible.
        txtSpessDivVert.Visible = (cmbNDivVert.Text > 0)
        If Not txtSpessDivVert.Visible Then txtSpessDivVert.Text = 0
        Label72.Visible = txtSpessDivVert.Visible
        Label64.Visible = txtSpessDivVert.Visible
        Dim valore As Single = txtSpessDivVert.Text
        If txtSpessDivVert.Visible AndAlso valore <= 0 Then txtSpessDivVert.Text = txtSpessSup.Text
        ImpostaSerramentoAsimmetrico()
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub chkSopraluceOpaco_CheckedChanged(sender As Object, e As EventArgs) Handles chkSopraluceOpaco.CheckedChanged
        TableLayoutSopraSotto.SuspendLayout()

        ' An opaque upper pane shows the material and thickness inputs and gets defaults when its
        ' values are missing. The conductivity box itself is not shown or hidden here.
        If chkSopraluceOpaco.Checked Then
            lblLambdaSopraluce.Visible = True
            cmbMaterialeSopra.Visible = True
            lblSpessoreSopraluce.Visible = True
            txtSpessoreSopraluce.Visible = True
            lblUMSpessoreSopraluce.Visible = True
            ' The default conductivity 0.15 is written with the current culture's decimal
            ' separator. Thickness defaults to 2.
            If txtLambdaSopraluce.Text <= 0 Then txtLambdaSopraluce.Text = CStr(0.15)
            If txtSpessoreSopraluce.Text <= 0 Then txtSpessoreSopraluce.Text = "2"
        Else
            lblLambdaSopraluce.Visible = False
            cmbMaterialeSopra.Visible = False
            lblSpessoreSopraluce.Visible = False
            txtSpessoreSopraluce.Visible = False
            lblUMSpessoreSopraluce.Visible = False
            ' Zeroing the conductivity and thickness when the pane is no longer opaque keeps stale
            ' values out of the recalculation.
            txtLambdaSopraluce.Text = "0"
            txtSpessoreSopraluce.Text = "0"

        End If
        TableLayoutSopraSotto.ResumeLayout()

        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub chkSottoluceOpaco_CheckedChanged(sender As Object, e As EventArgs) Handles chkSottoluceOpaco.CheckedChanged
        TableLayoutSopraSotto.SuspendLayout()

        If chkSottoluceOpaco.Checked Then
            lblLambdaSottoluce.Visible = True
            cmbMaterialeSotto.Visible = True
            lblSpessoreSottoluce.Visible = True
            txtSpessoreSottoluce.Visible = True
            lblUMSpessoreSottoluce.Visible = True
            ' The lower pane uses the same defaults as the upper one: conductivity 0.15 and
            ' thickness 2.
            If txtLambdaSottoluce.Text <= 0 Then txtLambdaSottoluce.Text = CStr(0.15)
            If txtSpessoreSottoluce.Text <= 0 Then txtSpessoreSottoluce.Text = "2"
        Else
            lblLambdaSottoluce.Visible = False
            cmbMaterialeSotto.Visible = False
            lblSpessoreSottoluce.Visible = False
            txtSpessoreSottoluce.Visible = False
            lblUMSpessoreSottoluce.Visible = False
            ' As above, turning off the opaque lower pane clears both values before geometry is
            ' recomputed.
            txtLambdaSottoluce.Text = "0"
            txtSpessoreSottoluce.Text = "0"
        End If

        TableLayoutSopraSotto.ResumeLayout()

        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub butCercaVetro_Click(sender As Object, e As EventArgs) Handles butCercaVetro.Click
        On Error Resume Next
        ' Opens the archive browser for glazing only, then disposes it once it closes.
        Dim F As New frmView(nomeDb, Edificio, progettoCorrente, frmView.ETIPOSTRUTTURA.VETRI, Me, foldertemp)
        F.ShowDialog()
        F.Dispose()
        F = Nothing
        ' Structures are reloaded after the browser may have changed them. The combo is refilled,
        ' and its previous text is put back unless it was empty, so the refill does not lose the
        ' user's choice.
        TERMOLOG.Archivi.clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Dim s As String = cmbNomeOpaca_Vetro.Text
        riempicomboElementiTrasparenti()
        If s <> "" Then cmbNomeOpaca_Vetro.Text = s
    End Sub

    Private Sub butNuovoVetro_Click(sender As Object, e As EventArgs) Handles butNuovoVetro.Click
        On Error Resume Next
        ' Opens the design form in glazing-only mode to create a new glass.
        Dim f As New frm_Progetta(foldertemp, 0, "Vetro", nomeDb, progettoCorrente, Me, False, Nothing, True, Nothing, "", "")
        f.SoloVetro = True
        f.ShowDialog()
        TERMOLOG.Archivi.clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Dim s As String = cmbNomeOpaca_Vetro.Text
        riempicomboElementiTrasparenti()
        If s <> "" Then cmbNomeOpaca_Vetro.Text = s
        If f.HoRegistrato_Cancellato_Qualcosa Then
            For i As Integer = 0 To cmbNomeOpaca_Vetro.Items.Count - 1
                ' Option Compare Text makes this match case-insensitive. If the form saved or
                ' deleted something, the first combo entry equal to the name typed in the form is
                ' selected.
                If cmbNomeOpaca_Vetro.Items(i) = f.txtNome.Text Then
                    cmbNomeOpaca_Vetro.SelectedIndex = i
                    Exit For
                End If
            Next

        End If
        f = Nothing

    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        ' Edits the glass currently chosen in the combo. Its Opaca record is looked up by
        ' description in the current report database, and its Id is passed to the form.
        Dim f As New frm_Progetta(foldertemp, 0, "Vetro", nomeDb, progettoCorrente, Me, False, Nothing, True, Nothing, "", "")
        f.SoloVetro = True
        Dim p As New Opaca
        p.RetrieveFromDescrizione(Programma.Nome_dbRelazioneCorrente(foldertemp), cmbNomeOpaca_Vetro.SelectedItem, True, Nothing)
        f.IDStruttura = p.Id
        f.ShowDialog()
        TERMOLOG.Archivi.clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Dim s As String = cmbNomeOpaca_Vetro.Text
        riempicomboElementiTrasparenti()
        If s <> "" Then cmbNomeOpaca_Vetro.Text = s
        ' After editing, the same reload, restore and select-by-name sequence runs as for a new
        ' glass.
        If f.HoRegistrato_Cancellato_Qualcosa Then
            For i As Integer = 0 To cmbNomeOpaca_Vetro.Items.Count - 1
                If cmbNomeOpaca_Vetro.Items(i) = f.txtNome.Text Then
                    cmbNomeOpaca_Vetro.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
        f = Nothing
    End Sub

    Public Sub aggiornaCampi()
        ' Only when movable shading is present does this run the calculation and store the encoded
        ' shading settings. The summer handler later restores values by decoding that stored text.
        ' The form is flagged as modified in every case.
        If Not chkSenzaSchermatureMobili.Checked Then
            calcolo()
            LAST_testoSchermatureMobili = codificaTestoSchermature()

        End If
        pModificato = True
    End Sub

    Private Sub txtUw_TextChanged(sender As Object, e As EventArgs) Handles txtUw.TextChanged
        On Error Resume Next
        ' Uw goes into the instance only when the user supplies final values. With closures
        ' present, the primed and corrected values are recomputed from it. Without closures, the
        ' corrected value simply equals Uw.
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            istanzaFinestra.Uw = CDbl(txtUw.TextBox.Value)
            If Not chkSenzaChiusureOscuranti.Checked Then
                istanzaFinestra.Calcola_UprimoW()
                istanzaFinestra.Calcola_Trasmittanza_Uw_corretta()
                txtUw_corretta.TextBox.Value = istanzaFinestra.U
                AggiornaVerificaTrasmittanza()
            Else
                txtUw_corretta.TextBox.Value = CDbl(txtUw.TextBox.Value)
                istanzaFinestra.U = CDbl(txtUw_corretta.TextBox.Value)
            End If
        End If

        ' The schedule's OFF field always receives the instance's Uw with three decimals and
        ' thousands grouping. For example, 1.4 becomes "1.400".
        frmFinestraSchedule1.txtSchedule_UwOFF.Text = Format(istanzaFinestra.Uw, "#,##0.000")

    End Sub

    Private Sub txtUw_corretta_TextChanged(sender As Object, e As EventArgs) Handles txtUw_corretta.TextChanged
        On Error Resume Next
        ' The corrected value is stored only when the user gives final values. Whatever happens,
        ' the schedule's ON field shows UprimoW, not U.
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            istanzaFinestra.U = CDbl(txtUw_corretta.TextBox.Value)
            AggiornaVerificaTrasmittanza()
        End If
        frmFinestraSchedule1.txtSchedule_UwON.Text = Format(istanzaFinestra.UprimoW, "#,##0.000")
    End Sub

    Private Sub txtUw_Primo_TextChanged(sender As Object, e As EventArgs) Handles txtUw_Primo.TextChanged
        On Error Resume Next
        ' UW1 and UW2 are written to the instance only while user-supplied final values are
        ' enabled. Otherwise they stay as computed.
        If chkIndicatiDallUtente_ValoriFinali.Checked Then istanzaFinestra.UW1 = CDbl(txtUw_Primo.Text)
    End Sub

    Private Sub txtUw_Secondo_TextChanged(sender As Object, e As EventArgs) Handles txtUw_Secondo.TextChanged
        On Error Resume Next
        If chkIndicatiDallUtente_ValoriFinali.Checked Then istanzaFinestra.UW2 = CDbl(txtUw_Secondo.Text)
    End Sub

#End Region

#Region "Statico estivo"


    Private Sub cmbTipoSchermaturaSolare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSchermaturaSolare.SelectedIndexChanged
        On Error Resume Next
        ' Every shading control is re-enabled first, so each case below only has to switch off
        ' what does not apply to it.
        Label14.Enabled = True
        RadioRicavati.Enabled = True
        RadioDichiarati.Enabled = True
        PanelDichiarati.Enabled = RadioDichiarati.Checked
        Label134.Enabled = True
        lblTipoTenda.Enabled = True
        Panel_SchermaturaTenda.Enabled = True
        Panel_SchermaturaAltro.Enabled = True

        Select Case cmbTipoSchermaturaSolare.SelectedIndex
            ' For a curtain, the curtain panel is shown and the transmission combo is brought in
            ' front of the position combo they share space with. Both shading factors are reset to
            ' 1.00.
            Case 0
                'Tenda 
                chkSenzaSchermatureMobili.Checked = False
                Panel_SchermaturaTenda.Visible = True
                Panel_SchermaturaAltro.Visible = False
                cmbTipoTenda.Enabled = True
                cmbPosizioneSchermatura.Enabled = False
                cmbPosizioneSchermatura.SendToBack()
                cmbPosizioneTenda.Enabled = True
                cmbTrasmissione.Enabled = True
                cmbTrasmissione.BringToFront()
                lblTrasmissione.Text = "Trasmissione"
                cmbTrasparenza.Enabled = False
                cmbColore.Enabled = False
                txtggl_sh_b.Text = Format(1, "#,##0.00")
                txtggl_sh_d.Text = Format(1, "#,##0.00")

            Case 3, 4, 5 'scura, veneziana - tapparella
                chkSenzaSchermatureMobili.Checked = False
                Panel_SchermaturaAltro.Visible = True
                Panel_SchermaturaTenda.Visible = False
                cmbTipoTenda.Enabled = False
                ' The roller type falls back to index 0 when none is chosen or when index 4 is
                ' selected.
                If cmbTipoTapparella.SelectedIndex = -1 OrElse cmbTipoTapparella.SelectedIndex = 4 Then cmbTipoTapparella.SelectedIndex = 0
                cmbPosizioneSchermatura.SelectedIndex = 0
                cmbPosizioneSchermatura.Enabled = False
                cmbPosizioneSchermatura.BringToFront()
                cmbPosizioneTenda.Enabled = False
                cmbTrasmissione.Enabled = False
                cmbTrasmissione.SendToBack()
                cmbColore.Enabled = Not RadioDichiarati.Checked
                cmbTrasparenza.Enabled = Not RadioDichiarati.Checked
                lblTrasmissione.Text = "Trasparenza"
                txtggl_sh_SU_ggl.Text = Format(1, "#,##0.00")

            Case 6 ' Senza schermature mobili
                ' With no movable shading, the flag is checked and every shading input is
                ' disabled, including the declared and derived choice.
                chkSenzaSchermatureMobili.Checked = True
                Panel_SchermaturaAltro.Visible = True
                Panel_SchermaturaTenda.Visible = False
                cmbTipoTenda.Enabled = False
                cmbPosizioneSchermatura.Enabled = False
                cmbPosizioneSchermatura.SendToBack()
                cmbPosizioneTenda.Enabled = False
                cmbTrasmissione.Enabled = False
                cmbTrasmissione.SendToBack()
                cmbTrasparenza.Enabled = False
                cmbColore.Enabled = False
                Label14.Enabled = False
                RadioRicavati.Enabled = False
                RadioDichiarati.Enabled = False
                PanelDichiarati.Enabled = False
                Label134.Enabled = False
                Panel_SchermaturaTenda.Enabled = False
                Panel_SchermaturaAltro.Enabled = False

            Case Else ' pellicola foglia lamelle persiane esterne, lamelle persiana interna
                chkSenzaSchermatureMobili.Checked = False
                Panel_SchermaturaAltro.Visible = True
                Panel_SchermaturaTenda.Visible = False
                lblTipoTenda.Enabled = False
                cmbTipoTenda.Enabled = False
                cmbPosizioneSchermatura.Enabled = True
                cmbPosizioneSchermatura.BringToFront()
                cmbPosizioneTenda.Enabled = False
                cmbTrasmissione.Enabled = False
                cmbTrasmissione.SendToBack()
                ' Colour and transparency can be edited only while values are derived, not
                ' declared.
                cmbColore.Enabled = Not RadioDichiarati.Checked
                cmbTrasparenza.Enabled = Not RadioDichiarati.Checked
                lblTrasmissione.Text = "Trasparenza"
                txtggl_sh_SU_ggl.Text = Format(1, "#,##0.00")

        End Select
        ' A Tag of "A" stops the handler here, after the controls are arranged but before stored
        ' values are restored or Tau is recalculated.
        If cmbTipoSchermaturaSolare.Tag = "A" Then Exit Sub

        ' Unless values are to be kept, empty Ug and g fields default to 0. The last encoded
        ' shading settings are then decoded back into the form.
        If Not mantieniValori Then
            If txtUg.Value Is Nothing Then txtUg.Value = 0
            If txtg_gl_n.Text = "" Then txtg_gl_n.Text = 0
            decodificaTestoSchermature(LAST_testoSchermatureMobili)
        End If

        ' Tau is recalculated last, once the control states and restored values are in place.
        CalcolaTau(False)


    End Sub



#End Region


End Class

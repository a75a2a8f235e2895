' Event handlers for a ribbon form that edits the solar thermal installation held in
' pIstanzaSolare. They copy values between that object and dialogs or grid cells, switch controls
' on or off, and pass ribbon clicks to the sun-chart control ctrCartaSolare1 or to other buttons.
' Handlers that change data set pModificato to True, a flag shared with the form's other partial
' parts. Save, calculate and archive actions first go through TestDemo and a key-presence check,
' and return early when TestDemo gives False. Duplicate top-bar and super-tab buttons call
' RaiseClick on the home buttons, so a single handler holds each action.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Solare.Prestazioni
Imports System.Math
Imports System.Xml.Serialization
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Imaging
Imports Syncfusion.XlsIO
Imports DevComponents.DotNetBar
Imports Servizi
Imports WW.Cad.Drawing
Imports WW.Cad
Imports WW.Cad.Math

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Accumulo, Fabbisogni"

    ''' <summary>
    ''' Opens the integration-system dialog filled with the current integration type and twelve
    ''' coefficients. The values are written back to pIstanzaSolare only when the user closes the
    ''' dialog with OK.
    ''' </summary>
    Private Sub LinkLabelBackup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelBackup.LinkClicked
        ' If any statement fails, for example a conversion of dialog text, only that statement is
        ' skipped and the rest of the handler still runs.
        On Error Resume Next
        Dim f3 As New frmSistemaIntegrazione_11320_11300

        f3.cmbTipoIntegrazione.SelectedIndex = pIstanzaSolare.Acc_cmbTipoIntegrazione


        ' A coefficient equal to zero counts as not set, so its text box keeps the dialog's own
        ' initial content. Other values are shown with grouping and two decimals, e.g. 1234.5
        ' becomes 1,234.50, with separators taken from the current culture.
        If pIstanzaSolare.Acc_CoeffX(1) <> 0 Then f3.txtCoeffX1.Text = Format(pIstanzaSolare.Acc_CoeffX(1), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(2) <> 0 Then f3.txtCoeffX2.Text = Format(pIstanzaSolare.Acc_CoeffX(2), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(3) <> 0 Then f3.txtCoeffX3.Text = Format(pIstanzaSolare.Acc_CoeffX(3), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(4) <> 0 Then f3.txtCoeffX4.Text = Format(pIstanzaSolare.Acc_CoeffX(4), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(5) <> 0 Then f3.txtCoeffX5.Text = Format(pIstanzaSolare.Acc_CoeffX(5), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(6) <> 0 Then f3.txtCoeffX6.Text = Format(pIstanzaSolare.Acc_CoeffX(6), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(7) <> 0 Then f3.txtCoeffX7.Text = Format(pIstanzaSolare.Acc_CoeffX(7), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(8) <> 0 Then f3.txtCoeffX8.Text = Format(pIstanzaSolare.Acc_CoeffX(8), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(9) <> 0 Then f3.txtCoeffX9.Text = Format(pIstanzaSolare.Acc_CoeffX(9), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(10) <> 0 Then f3.txtCoeffX10.Text = Format(pIstanzaSolare.Acc_CoeffX(10), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(11) <> 0 Then f3.txtCoeffX11.Text = Format(pIstanzaSolare.Acc_CoeffX(11), "#,##0.00")
        If pIstanzaSolare.Acc_CoeffX(12) <> 0 Then f3.txtCoeffX12.Text = Format(pIstanzaSolare.Acc_CoeffX(12), "#,##0.00")

        If f3.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pIstanzaSolare.Acc_cmbTipoIntegrazione = f3.cmbTipoIntegrazione.SelectedIndex

            ' Elements 1 to 12 map one to one to txtCoeffX1 to txtCoeffX12, and the text is
            ' converted implicitly on assignment.
            pIstanzaSolare.Acc_CoeffX(1) = f3.txtCoeffX1.Text
            pIstanzaSolare.Acc_CoeffX(2) = f3.txtCoeffX2.Text
            pIstanzaSolare.Acc_CoeffX(3) = f3.txtCoeffX3.Text
            pIstanzaSolare.Acc_CoeffX(4) = f3.txtCoeffX4.Text
            pIstanzaSolare.Acc_CoeffX(5) = f3.txtCoeffX5.Text
            pIstanzaSolare.Acc_CoeffX(6) = f3.txtCoeffX6.Text
            pIstanzaSolare.Acc_CoeffX(7) = f3.txtCoeffX7.Text
            pIstanzaSolare.Acc_CoeffX(8) = f3.txtCoeffX8.Text
            pIstanzaSolare.Acc_CoeffX(9) = f3.txtCoeffX9.Text
            pIstanzaSolare.Acc_CoeffX(10) = f3.txtCoeffX10.Text
            pIstanzaSolare.Acc_CoeffX(11) = f3.txtCoeffX11.Text
            pIstanzaSolare.Acc_CoeffX(12) = f3.txtCoeffX12.Text
            pModificato = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        f3.Dispose()
        f3 = Nothing
    End Sub

    ''' <summary>
    ''' When automatic storage sizing is checked, txtVnom is disabled. It can be edited only while
    ''' the box is unchecked.
    ''' </summary>
    Private Sub chkCalcoloAutomaticoAccumulo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcoloAutomaticoAccumulo.CheckedChanged
        On Error Resume Next
        txtVnom.Enabled = Not (chkCalcoloAutomaticoAccumulo.Checked)
        pModificato = True
    End Sub

    ''' <summary>
    ''' Runs on changes to cmbCircolazione. Index 0 disables the auxiliary-power input, its
    ''' calculate button and the heated-room circulator option, and any other index enables all
    ''' three.
    ''' </summary>
    Private Sub RadioAusiliariNaturale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCircolazione.SelectedIndexChanged
        On Error Resume Next
        txtWaux_sol.Enabled = (cmbCircolazione.SelectedIndex <> 0)
        butCalcolaWaux_sol.Enabled = (cmbCircolazione.SelectedIndex <> 0)
        chkCircolatoreAmbieneRiscaldato.Enabled = (cmbCircolazione.SelectedIndex <> 0)
        pModificato = True
    End Sub

    Private Sub cmbUbicazioneAccumulo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUbicazioneAccumulo.SelectedIndexChanged


        ' AggiornaTempAccumulo is called on every change of location, and errors raised inside it
        ' are ignored here.
        On Error Resume Next
        AggiornaTempAccumulo()
        pModificato = True

    End Sub


#End Region


    Private Sub linkStatus_Assistenza_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' When Licenza returns True the application exits, so the cursor is reset only when it
        ' returns False.
        If Strumenti.Abilitazione.Licenza() Then Application.Exit()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnHome_News_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_News.Click
        Strumenti.faqNews.MostraFAQNEWS(True)
    End Sub

    ''' <summary>
    ''' Sets the number of rows in gridPannelli from the combo and asks for confirmation before rows
    ''' are removed. It then repairs each row's cells to valid defaults.
    ''' </summary>
    Private Sub cmbNumFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumFile.SelectedIndexChanged
        On Error Resume Next
        ' A Tag of "A" makes the handler do nothing, so code can set the combo without resizing
        ' the grid.
        If cmbNumFile.Tag = "A" Then Exit Sub

        Dim numFile As Integer = cmbNumFile.Text
        ' Confirmation is asked only when shrinking, e.g. from 5 rows to 3. Answering No returns
        ' before the row count changes.
        If numFile < gridPannelli.RowCount Then
            If MsgBox(My.Resources.I_dati_di_alcuni_pannelli_sara, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        gridPannelli.RowCount = numFile
        Dim tot As Integer = gridPannelli.RowCount
        ' Columns 1 and 2 default to 1 and are kept at 1 or more. Column 3 defaults to 0 when
        ' empty or non-numeric and has no lower bound. Column 4 defaults to 0 and negative values
        ' become 0. For example, a row holding "abc", "0", "", "-2" becomes 1, 1, 0, 0.
        For i As Integer = 1 To tot
            If gridPannelli(i, 1).Text = "" Then gridPannelli(i, 1).CellValue = 1
            If IsNumeric(gridPannelli(i, 1).Text) = False Then gridPannelli(i, 1).CellValue = 1
            ' CInt rounds before the comparison. So 0.4 rounds to 0 and is replaced by 1, while
            ' 0.6 rounds to 1 and the cell keeps 0.6.
            If CInt(gridPannelli(i, 1).Text) < 1 Then
                gridPannelli(i, 1).CellValue = 1
            End If
            If gridPannelli(i, 2).Text = "" Then gridPannelli(i, 2).CellValue = 1
            If IsNumeric(gridPannelli(i, 2).Text) = False Then gridPannelli(i, 2).CellValue = 1
            If CInt(gridPannelli(i, 2).Text) < 1 Then
                gridPannelli(i, 2).CellValue = 1
            End If
            If gridPannelli(i, 3).Text = "" Then gridPannelli(i, 3).CellValue = 0
            If IsNumeric(gridPannelli(i, 3).Text) = False Then gridPannelli(i, 3).CellValue = 0
            If gridPannelli(i, 4).Text = "" Then gridPannelli(i, 4).CellValue = 0
            If IsNumeric(gridPannelli(i, 4).Text) = False Then gridPannelli(i, 4).CellValue = 0
            If CInt(gridPannelli(i, 4).Text) < 0 Then gridPannelli(i, 4).CellValue = 0
            ' The left border of column 1 is reset on every row from the form's bordo value.
            gridPannelli(i, 1).Borders.Left = bordo
        Next
        gridPannelli.Focus()

    End Sub

    ''' <summary>
    ''' Calcola il ULoop nella cella corrente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridPannelli_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPannelli.CurrentCellChanged
        ' Errors are suppressed, so empty or non-numeric text leaves that factor at 0 and gives an
        ' area of 0.
        On Error Resume Next

        Dim renderer As GridTextBoxCellRenderer = gridPannelli.CurrentCell.Renderer
        Select Case renderer.ColIndex
            Case 1, 2
                ' Only the two dimension columns affect the result, and only while the
                ' minimum-area option is unchecked.
                If Not chkCalcolaAreaMinimaNecessaria.Checked Then
                    Dim a As Double
                    Dim b As Double
                    ' The edited column takes its value from the live editor text, not yet
                    ' committed, while the other dimension is read from the same row of the grid.
                    ' For example, 2 typed in column 1 with 1.5 in column 2 of that row gives an
                    ' area of 3.0.
                    If renderer.ColIndex = 1 Then
                        a = CDbl(renderer.ControlText)
                        b = CDbl(gridPannelli.Item(renderer.RowIndex, 2).CellValue)
                    Else
                        a = CDbl(gridPannelli.Item(renderer.RowIndex, 1).CellValue)
                        b = CDbl(renderer.ControlText)
                    End If

                    'calcolo superfice utile collettore
                    Dim suc As Double = a * b

                    ' The new area is passed with pPannello_a1 and pPannello_a2 to Calcola_ULoop
                    ' on frmParametriPannello_11320_11300. The result replaces pPannello_ULoop.
                    pPannello_ULoop = frmParametriPannello_11320_11300.Calcola_ULoop(pPannello_a1, pPannello_a2, suc)

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Questo controllo gestisce la sostituzione della virgola con il punto
    ''' può gestire solo i textbox della griglia
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridPannelli_CurrentCellKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridPannelli.CurrentCellKeyPress
        ' Mid(1.1, 2, 1) turns 1.1 into text in the current culture and takes its second
        ' character, the decimal separator. A typed '.' or ',' that differs from it is swallowed
        ' and replaced, e.g. in a comma culture typing '.' after "3" gives "3,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Mid(1.1, 2, 1)))) Then
                e.Handled = True
                Dim renderer As GridTextBoxCellRenderer = gridPannelli.CurrentCell.Renderer
                ' The separator is appended at the end of the text whatever the caret position,
                ' and the caret is then moved to the end.
                renderer.ControlText = renderer.ControlText & Trim(Mid(1.1, 2, 1))
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If

    End Sub

    Private Sub btnTop_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_Nuovo.Click
        ' Re-raises the home New button so that btnNuovo_Click holds the logic for both buttons.
        btnHome_Nuovo.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub btnTop_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_Salva.Click
        ' Runs TestDemo first, then the key check, then IO_Salva(False). btnSalva_Click and
        ' btnSuperTab_Salva_Click follow the same sequence, while Save As passes True.
        If Not TestDemo() Then Exit Sub
        controllaPresenzaChiaveNelProgramma()
        IO_Salva(False)
    End Sub

    Private Sub btnTop_calcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_calcola.Click
        ' Calculation goes through TabCalcolo's click handler, so its demo and module checks apply
        ' here too.
        TabCalcolo.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub btnTop_Apri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop_Apri.Click
        btnHome_Apri.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub btnImpianto_Archivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDati_Archivio.Click
        On Error Resume Next
        Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
    End Sub

    ''' <summary>
    ''' The key check runs before TestDemo here, the reverse of the save handlers.
    ''' </summary>
    Private Sub btnImpianto_ArchivioPannelli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPannello_ArchivioPannelli.Click
        On Error Resume Next
        controllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub

        Dim fo As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE, folderTemp, True)
        ' After the modal archive browser closes, the collector combo is always refilled and the
        ' instance's local panel added. This happens even when nothing was chosen.
        fo.ShowDialog()
        Archivi.Elementi.clPannelloSolare.RiempiComboCollettori(cmbCollettore, False)
        Archivi.Elementi.clPannelloSolare.aggiungiPannelloLocale(pIstanzaSolare, cmbCollettore)
        ' An idSelezionato of 0 or less means no panel was picked, and the combo keeps the
        ' selection it had after refilling.
        If fo.idSelezionato > 0 Then ctrWizardFotovoltaico_Passo2.SettaCombo(cmbCollettore, fo.idSelezionato)
        fo.Dispose()
        fo = Nothing
    End Sub

    Private Sub btnFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_FAQ.Click
        Strumenti.faqNews.MostraFAQNEWS(False)
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Info.Click

        Strumenti.Programma.Home_LanciaInfoProgramma(pVersioneDEMO)

    End Sub


    Private Sub btnLicenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Licenza.Click
        Me.Cursor = Cursors.WaitCursor
        ' Same rule as the status link: a True result from Licenza ends the application before the
        ' cursor is reset.
        If Strumenti.Abilitazione.Licenza() Then Application.Exit()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnManuale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Manuale.Click
        Strumenti.Supporto.Supporto_LanciaManuale("Manuale_TERMOLOG.pdf")
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Nuovo.Click
        NuovoImpianto()
    End Sub

    Private Sub btnImpianto_ArchivioPannelliNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPannello_ArchivioPannelliNuovo.Click
        Archivio()
    End Sub

    Private Sub btnSuperTab_Note_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Note.Click
        On Error Resume Next

        Dim f As New Archivi.frmNote(folderTemp)
        ' The notes dialog is given the revision list of the current installation.
        f.LeRevisioni = pIstanzaSolare.Revisioni
        f.ShowDialog()
    End Sub

    Private Sub btnSuperTab_Licenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Licenza.Click
        Me.Cursor = Cursors.WaitCursor
        ' The result of Licenza is ignored here, so the application stays open whatever it
        ' returns.
        Strumenti.Abilitazione.Licenza()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSuperTab_VideoCORSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_VideoCORSO.Click
        Strumenti.Supporto.AvviaVideoCorso()
    End Sub

    Private Sub btn2Impianto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_NuovoPannello.Click


        ' Collapses the application menu before re-raising New, so the menu is not left open.
        ApplicationButton1.Expanded = False
        btnHome_Nuovo.RaiseClick(eEventSource.Code)

    End Sub

    Private Sub btnHome_Apri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Apri.Click
        ' Opening uses the startup key check, controllaPresenzaChiaveAllAvvio, rather than the
        ' in-program one. HomeApriFile then receives an empty path.
        controllaPresenzaChiaveAllAvvio()
        If Not TestDemo() Then Exit Sub

        HomeApriFile("")

    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Salva.Click
        If Not TestDemo() Then Exit Sub
        controllaPresenzaChiaveNelProgramma()
        IO_Salva(False)
    End Sub

    Private Sub TabHome_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabHome.Click
        ' DoEvents lets pending window messages run before Generale_Stato updates the form state.
        Application.DoEvents()
        Generale_Stato()
    End Sub

    Private Sub TABImpianto_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABDatiGenerali.Click
        On Error Resume Next
        help_SpostaPulsante(RibbonBar10, Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        Application.DoEvents()
        Generale_Stato()
    End Sub

    Private Sub TabCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCalcolo.Click
        help_SpostaPulsante(RibbonBarCalcolo_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        Application.DoEvents()

        ' In demo mode, if the solar module is not enabled, the panel tab is clicked instead and
        ' the calculation is skipped. Otherwise the sequence is state refresh, key check,
        ' TestDemo, Calcola, then the modified flag.
        If Demo() Then
            If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.SOLARE, False) Then
                TabPannello.RaiseClick(eEventSource.Code)
                Exit Sub
            End If
        End If
        Generale_Stato()

        controllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub
        Calcola()
        pModificato = True
    End Sub

    Private Sub TabFabbisogni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabFabbisogni.Click
        help_SpostaPulsante(RibbonBarFabbisogni_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        Application.DoEvents()

        If Demo() Then
            If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.SOLARE, True) Then
                TabPannello.RaiseClick(eEventSource.Code)
                Exit Sub
            End If
        End If
        ' Registra on CtrDatiProgetto1 runs before the state refresh. Unlike the calculation tab,
        ' this tab starts no calculation.
        CtrDatiProgetto1.Registra()
        Generale_Stato()

        controllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub
        pModificato = True
    End Sub

    Private Sub TabPannello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPannello.Click
        help_SpostaPulsante(RibbonBarPannello_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        Generale_Stato()
    End Sub

    Private Sub btnPannello_Fabbisogni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPannello_Fabbisogni.Click

        FrmInserimentoDatiACS()
        pModificato = True
    End Sub

    Private Sub cmbACS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFrazACS.SelectedIndexChanged
        ' Index 1 shows the annual table control and index 0 shows the single fraction text box
        ' with its label. Any other index hides both.
        CtrDatiAnnualiFrazACS1.Visible = (cmbFrazACS.SelectedIndex = 1)

        Label85.Visible = (cmbFrazACS.SelectedIndex = 0)
        txtFrazioneFAnno_ACS.Visible = (cmbFrazACS.SelectedIndex = 0)
    End Sub

    Private Sub cmbRISC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRISC.SelectedIndexChanged
        ' Same rule as the hot-water combo: index 0 shows the single fraction, index 1 shows the
        ' annual table.
        txtFrazioneFAnno_RISC.Visible = (cmbRISC.SelectedIndex = 0)
        Label30.Visible = (cmbRISC.SelectedIndex = 0)

        CtrDatiAnnualiRiscFraz1.Visible = (cmbRISC.SelectedIndex = 1)
    End Sub

    Private Sub btnCalcolo_Calcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcolo_Calcola.Click
        On Error Resume Next
        controllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then
            Exit Sub
        End If

        Calcola()

        pModificato = True
    End Sub

    Private Sub btnCalcolo_Relazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcolo_Relazione.Click
        On Error Resume Next
        controllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then
            Exit Sub
        End If

        ' Relazione follows Calcola. Errors are ignored, so it still runs if Calcola raises one.
        Calcola()
        Relazione()

        pModificato = True


    End Sub

    Private Sub btnSuperTab_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Salva.Click
        If Not TestDemo() Then Exit Sub
        controllaPresenzaChiaveNelProgramma()
        IO_Salva(False)
    End Sub

    Private Sub btnSuperTab_SalvaConNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_SalvaConNome.Click
        If Not TestDemo() Then Exit Sub
        controllaPresenzaChiaveNelProgramma()
        IO_Salva(True)
    End Sub

    Private Sub butseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Seleziona.Click
        ' Sun-chart buttons call the chart control and then CartaSolare_Pulsanti.
        ctrCartaSolare1.seleziona()
        CartaSolare_Pulsanti()

    End Sub
    Private Sub but_Prop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Modifica.Click
        ctrCartaSolare1.Selezione_MostraProprietà()
        CartaSolare_Pulsanti()
    End Sub

    Private Sub butElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Elimina.Click
        ctrCartaSolare1.elimina()
        CartaSolare_Pulsanti()
    End Sub

    Private Sub butAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Undo.Click
        ctrCartaSolare1.Undo()
        CartaSolare_Pulsanti()


    End Sub

    Private Sub butRipeti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_ReDo.Click
        ' Redo calls the chart control only.
        ctrCartaSolare1.Redo()


    End Sub

    Private Sub ButtonItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_OstacoloPoligonale.Click
        ctrCartaSolare1.ostacoloPoligonale()
        CartaSolare_Pulsanti()
    End Sub

    Private Sub ButtonItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_OstacoloRettangolare.Click
        ctrCartaSolare1.ostacoloRettangolare()
        CartaSolare_Pulsanti()

    End Sub

    Private Sub ctrCartaSolare1_CambiaInCircolare(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrCartaSolare1.CambiaInCircolare
        ' When the chart control raises CambiaInCircolare, the circular option is checked and its
        ' click handler is called directly with that radio as sender.
        RadioButtonSunChart_Circolare.Checked = True
        RadioButtonSunChart_3D_Click(RadioButtonSunChart_Circolare, New System.EventArgs)
    End Sub

    Private Sub but_ZoomTutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_ZoomTutto.Click
        ctrCartaSolare1.ZoomTutto()

    End Sub

    Private Sub but_Zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_ZoomFinestra.Click
        ' The toggle state is kept in the button's Checked property, and the new value is passed
        ' to the control. Pan works the same way.
        btnCartaSolare_ZoomFinestra.Checked = Not btnCartaSolare_ZoomFinestra.Checked
        ctrCartaSolare1.zoomFinestra(btnCartaSolare_ZoomFinestra.Checked)
        CartaSolare_Pulsanti()


    End Sub

    Private Sub but_pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Pan.Click
        btnCartaSolare_Pan.Checked = Not btnCartaSolare_Pan.Checked
        ctrCartaSolare1.pan(btnCartaSolare_Pan.Checked)
        CartaSolare_Pulsanti()


    End Sub

    Private Sub but_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Stampa.Click
        ctrCartaSolare1.stampa()
    End Sub

    Private Sub btnOrto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrto.Click
        btnOrto.Checked = Not btnOrto.Checked
        ctrCartaSolare1.settaOrto(btnOrto.Checked)
    End Sub

    Private Sub TabCartaSolare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCartaSolare.Click
        help_SpostaPulsante(RibbonBarCartaSolare_Last, Strumenti.frmFAQnew.E_COSA_ESPONGO.FAQ)
        Generale_Stato()
    End Sub

    Private Sub ckbCircolare_CheckedChanged()
        On Error Resume Next
        ' Select Case True takes the first of cartaCircolare, cartaRettangolare and carta3D that
        ' is True. If none is True, only the layout lines at the end run.
        Select Case True
            Case cartaCircolare
                RibbonBarCartaSolare_Sfondo.Visible = True
                ctrCartaSolare1.settaCircolare(True)
                ctrCartaSolare1.ridisegna()
                ctrCartaSolare1.Visible = True
                ' ctr3D can be Nothing in the 2D cases, so it is checked before hiding. In the 3D
                ' case it is used after cartaSolare3D_init.
                If Not IsNothing(ctr3D) Then
                    ctr3D.Visible = False
                End If
                ctrCartaSolare1.BringToFront()
                btnCartaSolare_Raggio.Enabled = True


                ctrCartaSolare1.seleziona()
            Case cartaRettangolare
                RibbonBarCartaSolare_Sfondo.Visible = False
                ctrCartaSolare1.settaCircolare(False)
                ctrCartaSolare1.ridisegna()
                ctrCartaSolare1.Visible = True
                If Not IsNothing(ctr3D) Then
                    ctr3D.Visible = False
                End If
                ctrCartaSolare1.BringToFront()
                btnCartaSolare_Raggio.Enabled = False
            Case carta3D
                RibbonBarCartaSolare_Sfondo.Visible = False
                btnCartaSolare_Raggio.Enabled = True
                cartaSolare3D_init()
                ctr3D.Visible = True
                ctrCartaSolare1.Visible = False
                ctr3D.BringToFront()

        End Select


        ' The options bar width is fixed at 500 before both ribbon bars recalculate their layout.
        RibbonBarCartaSolare_Opzioni.Width = 500
        RibbonBarCartaSolare_Opzioni.RecalcLayout()
        RibbonBarCartaSolare_Ostacoli.RecalcLayout()
    End Sub

    Public Sub aggiornaBtnZoom(ByVal zoom As Boolean, ByVal pan As Boolean, ByVal seleziona As Boolean) Handles ctrCartaSolare1.aggiornaBottoniRibbon
        ' Keeps the zoom, pan and select toggles in step with the mode reported by the chart
        ' control.
        btnCartaSolare_ZoomFinestra.Checked = zoom
        btnCartaSolare_Pan.Checked = pan
        btnCartaSolare_Seleziona.Checked = seleziona
    End Sub

    Public Sub attivaDisattivaBottoniRibbon(ByVal attiva As Boolean) Handles ctrCartaSolare1.attivaDisattivaBottoniRibbon
        ' Enables or disables the whole editing set together, then calls CartaSolare_Pulsanti.
        btnCartaSolare_Modifica.Enabled = attiva
        btnCartaSolare_OstacoloPoligonale.Enabled = attiva
        btnCartaSolare_OstacoloRettangolare.Enabled = attiva
        btnCartaSolare_Elimina.Enabled = attiva
        btnCartaSolare_Undo.Enabled = attiva
        btnCartaSolare_ReDo.Enabled = attiva
        butNuovo.Enabled = attiva
        btnCartaSolare_Seleziona.Enabled = attiva
        btnCartaSolare_ZoomFinestra.Enabled = attiva
        btnCartaSolare_Pan.Enabled = attiva
        btnCartaSolare_ZoomTutto.Enabled = attiva
        CartaSolare_Pulsanti()
    End Sub

    Private Sub btnCartaSolare_Raggio_DecreaseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Raggio.DecreaseButtonClick
        ' The increase, decrease and mouse-up events each pass the current radius value to
        ' ImpostaScalaSfondo, followed by a redraw through Aggiorna.
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_Raggio_IncreaseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCartaSolare_Raggio.IncreaseButtonClick
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_Raggio_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCartaSolare_Raggio.MouseUp
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_IntensitàGrigio_IncreaseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCartaSolare_IntensitàGrigio.IncreaseButtonClick, btnCartaSolare_IntensitàGrigio.DecreaseButtonClick
        On Error Resume Next
        ' The tooltip shows the current value as a percentage, e.g. 40 gives "Grigio al 40%",
        ' before the grey level is applied.
        btnCartaSolare_IntensitàGrigio.Tooltip = String.Format("Grigio al {0}%", btnCartaSolare_IntensitàGrigio.Value.ToString)
        ctrCartaSolare1.ImpostaGrigioSfondo(btnCartaSolare_IntensitàGrigio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_IntensitàGrigio_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCartaSolare_IntensitàGrigio.MouseUp
        On Error Resume Next
        ' Mouse-up repeats the button update so that a dragged change is applied as well.
        btnCartaSolare_IntensitàGrigio.Tooltip = String.Format("Grigio al {0}%", btnCartaSolare_IntensitàGrigio.Value.ToString)
        ctrCartaSolare1.ImpostaGrigioSfondo(btnCartaSolare_IntensitàGrigio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

End Class
End Namespace

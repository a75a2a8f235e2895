' Drives the summer-load page of a room editor: hourly on/off strips for people, lighting and
' machines, editable lists of lighting and machine loads, and checkboxes that switch panels
' between detailed and lump-sum input. The constructor fills combos, prepares every grid and
' numeric box and registers the control with a change listener, while Inizializza resets the grids
' and disables the tab until Mostra_LocaleAttivo supplies a room in IlLocale and calls Mostra.
' User edits in the grids and list buttons set pModificato. Almost every routine runs under On
' Error Resume Next, so a failing step is skipped silently and the rest of the routine still runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class ctrLOCALE_CARICOESTIVO
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Off state of an hourly cell: this text and background colour.
    ''' </summary>
    Dim TESTO_No As String = ""
    Dim COLORE_No As Color = Color.White
    ''' <summary>
    ''' On state of an hourly cell; On_Off only compares cell text against TESTO_Si, so any other
    ''' text, empty or not, counts as off.
    ''' </summary>
    Dim TESTO_Si As String = "ü"
    Dim COLORE_Si As Color = Color.WhiteSmoke

#Region "INIT"
    ''' <summary>
    ''' Rebuilds a one-row hourly strip with 24 columns, column i standing for hour i-1, and shows
    ''' only the hours between the project's start and end hours.
    ''' </summary>
    Private Sub PulisciGrigliaAccesoSpento(ByVal grid As Syncfusion.Windows.Forms.Grid.GridControl)

        On Error Resume Next

        grid.BeginUpdate()

        initGriglia(grid, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(grid)
        GrigliaDefaultAlignCenter(grid)

        grid.RowCount = 1
        grid.ColCount = 24

        ' Border style 6 in silver frames the first and last hour columns, and also the header
        ' cell of column 1.
        grid.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        grid(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        grid.ColStyles(grid.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
        ' Static cells only display values, so the on/off state changes only through On_Off.
        grid.RowStyles(1).CellType = "Static"

        ' The on marker is drawn as a glyph of this font, which is why TESTO_Si is a single
        ' character.
        grid.Font = New System.Drawing.Font("Wingdings", 8.0!, System.Drawing.FontStyle.Regular)
        grid.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        grid.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        grid.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)

        ' Column width comes from the configured operating hours, not from the visible count: with
        ' a 480-pixel grid and the 16-hour setting each visible column is 480 \ 16 = 30 pixels.
        ' Any other setting leaves elW at 0.
        Dim elW As Integer = 0
        Select Case ClGlobal.prog.CarichiEstivi_hFunz
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._12
                elW = grid.Width \ 12
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._16
                elW = grid.Width \ 16
            Case clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._24
                elW = grid.Width \ 24
        End Select

        For i As Integer = 1 To grid.ColCount

            Dim currentH As Integer = i - 1

            grid(0, i).Text = Format(i, "00")
            ' Example: start 8 and end 19 give currentH 8..19, so columns 9..20 stay visible and
            ' the rest are hidden with zero width.
            If currentH >= ClGlobal.prog.CarichiEstivi_hStart And currentH <= ClGlobal.prog.CarichiEstivi_hEnd Then
                grid.HideCols(i) = False
                grid.ColWidths(i) = elW
            Else
                grid.HideCols(i) = True
                grid.ColWidths(i) = 0
            End If

        Next

        grid.Properties.RowHeaders = False
        grid.NumberedRowHeaders = False

        ' Sizes the control to exactly the header row plus the single data row, with 2 pixels to
        ' spare, so no scrollbar is needed.
        grid.Height = grid.RowHeights(0) + grid.RowHeights(1) + 2
        grid.EndUpdate()

    End Sub
#End Region


    ''' <summary>
    ''' Shows either the detailed or the lump-sum lighting panel; leaving detailed mode resets the
    ''' predominant-type combo to its first entry.
    ''' </summary>
    Private Sub chkIll_Analitica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIll_Analitica.CheckedChanged
        On Error Resume Next
        Panel_IlluminazioneAnalitica.Visible = chkIll_Analitica.Checked
        Panel_IlluminazioneForfettaria.Visible = Not chkIll_Analitica.Checked
        If Not chkIll_Analitica.Checked Then
            cmbTipologiaPrevalente_Ill.SelectedIndex = 0
        End If
    End Sub

    Private Sub chkMacch_Analitica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMacch_Analitica.CheckedChanged
        On Error Resume Next
        Panel_MacchinariAnalitica.Visible = chkMacch_Analitica.Checked
        Panel_MacchinariForfettaria.Visible = Not chkMacch_Analitica.Checked
    End Sub

    ''' <summary>
    ''' Marking lighting as absent disables the whole lighting panel and forces detailed mode off;
    ''' if it was on, that change raises chkIll_Analitica_CheckedChanged, which then swaps the
    ''' panels and resets the combo.
    ''' </summary>
    Private Sub chkIll_Assente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIll_Assente.CheckedChanged
        On Error Resume Next
        Panel_Illuminazione.Enabled = Not chkIll_Assente.Checked
        If chkIll_Assente.Checked Then
            chkIll_Analitica.Checked = False
        End If

    End Sub

#Region "griglie Occupazione"

    ''' <summary>
    ''' A click toggles the clicked hour through On_Off; the three strips share the same logic.
    ''' </summary>
    Private Sub GridIlluminazioneAccesa_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridIlluminazioneAccesa.CellClick
        On Error Resume Next
        On_Off(GridIlluminazioneAccesa, GridIlluminazioneAccesa.CurrentCell.ColIndex)
    End Sub

    Private Sub GridMacchinariAccesi_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridMacchinariAccesi.CellClick
        On Error Resume Next
        On_Off(GridMacchinariAccesi, GridMacchinariAccesi.CurrentCell.ColIndex)
    End Sub

    Private Sub GridPersonePresenti_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridPersonePresenti.CellClick
        On Error Resume Next
        On_Off(GridPersonePresenti, GridPersonePresenti.CurrentCell.ColIndex)
    End Sub

    ''' <summary>
    ''' Flips the data-row cell of column nCol between on and off and marks the room as modified.
    ''' </summary>
    Private Sub On_Off(ByVal grid As Syncfusion.Windows.Forms.Grid.GridControl, ByVal nCol As Integer)

        On Error Resume Next

        pModificato = True
        If grid(1, nCol).Text = TESTO_Si Then
            grid(1, nCol).Text = TESTO_No
            grid(1, nCol).BackColor = COLORE_No
        Else
            grid(1, nCol).Text = TESTO_Si
            grid(1, nCol).BackColor = COLORE_Si
        End If

    End Sub

    ''' <summary>
    ''' On mouse release, every column in the first selection range is toggled one by one, so each
    ''' hour is inverted on its own and mixed selections stay mixed.
    ''' </summary>
    Private Sub GridIlluminazioneAccesa_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridIlluminazioneAccesa.MouseUp
        On Error Resume Next
        If GridIlluminazioneAccesa.Selections.Ranges.Count > 0 Then

            Dim range As Syncfusion.Windows.Forms.Grid.GridRangeInfo = GridIlluminazioneAccesa.Selections.Ranges(0)
            For z As Integer = range.Left To range.Right
                On_Off(GridIlluminazioneAccesa, z)
            Next

        End If
    End Sub

    Private Sub GridMacchinariAccesi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridMacchinariAccesi.MouseUp
        On Error Resume Next
        If GridMacchinariAccesi.Selections.Ranges.Count > 0 Then

            Dim range As Syncfusion.Windows.Forms.Grid.GridRangeInfo = GridMacchinariAccesi.Selections.Ranges(0)
            For z As Integer = range.Left To range.Right
                On_Off(GridMacchinariAccesi, z)
            Next

        End If
    End Sub

    Private Sub GridPersonePresenti_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPersonePresenti.MouseUp
        On Error Resume Next
        If GridPersonePresenti.Selections.Ranges.Count > 0 Then

            Dim range As Syncfusion.Windows.Forms.Grid.GridRangeInfo = GridPersonePresenti.Selections.Ranges(0)
            For z As Integer = range.Left To range.Right
                On_Off(GridPersonePresenti, z)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Blocks column resizing on all three strips so the widths set in PulisciGrigliaAccesoSpento
    ''' are kept.
    ''' </summary>
    Private Sub GridPersonePresenti_ResizingColumns(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs) Handles GridPersonePresenti.ResizingColumns, GridIlluminazioneAccesa.ResizingColumns, GridMacchinariAccesi.ResizingColumns
        e.Cancel = True
    End Sub

#End Region

#Region "griglie Carichi"

    ''' <summary>
    ''' Lets either '.' or ',' type the program's decimal separator in the lighting list.
    ''' </summary>
    Private Sub GridListaMacchinari_Illuminazione(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridListaIlluminazione.CurrentCellKeyPress


        On Error Resume Next

        pModificato = True
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then

            ' Character codes are compared after trimming Sep_Dec. Example: with Sep_Dec ","
            ' typing "." in "12" is suppressed and the text becomes "12,"; typing "," itself
            ' passes through unchanged.
            If Not Asc(e.KeyChar.ToString()) = Asc(Trim(Programma.Sep_Dec)) Then

                e.Handled = True
                Dim rendercusto As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
                rendercusto = sender.CurrentCell.Renderer
                rendercusto.ControlText = rendercusto.ControlText & Programma.Sep_Dec
                ' Moves the caret after the appended separator so typing continues from the end.
                rendercusto.TextBox.SelectionStart = rendercusto.TextBox.TextLength
                rendercusto.TextBox.SelectionLength = 1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clicking a row re-evaluates which lighting list buttons are enabled.
    ''' </summary>
    Private Sub GridListaIlluminazione_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridListaIlluminazione.CellClick
        AbilitaDisabilita_BottoniIlluminazione()
    End Sub

    Private Sub GridListaMacchinari_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridListaMacchinari.CellClick
        AbilitaDisabilita_BottoniMacchinari()
    End Sub
#End Region

    Private Sub LinkLabelCalcolaqv_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCalcolaqv.LinkClicked
        On Error Resume Next

        ' Takes an air change rate from the dialog and multiplies it by the room's net volume,
        ' e.g. 0.5 × 120 = 60. Text that CDbl cannot convert leaves the field unchanged, because
        ' the error is skipped.
        Using frmCALC = New frm_Locale_Suggerisci_qv()
            If frmCALC.ShowDialog() = DialogResult.OK Then
                txtPortataAria_Est.Value = CDbl(frmCALC.txtRicambiAria.Text) * IlLocale.VolumeNetto
            End If
        End Using


    End Sub

    Private Sub chkPreRaff_ProgettoC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreRaff_ProgettoC.CheckedChanged
        On Error Resume Next
        PanelTProgetto_C_PreRaff.Enabled = chkPreRaff_ProgettoC.Checked
        ' Focus moves to the temperature box only when it has just been enabled.
        If chkPreRaff_ProgettoC.Checked Then txtTProgetto_C_PreRaff.Focus()
    End Sub

    Private Sub chkPreUm_ProgettoC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreUm_ProgettoC.CheckedChanged
        On Error Resume Next
        PanelUmidita_C_PreUm.Enabled = chkPreUm_ProgettoC.Checked
        If chkPreUm_ProgettoC.Checked Then txtUmidita_C_PreUm.Focus()
    End Sub
    Private Sub LinkLabelSuggerisci_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSuggerisci_qinf.LinkClicked
        On Error Resume Next

        ' The suggested infiltration value is copied as-is from the dialog's result label, with no
        ' further calculation.
        Using frm = New frm_Locale_Suggerisci_qinf()
            If frm.ShowDialog() = DialogResult.OK Then
                txtPortataAria_Inf.Value = CDbl(frm.lblValore.Text)
            End If
        End Using

    End Sub
    Private Sub chkSpecificaNPersone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpecificaNPersone.CheckedChanged
        On Error Resume Next
        txtNPersone.Enabled = chkSpecificaNPersone.Checked
        If chkSpecificaNPersone.Checked Then txtNPersone.Focus()
    End Sub

    ''' <summary>
    ''' Inserts a default machine row just below the current row, or at row 1 when the list is empty
    ''' or has no current row, with both numeric columns set to 0. Example: current row 3 gives new
    ''' row 4, which becomes current.
    ''' </summary>
    Private Sub btnMacchinari_Nuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMacchinari_Nuovo.Click
        On Error Resume Next
        pModificato = True
        Dim rec As Integer = 0
        If GridListaMacchinari.RowCount > 0 Then
            rec = GridListaMacchinari.CurrentCell.RowIndex
            If rec = -1 Then rec = 0
        End If
        GridListaMacchinari.Rows.InsertRange(rec + 1, 1)
        GridListaMacchinari(rec + 1, 1).Text = My.Resources.Macchinario
        GridListaMacchinari(rec + 1, 2).CellValue = 0
        GridListaMacchinari(rec + 1, 3).CellValue = 0
        GridListaMacchinari.CurrentCell.SetPositionNoActivate(rec + 1, 1)
        AbilitaDisabilita_BottoniMacchinari()
    End Sub
    ''' <summary>
    ''' After confirmation, removes the current machine row; RemoveRange(rec, rec) covers a single
    ''' row.
    ''' </summary>
    Private Sub btnMacchinari_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMacchinari_Elimina.Click
        On Error Resume Next
        If MsgBox(My.Resources.Si_desidera_eliminare_il_macch, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
        pModificato = True
        GridListaMacchinari.BeginUpdate()
        Dim rec As Integer = GridListaMacchinari.CurrentCell.RowIndex
        GridListaMacchinari.Rows.RemoveRange(rec, rec)
        If GridListaMacchinari.RowCount > 0 Then
            ' Keeps the cursor at the same index, which now holds the row that followed the
            ' deleted one.
            GridListaMacchinari.CurrentCell.SetPositionNoActivate(rec, 1)
        End If
        GridListaMacchinari.EndUpdate()
        ' Refresh after EndUpdate repaints the list, then the buttons are re-evaluated for the new
        ' row count.
        GridListaMacchinari.Refresh()
        AbilitaDisabilita_BottoniMacchinari()
    End Sub
    ''' <summary>
    ''' Same deletion flow as for machines, applied to the lighting list.
    ''' </summary>
    Private Sub btnIlluminazione_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIlluminazione_Elimina.Click
        On Error Resume Next
        If MsgBox(My.Resources.Si_desidera_eliminare_la_tipol, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
        pModificato = True
        GridListaIlluminazione.BeginUpdate()
        Dim rec As Integer = GridListaIlluminazione.CurrentCell.RowIndex
        GridListaIlluminazione.Rows.RemoveRange(rec, rec)
        If GridListaIlluminazione.RowCount > 0 Then
            GridListaIlluminazione.CurrentCell.SetPositionNoActivate(rec, 1)
        End If
        GridListaIlluminazione.EndUpdate()
        GridListaIlluminazione.Refresh()
        AbilitaDisabilita_BottoniIlluminazione()
    End Sub
    ''' <summary>
    ''' Same insertion flow as for machines; a new lighting row defaults to the LED type name.
    ''' </summary>
    Private Sub btnIlluminazione_Nuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIlluminazione_Nuovo.Click
        On Error Resume Next
        pModificato = True
        Dim rec As Integer = 0
        If GridListaIlluminazione.RowCount > 0 Then
            rec = GridListaIlluminazione.CurrentCell.RowIndex
            If rec = -1 Then rec = 0
        End If
        GridListaIlluminazione.Rows.InsertRange(rec + 1, 1)
        GridListaIlluminazione(rec + 1, 1).Text = clLocale_11300.Stringa_TipologiaIlluminazione(clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.LED)
        GridListaIlluminazione(rec + 1, 2).CellValue = 0
        GridListaIlluminazione(rec + 1, 3).CellValue = 0
        GridListaIlluminazione.CurrentCell.SetPositionNoActivate(rec + 1, 1)
        AbilitaDisabilita_BottoniIlluminazione()
    End Sub

    ''' <summary>
    ''' Only for the numeric columns (index above 1): the grid's own error popup is cancelled and a
    ''' single informational message asks for a valid value.
    ''' </summary>
    Private Sub foglio_CurrentCellErrorMessage(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs) Handles GridListaIlluminazione.CurrentCellErrorMessage
        On Error Resume Next
        If sender.CurrentCell.ColIndex > 1 Then
            e.Cancel = True
            MsgBox(My.Resources.E_necessario_inserire_un_valor2, MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub

#Region "Funzioni generali e Init"

    ''' <summary>
    ''' Puts the page back to its empty state: blank grids and a disabled tab until a room is shown.
    ''' </summary>
    Private Sub Inizializza()
        On Error Resume Next

        PulisciGrigliaAccesoSpento(GridPersonePresenti)
        PulisciGrigliaAccesoSpento(GridIlluminazioneAccesa)
        PulisciGrigliaAccesoSpento(GridMacchinariAccesi)

        PulisciGrigliaIlluminazioneMacchinari(GridListaIlluminazione)
        PulisciGrigliaIlluminazioneMacchinari(GridListaMacchinari)

        TabControlESTIVO.Enabled = False

    End Sub
    ''' <summary>
    ''' Entry point for showing a room: stores it in IlLocale before enabling the tab and calling
    ''' Mostra, which can then read it.
    ''' </summary>
    Public Sub Mostra_LocaleAttivo(ByVal locale As clLocale_11300)
        On Error Resume Next

        IlLocale = locale
        TabControlESTIVO.Enabled = True

        Mostra()

    End Sub
#End Region


#Region "Init, Disegna e Aggiorna locale corrente"
    Public Sub New()

        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        cmbTipoAttivita.BeginUpdate()
        cmbTipoAttivita.Items.Clear()

        ' Activity types come as a list of strings from the room class and are added in order
        ' between BeginUpdate and EndUpdate.
        Dim iz As List(Of String) = Archivi.Edificio.clLocale_11300.RiempiCombo_TipoAttivita()

        For Each t In iz
            cmbTipoAttivita.Items.Add(t)
        Next
        cmbTipoAttivita.EndUpdate()

        Archivi.Edificio.clLocale_11300.RiempiCombo_TipologiaPrevalenteIlluminazione(cmbTipologiaPrevalente_Ill)

        ' Builds the set of lighting type names from the room class's name function.
        itemsTipologia = New Specialized.StringCollection
        itemsTipologia.Add(clLocale_11300.Stringa_TipologiaIlluminazione(clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.LED))
        itemsTipologia.Add(clLocale_11300.Stringa_TipologiaIlluminazione(clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza))
        itemsTipologia.Add(clLocale_11300.Stringa_TipologiaIlluminazione(clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza))
        itemsTipologia.Add(clLocale_11300.Stringa_TipologiaIlluminazione(clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Alogena))

        ToolStripListaIlluminazione.Renderer = New MyRendererToolbarPiatta
        ToolStripListaMacchinari.Renderer = New MyRendererToolbarPiatta

        ' The grids are prepared here as well as in Inizializza, so the page is usable before any
        ' room is loaded.
        PulisciGrigliaAccesoSpento(GridPersonePresenti)
        PulisciGrigliaAccesoSpento(GridIlluminazioneAccesa)
        PulisciGrigliaAccesoSpento(GridMacchinariAccesi)

        PulisciGrigliaIlluminazioneMacchinari(GridListaIlluminazione)
        PulisciGrigliaIlluminazioneMacchinari(GridListaMacchinari)

        GridPersonePresenti.Visible = True
        GridIlluminazioneAccesa.Visible = True
        GridMacchinariAccesi.Visible = True

        Archivi.Edificio.clLocale_11300.RiempiCombo_Densita(cmbIll_Densita)
        Archivi.Edificio.clLocale_11300.RiempiCombo_Densita(cmbMacch_Densita)

        ' Numeric limits and precision for every input box are set once, at construction.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgetto_C, 50, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUmidita_C, 100, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtNPersone, 100000, 0, 0)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataAria_Est, 1000000, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtBF, 1, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTProgetto_C_PreRaff, 50, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtUmidita_C_PreUm, 100, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtPortataAria_Inf, 1000000, 2, 0)

        ' Each help tooltip reads its entry, by key, from the program's tooltip file and image
        ' folder.
        tipContemporaneita.SetMsgTip(Strumenti.Programma.File_Tooltip, "000044_Zone_LocaliEstivoContemporaneita", Strumenti.Programma.Folder_ImmaginiHelp)
        tipOccupazioneBreve.SetMsgTip(Strumenti.Programma.File_Tooltip, "000043_Zone_LocaliEstivoOccupazione", Strumenti.Programma.Folder_ImmaginiHelp)
        tipIllAnalitico.SetMsgTip(Strumenti.Programma.File_Tooltip, "000040_Zone_LocaliEstivoIlluminazione", Strumenti.Programma.Folder_ImmaginiHelp)
        tipMaccAnalitico.SetMsgTip(Strumenti.Programma.File_Tooltip, "000041_Zone_LocaliEstivoMacchine", Strumenti.Programma.Folder_ImmaginiHelp)
        tipBF.SetMsgTip(Strumenti.Programma.File_Tooltip, "000042_Zone_LocaliEstivoBF", Strumenti.Programma.Folder_ImmaginiHelp)
        tipNPersone.SetMsgTip(Strumenti.Programma.File_Tooltip, "000146_Zone_NumeroPersone", Strumenti.Programma.Folder_ImmaginiHelp)
        tipIll_Assente.SetMsgTip(Strumenti.Programma.File_Tooltip, "000147_Zone_IlluminazioneNaturale", Strumenti.Programma.Folder_ImmaginiHelp)
        tipIll_Densita.SetMsgTip(Strumenti.Programma.File_Tooltip, "000148_Zone_DensitaSorgentiLuminose", Strumenti.Programma.Folder_ImmaginiHelp)
        tipMacch_Densita.SetMsgTip(Strumenti.Programma.File_Tooltip, "000149_Zone_DensitaMacchineElettriche", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The change listener is attached last, after every control has been filled.
        dataListener = New RensaTra.Controlli.DataChangeListener()
        dataListener.RegistraControllo(Me)

    End Sub
#End Region


End Class

' Keeps a structure's orientation and its gamma angle in step, recomputes the total area when a
' net dimension changes, and fills a grid where structures, grouped by zone and room, are ticked
' for association and given evenly split percentages. In bonus-only mode, selecting the
' intervention tab builds ctrConfronta_Intervento once. It then loads the scenarios for pGUIDBF,
' and finds or adds the Sostituzione for this structure. BonusFiscali_Registra saves them later
' through BonusFiscali_SalvaScenari. The grid's Tag "A", bloccaOrientamento_Gamma_Automatico and
' pMostraBF all act as guards that stop the same work from running twice.
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra
Imports Vista.Dialogs
Imports System.Drawing.Printing

Partial Public Class frmInserisciStruttura
    Inherits RensaTra.LogicalForm

#Region "Private Sub"

    ''' <summary>
    ''' Setting cmbDir.Text or txtgamma.Text here can raise their change events, which may call back
    ''' into this method, so bloccaOrientamento_Gamma_Automatico is set first and makes any nested
    ''' call exit at once. This method never clears the flag; the caller has to, as
    ''' txtgamma_TextChanged does right after its call.
    ''' </summary>
    Private Sub DatiCoerenti_Direzione_Gamma(cambiatoDirezione As Boolean)
        ' Errors are swallowed rather than reported, including a gamma text that does not convert
        ' to Double.
        On Error Resume Next
        If bloccaOrientamento_Gamma_Automatico Then Exit Sub

        bloccaOrientamento_Gamma_Automatico = True
        If cambiatoDirezione Then
            txtgamma.Text = Archivi.Edificio.ClDispersione_11300.From_Orientamento_To_Gamma(cmbDir.Text).ToString
        Else
            Dim gamma As Double = txtgamma.Text
            ' Only angles from -180 to +180 inclusive update the combo; for example, 200 leaves
            ' cmbDir showing its previous orientation.
            If gamma >= -180 And gamma <= +180 Then
                cmbDir.Text = Archivi.Edificio.ClDispersione_11300.From_Gamma_To_Orientamento(gamma)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exactly one of the two inputs is editable at a time: when the box is ticked, the gamma text
    ''' box and its labels are enabled; when it is not, the orientation combo and its label are
    ''' enabled.
    ''' </summary>
    Private Sub chkSpecificaGamma_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecificaGamma.CheckedChanged
        On Error Resume Next

        lblGammaPre.Enabled = chkSpecificaGamma.Checked
        txtgamma.Enabled = chkSpecificaGamma.Checked
        lblGammaPost.Enabled = chkSpecificaGamma.Checked
        lblOrientamento.Enabled = (Not chkSpecificaGamma.Checked)
        cmbDir.Enabled = (Not chkSpecificaGamma.Checked)

    End Sub

    Private Sub txtgamma_TextChanged(sender As Object, e As EventArgs) Handles txtgamma.TextChanged
        On Error Resume Next
        ' Typed gamma values drive the orientation only while gamma is being specified directly.
        ' Clearing the flag afterwards lets the next keystroke sync again.
        If chkSpecificaGamma.Checked Then
            DatiCoerenti_Direzione_Gamma(False)
            bloccaOrientamento_Gamma_Automatico = False
        End If
    End Sub
#End Region

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Collapsing Panel2 gives the whole SplitContainer2 to its first panel.
        SplitContainer2.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Each of the four net dimension fields triggers Aggiorna_AreaTotale. While
    ''' dataListener.IsSospeso is true, changes to them are ignored, so no recompute happens then.
    ''' </summary>
    Private Sub txtAreaNetta_Changed(sender As Object, e As EventArgs) Handles txtAreaNetta.Changed
        If dataListener.IsSospeso Then Exit Sub
        Aggiorna_AreaTotale()
    End Sub
    Private Sub txtBaseNetta_Changed(sender As Object, e As EventArgs) Handles txtBaseNetta.Changed
        If dataListener.IsSospeso Then Exit Sub
        Aggiorna_AreaTotale()
    End Sub
    Private Sub txtAltezza2Netta_Changed(sender As Object, e As EventArgs) Handles txtAltezza2Netta.Changed
        If dataListener.IsSospeso Then Exit Sub
        Aggiorna_AreaTotale()
    End Sub
    Private Sub txtAltezza1Netta_Changed(sender As Object, e As EventArgs) Handles txtAltezza1Netta.Changed
        If dataListener.IsSospeso Then Exit Sub
        Aggiorna_AreaTotale()
    End Sub

#Region "Visualizza Associazioni"

    ''' <summary>
    ''' Lays out six columns: a checkbox, the code, the structure name, the orientation, the area
    ''' and the hidden percent. Associazioni_Mostra later resets RowCount to 0 and adds rows one by
    ''' one, so the RowCount set here is only provisional.
    ''' </summary>
    Private Sub initGrid_Associazioni()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(gridAssociazioni, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridAssociazioni)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridAssociazioni)

        gridAssociazioni.ListBoxSelectionMode = SelectionMode.One
        gridAssociazioni.NumberedRowHeaders = False
        gridAssociazioni.Properties.RowHeaders = False

        gridAssociazioni.ColCount = 6
        gridAssociazioni.RowCount = listStruttureOpache.Count
        gridAssociazioni.NumberedColHeaders = False

        With gridAssociazioni
            .Item(0, 1).Text = ""
            .Item(0, 2).Text = "Codice"
            .Item(0, 3).Text = "Struttura"
            .Item(0, 4).Text = "Or."
            .Item(0, 5).Text = "A [m²]"
            .Item(0, 6).Text = "%"

            ' The percent column is hidden, but Associazioni_Valida still writes the shares into
            ' it.
            .HideCols(6) = True

            .ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .ColStyles(1).CellType = "CheckBox"
            .ColStyles(1).CellValueType = GetType(Boolean)
            ' The checked and unchecked values are the strings of True and False, which matches
            ' the Boolean CellValueType that the CType casts in the handlers rely on.
            .ColStyles(1).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo(True.ToString(), False.ToString(), "", True)

            .ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(2).CellType = "Static"

            .ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            .ColStyles(3).CellType = "Static"

            .ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            .ColStyles(4).CellType = "Static"

            .ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .ColStyles(5).CellType = "Static"
            .ColStyles(5).Format = "#,##0.0"

            ' These settings apply only when a row's percent cell is a TextBox. Rows start as
            ' Static and become editable once ticked. Typed values must be doubles from 1 to 100.
            .ColStyles(6).CellType = "TextBox"
            .ColStyles(6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            .ColStyles(6).CellValueType = GetType(Double)
            .ColStyles(6).Format = "#,##0.0"
            .ColStyles(6).StrictValueType = True
            .ColStyles(6).ValidateValue.Minimum = 1
            .ColStyles(6).ValidateValue.Maximum = 100
            .ColStyles(6).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor9

            ' Columns 1, 2, 4, 5 and 6 get fixed widths, and column 3 takes what is left of the
            ' grid width. The remainder subtracts the ColWidths.GetTotal sums, the vertical scroll
            ' bar width and 2 pixels. For example, if those totals come to 280 and the scroll bar
            ' is 17 pixels, a 500-pixel grid leaves 201 pixels for column 3.
            Dim partenzaColonneLarghe As Integer = 1
            .ColWidths(partenzaColonneLarghe) = 50 'check
            .ColWidths(partenzaColonneLarghe + 1) = 70 'codice
            .ColWidths(partenzaColonneLarghe + 3) = 50 'orientamento
            .ColWidths(partenzaColonneLarghe + 4) = 60 'Area
            .ColWidths(partenzaColonneLarghe + 5) = 50 'percent
            .ColWidths(partenzaColonneLarghe + 2) = Me.gridAssociazioni.Width - (.ColWidths.GetTotal(partenzaColonneLarghe + 3, partenzaColonneLarghe + 5) + .ColWidths.GetTotal(partenzaColonneLarghe, partenzaColonneLarghe + 1) + SystemInformation.VerticalScrollBarWidth + 2)

            ' Header cells of every column are drawn bold and gray.
            For i As Integer = 1 To .ColCount
                .Item(0, i).Font.Bold = True
                .Item(0, i).TextColor = Color.Gray
            Next
        End With
    End Sub


    ''' <summary>
    ''' Runs only for a PONTE structure when p_disp_di_ZNR_generica is False; in every other case
    ''' the associations tab is removed. A header row, tagged 0, is added each time the zone or the
    ''' room differs from the previous structure in listStruttureOpache. Only consecutive entries
    ''' are grouped, so an unsorted list can repeat a header. Example: entries (z1,l1), (z1,l1),
    ''' (z2,l1) give a header in row 1, data in rows 2–3, a header in row 4 and data in row 5.
    ''' </summary>
    Private Sub Associazioni_Mostra()
        On Error Resume Next
        Dim i As Integer, zonaPrec, localePrec, j As Integer

        If p_disp_di_ZNR_generica = False And strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            'qui interveniamo solo su progetto generale
            initGrid_Associazioni()
            i = 1

            ' While the tag is "A", gridAssociazioni_CurrentCellChanged ignores cell changes, so
            ' filling the grid does not trigger redistribution. It is cleared at the end of the
            ' fill.
            gridAssociazioni.Tag = "A"

            gridAssociazioni.BeginUpdate()
            gridAssociazioni.RowCount = 0

            Dim b0 As New GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Thin)
            Dim b1, b2 As Syncfusion.Windows.Forms.Grid.GridBorder
            ' The -1 start values make the first structure open a header row, unless its own IDs
            ' are both -1.
            zonaPrec = -1
            localePrec = -1

            Dim nRigaSelezionataDaOpzione As Integer = -1

            For j = 0 To listStruttureOpache.Count - 1

                ' A difference in either the zone or the room is enough to start a new group.
                If Not zonaPrec = listStruttureOpache(j).IDzona Or Not localePrec = listStruttureOpache(j).IDlocale Then

                    gridAssociazioni.RowCount += 1

                    gridAssociazioni.Item(i, 1).Tag = 0
                    gridAssociazioni.Item(i, 1).CellType = "Static"
                    gridAssociazioni.Item(i, 1).Font.Bold = True
                    ' Header rows are made 1.25 times taller than the default.
                    gridAssociazioni.RowHeights(i) *= 1.25
                    gridAssociazioni.Item(i, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    gridAssociazioni.Item(i, 1).CellValueType = GetType(String)
                    gridAssociazioni.Item(i, 1).Text = String.Format("{0} - {1}", progettoCorrente.IstanzaProprieta.GetNomeZona(listStruttureOpache(j).IDzona), progettoCorrente.IstanzaProprieta.GetNomeLocale(listStruttureOpache(j).IDlocale))
                    gridAssociazioni.Item(i, 1).BackColor = Color.FromArgb(230, 230, 230)
                    gridAssociazioni.Item(i, 1).Borders.Bottom = b0

                    ' Merging columns 1 to 6 lets the zone-room label span the whole row.
                    gridAssociazioni.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(i, 1, i, 6))

                    ' Records the header row of the group matching idZona and idLocale so the grid
                    ' can scroll to it. If that pair appears in several groups, the last one wins.
                    If listStruttureOpache(j).IDzona = idZona AndAlso listStruttureOpache(j).IDlocale = idLocale Then
                        nRigaSelezionataDaOpzione = i
                    End If

                    i += 1

                End If

                gridAssociazioni.RowCount += 1
                ' Tag 1 on column 1 marks a data row, which is what Associazioni_Valida scans for.
                ' Column 2's tag keeps the structure's index j in listStruttureOpache.
                gridAssociazioni.Item(i, 1).Tag = 1
                gridAssociazioni.Item(i, 2).Tag = j
                ' A row starts ticked when its structure is already in ListaStrutAssociate.
                If ListaStrutAssociate.Contains(listStruttureOpache(j)) Then
                    gridAssociazioni.Item(i, 1).CellValue = True
                Else
                    gridAssociazioni.Item(i, 1).CellValue = False
                End If
                gridAssociazioni.Item(i, 2).Text = listStruttureOpache(j).Codice
                gridAssociazioni.Item(i, 3).Text = listStruttureOpache(j).Text.Trim
                gridAssociazioni.Item(i, 4).Text = listStruttureOpache(j).Orientamento
                gridAssociazioni.Item(i, 5).Text = listStruttureOpache(j).SupLungh
                ' Every percent cell starts at 0 and Static, even on pre-ticked rows. Ticking a
                ' checkbox later switches it to TextBox.
                gridAssociazioni.Item(i, 6).CellValue = 0
                gridAssociazioni.Item(i, 6).CellType = "Static"

                ' The zone and room IDs of each data row are kept in the tags of columns 5 and 6.
                gridAssociazioni.Item(i, 5).Tag = listStruttureOpache(j).IDzona
                gridAssociazioni.Item(i, 6).Tag = listStruttureOpache(j).IDlocale

                zonaPrec = listStruttureOpache(j).IDzona
                localePrec = listStruttureOpache(j).IDlocale
                i += 1

            Next

            b1 = New GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(230, 230, 230), GridBorderWeight.Thin)
            b2 = New GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, GridBorderWeight.Thin)

            ' Row 0 is skipped by this loop and gets the darker border b2 separately.
            For j = 1 To gridAssociazioni.RowCount
                gridAssociazioni.Item(j, 1).Borders.Left = b1
            Next
            gridAssociazioni.Item(0, 1).Borders.Left = b2

            ' Scrolls the matching header row to the top and makes it current without starting an
            ' edit. Column 6 of a header row lies inside its merged range.
            If nRigaSelezionataDaOpzione > 0 Then
                gridAssociazioni.TopRowIndex = nRigaSelezionataDaOpzione
                gridAssociazioni.CurrentCell.SetCurrentCellNoActivate(nRigaSelezionataDaOpzione, 6)

            End If

            gridAssociazioni.EndUpdate()

            ' Clearing the tag only after EndUpdate keeps grid building from being handled as user
            ' edits; from here on, ticks trigger redistribution.
            gridAssociazioni.Tag = ""

        Else
            ' With the tab gone, Associazioni_Valida returns True without looking at the grid.
            Me.TabControl1.TabPages.Remove(Me.TabPageAssociazioni)
        End If

    End Sub

    ''' <summary>
    ''' A typed '.' or ',' that differs from Strumenti.Programma.Sep_Dec is swallowed, and the
    ''' program's separator is appended at the end of the text instead, wherever the caret was. For
    ''' example, with Sep_Dec "," typing "." in "12" gives "12,". The cast assumes the current cell
    ''' has a text box renderer, as a ticked percent cell has.
    ''' </summary>
    Private Sub gridAssociazioni_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridAssociazioni.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec))) Then
                e.Handled = True
                Dim cellRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(gridAssociazioni.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                cellRenderer.ControlText += Strumenti.Programma.Sep_Dec
                cellRenderer.TextBox.SelectionStart = cellRenderer.TextBox.TextLength
                cellRenderer.TextBox.SelectionLength = 1
            End If
        End If

    End Sub

    Private Sub gridAssociazioni_CurrentCellChanged(sender As Object, e As EventArgs) Handles gridAssociazioni.CurrentCellChanged
        On Error Resume Next
        If gridAssociazioni.Tag = "A" Then Exit Sub
        Dim cc As Syncfusion.Windows.Forms.Grid.GridCurrentCell = gridAssociazioni.CurrentCell
        Dim check As Boolean, d As Single

        ' Only checkbox cells react. Header rows had column 1 set to Static, so they never match.
        If gridAssociazioni.Item(cc.RowIndex, cc.ColIndex).CellType = "CheckBox" Then

            check = CType(gridAssociazioni.Item(cc.RowIndex, cc.ColIndex).CellValue, Boolean)
            d = gridAssociazioni.Item(cc.RowIndex, 6).CellValue

            ' Unticking locks the percent cell and ticking makes it editable.
            ' Associazioni_Valida(True) then zeros the unticked rows and spreads 100 evenly over
            ' the ticked ones.
            If Not check Then
                gridAssociazioni.Item(cc.RowIndex, 6).CellType = "Static"
            Else
                gridAssociazioni.Item(cc.RowIndex, 6).CellType = "TextBox"
            End If
            Associazioni_Valida(True)

        End If
    End Sub


    ''' <summary>
    ''' Scans only data rows (Tag 1) and sets the percent of every unticked row to 0. When auto is
    ''' True, each ticked row is collected whatever value it already holds, and all of them get 100
    ''' divided by their count, overwriting earlier entries. For example, three ticked rows get
    ''' about 33.33 each, shown as 33.3. When auto is False, only the zeroing happens. Every path
    ''' shown returns True.
    ''' </summary>
    Private Function Associazioni_Valida(auto As Boolean) As Boolean
        On Error Resume Next
        'devo validare la griglia: ci potrebbero essere nessuna o + struttuure selezionate.
        'nessuna struttura: ok passa
        'almeno una struttura selezionata, e se auto, sommo gli eventuali zeri e setto anche quelli senza valori al valore 100/totaler

        If Not TabControl1.TabPages.Contains(TabPageAssociazioni) Then Return True

        Dim selez As Boolean
        Dim tot As Single
        Dim listaSenzaDimSpecificata As New List(Of Integer)

        For i = 1 To gridAssociazioni.RowCount
            If gridAssociazioni.Item(i, 1).Tag = 1 Then
                selez = CType(gridAssociazioni.Item(i, 1).CellValue, Boolean)
                If Not selez Then
                    gridAssociazioni.Item(i, 6).CellValue = 0
                Else
                    tot += gridAssociazioni.Item(i, 6).CellValue
                    If auto Then
                        listaSenzaDimSpecificata.Add(i)
                    End If
                End If
            End If
        Next

        If auto And listaSenzaDimSpecificata.Count > 0 Then
            Dim rim As Single = 100 / (listaSenzaDimSpecificata.Count)
            For i = 0 To listaSenzaDimSpecificata.Count - 1
                gridAssociazioni.Item(listaSenzaDimSpecificata(i), 6).CellValue = rim
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' Both radio buttons route to ApportiSolari. Switching between them changes the checked state
    ''' of both, so ApportiSolari runs once for each button.
    ''' </summary>
    Private Sub RadioEscludi_CheckedChanged(sender As Object, e As EventArgs) Handles RadioEscludi.CheckedChanged, RadioIncludi.CheckedChanged
        ApportiSolari()
    End Sub


#End Region


    Private Sub cmbDir_Load(sender As Object, e As EventArgs) Handles cmbDir.Load

    End Sub



#Region "   Gestione BonusFiscali"

    ''' <summary>
    ''' Set once BonusFiscali_Mostra has loaded the control, so later selections of the tab do not
    ''' reload it.
    ''' </summary>
    Private Property pMostraBF As Boolean

    ''' <summary>
    ''' Loaded lazily by BonusFiscali_CaricaScenari and written back by BonusFiscali_SalvaScenari.
    ''' </summary>
    Private Property pScenariBF As Archivi.Certificazione.Scenari
    ''' <summary>
    ''' The scenario holding this structure's Sostituzione, as chosen by Intervento_Sostituzione or
    ''' BonusFiscali_SostituzioneCreaNuova.
    ''' </summary>
    Private Property pScenarioBF As Archivi.Certificazione.Scenario

    ''' <summary>
    ''' Builds the control only once; later calls return at the Nothing check. DoEvents lets the
    ''' wait cursor appear before construction starts.
    ''' </summary>
    Private Sub Intervento_creaControllo()
        On Error Resume Next
        If Not Me.ctrIntervento Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        Me.ctrIntervento = New ctrConfronta_Intervento
        Me.ctrIntervento.CreateControl()
        Me.ctrIntervento.Tabellare = True
        Me.TabPageIntervento.Controls.Add(Me.ctrIntervento)
        Me.ctrIntervento.Dock = DockStyle.Fill

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        On Error Resume Next
        ' The intervention tab builds its content only when it is selected.
        If Me.TabControl1.SelectedTab Is Me.TabPageIntervento Then
            Intervento_creaControllo()
            BonusFiscali_Mostra()
        End If
    End Sub

    Private Sub chkNonSostituibile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNonSostituibile.CheckedChanged
        On Error Resume Next
        ' Only in bonus-only mode does this box show or hide the intervention tab (as in frmInserisciStrutturaIG).
        If Archivi.ClGlobal.prog.SoloBonusFiscali Then
            If chkNonSostituibile.Checked = False Then
                TabControl1.TabPages.Remove(TabPageIntervento)
            Else
                TabControl1.TabPages.Add(TabPageIntervento)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the scenarios only once per form, keyed by pGUIDBF. That field must already be set, so
    ''' BonusFiscali_Mostra fills it before this is reached through Intervento_Sostituzione.
    ''' </summary>
    Private Sub BonusFiscali_CaricaScenari()
        On Error Resume Next
        If Not Me.pScenariBF Is Nothing Then Exit Sub

        Me.pScenariBF = New Archivi.Certificazione.Scenari(Me.pGUIDBF, Archivi.ClGlobal.folderTemp)
        pScenariBF.Carica(True, "")

    End Sub
    Private Sub BonusFiscali_SalvaScenari()
        On Error Resume Next
        If Me.pScenariBF Is Nothing Then Exit Sub

        ' Removes the empty substitutions from the current scenario before the whole set is saved.
        Me.pScenarioBF.EliminaSostituzioniNulle()
        Me.pScenariBF.Salva(True)
    End Sub

    ''' <summary>
    ''' Needs ctrIntervento to exist, which is why the tab handler calls Intervento_creaControllo
    ''' first. When pGUIDBF is empty it takes the GUID of the building's first unit. If no
    ''' Sostituzione can be obtained, pMostraBF stays False, so the next selection of the tab tries
    ''' again.
    ''' </summary>
    Private Sub BonusFiscali_Mostra()
        On Error Resume Next
        If Not Archivi.ClGlobal.prog.SoloBonusFiscali Then Exit Sub
        If Me.pMostraBF Then Exit Sub
        If Me.pGUIDBF = "" Then Me.pGUIDBF = Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID

        Me.ctrIntervento.pGUID_UI_o_EDIFICIO_o_EI = Me.pGUIDBF

        Me.ctrIntervento.TipoREN = Intervento_ScegliREN()
        Dim sostituzione As Archivi.Certificazione.Sostituzione = Intervento_Sostituzione()
        If sostituzione Is Nothing Then Exit Sub
        Me.ctrIntervento.Sostituzione = sostituzione
        Me.ctrIntervento.GruppiPresenti = Me.Gruppi

        Me.ctrIntervento.New_Load()

        Me.pMostraBF = True
    End Sub

    ''' <summary>
    ''' The control's Registra runs before the scenarios are saved, so anything it writes into them
    ''' is part of the save.
    ''' </summary>
    Private Sub BonusFiscali_Registra()
        On Error Resume Next
        If Not Archivi.ClGlobal.prog.SoloBonusFiscali Then Exit Sub

        Me.ctrIntervento.Registra()
        Me.BonusFiscali_SalvaScenari()
    End Sub

    ''' <summary>
    ''' Windows map to REN2 and every other structure type to REN1; Intervento_Sostituzione uses the
    ''' same split to filter scenarios.
    ''' </summary>
    Private Function Intervento_ScegliREN() As Archivi.Certificazione.Scenario.E_TIPO_REN
        Select Case strutturaAttuale.Tipo
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                Return Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
            Case Else
                Return Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
        End Select
    End Function

    ''' <summary>
    ''' Maps the structure type, and the opaque or precalculated sub-type, to the Sostituzione
    ''' structure type. segno comes back as 1, or as -1 for precalculated structures, and
    ''' Intervento_Sostituzione uses it as the lower bound for IdPrima. A sub-type not listed leaves
    ''' the result at the enum default, except for precalculated structures, which default to
    ''' E_COPERTURA first.
    ''' </summary>
    Private Function Intervento_GetTipo(ByRef segno As Single) As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS
        On Error Resume Next
        segno = 1
        Dim exit_ As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS

        Select Case strutturaAttuale.Tipo
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case strutturaAttuale.TipoOpaca
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    Case Archivi.clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                End Select
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                segno = -1
                Select Case strutturaAttuale.TipoPrecalcolata
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.PAVIMENTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    Case Archivi.clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                        exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                End Select
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.NC
                exit_ = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Tutte
        End Select

        Return exit_
    End Function

    ''' <summary>
    ''' Takes the first scenario that is chosen (ScenarioScelto192_IncludiAPE90) and whose REN type
    ''' matches the structure. Within it, a Sostituzione of kind E_STRUTTURA is reused when its
    ''' TipoStruttura matches and IdPrima equals this structure's id. Otherwise a new one is added
    ''' to that scenario. With no matching scenario, a new scenario is created. Any exception is
    ''' shown in a message box and Nothing is returned.
    ''' </summary>
    Private Function Intervento_Sostituzione() As Archivi.Certificazione.Sostituzione
        Dim Segno As Single

        BonusFiscali_CaricaScenari()

        Try
            If Me.pScenariBF.Count > 0 Then
                Dim scenari As List(Of Archivi.Certificazione.Scenario) = Me.pScenariBF.FindAll(Function(ByVal scenario As Archivi.Certificazione.Scenario) scenario.ScenarioScelto192_IncludiAPE90)

                If strutturaAttuale.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    scenari = Me.pScenariBF.FindAll(Function(ByVal scenario As Archivi.Certificazione.Scenario) scenario.ScenarioScelto192_IncludiAPE90 AndAlso scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2)
                Else
                    scenari = Me.pScenariBF.FindAll(Function(ByVal scenario As Archivi.Certificazione.Scenario) scenario.ScenarioScelto192_IncludiAPE90 AndAlso scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1)
                End If

                If Not scenari Is Nothing AndAlso scenari.Count > 0 Then
                    Dim scenario As Archivi.Certificazione.Scenario = scenari(0)
                    Me.pScenarioBF = scenario
                    Dim TipoStruttura As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS = Intervento_GetTipo(Segno)

                    For Each sust As Archivi.Certificazione.Sostituzione In scenario.Sostituzioni
                        If sust.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                            If sust.TipoStruttura = TipoStruttura Then
                                ' For an ordinary structure with id 7, a Sostituzione with IdPrima
                                ' 7 passes both tests, since 7 >= 1.
                                If sust.IdPrima >= Segno Then
                                    If sust.IdPrima = strutturaAttuale.id Then
                                        Return sust
                                    End If
                                End If
                            End If
                        End If
                    Next

                    Dim exit_ As New Archivi.Certificazione.Sostituzione

                    ' The new Sostituzione is added to the scenario before it is filled in, so it
                    ' is saved with it.
                    scenario.Sostituzioni.Add(exit_)
                    exit_.Descrizione = ""
                    exit_.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                    exit_.TipoStruttura = Intervento_GetTipo(Segno)
                    exit_.IdPrima = strutturaAttuale.id
                    exit_.SostituzioneDaDefinire = False
                    Return exit_
                End If
            End If

            Return BonusFiscali_SostituzioneCreaNuova()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates a chosen scenario for pGUIDBF with a single Sostituzione describing this structure,
    ''' adds it to pScenariBF and makes it the current scenario. pScenariBF must already be loaded,
    ''' which Intervento_Sostituzione makes sure of.
    ''' </summary>
    Private Function BonusFiscali_SostituzioneCreaNuova() As Archivi.Certificazione.Sostituzione
        On Error Resume Next
        Dim Segno As Single
        Dim scenario As New Archivi.Certificazione.Scenario(Me.pGUIDBF, Archivi.ClGlobal.folderTemp)
        scenario.Descrizione = My.Resources.Intervento
        scenario.ScenarioScelto192_IncludiAPE90 = True
        scenario.Sostituzioni.Add(New Archivi.Certificazione.Sostituzione)
        scenario.Sostituzioni(0).Descrizione = ""
        scenario.Sostituzioni(0).Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        scenario.Sostituzioni(0).TipoStruttura = Intervento_GetTipo(Segno)
        scenario.Sostituzioni(0).IdPrima = strutturaAttuale.id
        scenario.Sostituzioni(0).SostituzioneDaDefinire = False
        Me.pScenariBF.Add(scenario)
        Me.pScenarioBF = scenario
        Return scenario.Sostituzioni(0)

    End Function
#End Region

End Class

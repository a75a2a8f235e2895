' Keeps four Syncfusion grids (COP/GUE, useful power, PTU and auxiliaries) in the same layout and
' adjusts the labels, tabs and panels of this heat pump control. In each grid, cold temperatures
' are rows from row 2 down, with their value in column 0. Hot temperatures are columns from column
' 1 across, with their value in row 1, and row 0 is a merged header. The add and delete routines
' search only the grid passed as "dove" but change the rows or columns of all four grids at the
' same index, so the grids must stay aligned. After each change the routines mark the control as
' modified and redraw the chart. Every routine begins with On Error Resume Next, so a failing
' statement is skipped and execution goes on.
Imports RensaTra

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl


#Region " Designer "




#End Region


#Region " Tabella "

#Region " temperatura fredda "

    ''' <summary>
    ''' Rebuilds the merged header cells; call it again whenever ColCount changes, because the
    ''' merged range is sized from ColCount at the moment of the call.
    ''' </summary>
    Private Sub SistemaHeaderTabelleEfficienza()
        On Error Resume Next


        ' The old ranges are cleared first so stale spans do not pile up. Row 0 is merged from
        ' column 1 to the last column, and cells (0,0) and (1,0) are merged into one corner cell.
        gridCopGue.CoveredRanges.Clear()
        gridCopGue.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 1, 0, gridCopGue.ColCount))
        gridCopGue.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 0, 1, 0))

        gridPutile.CoveredRanges.Clear()
        gridPutile.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 1, 0, gridPutile.ColCount))
        gridPutile.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 0, 1, 0))

        gridPTU.CoveredRanges.Clear()
        gridPTU.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 1, 0, gridPTU.ColCount))
        gridPTU.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 0, 1, 0))

        gridAUX.CoveredRanges.Clear()
        gridAUX.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 1, 0, gridAUX.ColCount))
        gridAUX.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, 0, 1, 0))


        ' Text written to (0,1) fills the whole merged top header, because that cell anchors the
        ' covered range.
        gridCopGue(0, 1).Text = "Tpc [°C]"
        gridCopGue(0, 1).BackColor = System.Drawing.Color.Silver

        gridPutile(0, 1).Text = "Tpc [°C]"
        gridPutile(0, 1).BackColor = System.Drawing.Color.Silver

        gridAUX(0, 1).Text = "Tpc [°C]"
        gridAUX(0, 1).BackColor = System.Drawing.Color.Silver

        gridPTU(0, 1).Text = "Tpc [°C]"
        gridPTU(0, 1).BackColor = System.Drawing.Color.Silver

    End Sub

    ''' <summary>
    ''' Asks for a new cold temperature and adds it as a row in all four grids, keeping column 0 in
    ''' ascending order.
    ''' </summary>
    Private Sub NuovaFredda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Dim i As Integer
        Dim tempTemp As Double

        Dim tTemp As Double
        Dim bInserita As Boolean


        Using f As New frmPompaDiCalore_NuovaT
            ' If the dialog is cancelled, nothing changes.
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                tTemp = f.Temp

                ' DEVO INSERIRE ANCHE QUI LE ALTRE PERCHé VOGLIO CHE LE TEMPERATURE SIANO ORDINATE IN ORDINE CRESCENTE
                tempTemp = f.Temp
                i = 0
                ' Data rows start at 2. For example, with 5.0 in row 2 and 10.0 in row 3, a new
                ' 7.0 stops at row 3 and is inserted there, which pushes 10.0 down to row 4.
                For iRowGrid As Integer = 2 To dove.RowCount
                    tempTemp = CDbl(dove(iRowGrid, 0).Text)
                    ' Values closer than 0.001 count as duplicates, so 7.0004 is refused when 7.0
                    ' is already present.
                    If Math.Abs(tempTemp - tTemp) < 0.001 Then
                        MsgBox(My.Resources.La_temperatura_che_vuoi_aggiun, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Exit Sub
                    End If
                    ' The first existing value larger than the new one gives the insertion row,
                    ' and the same row index is used in all four grids.
                    If tTemp < tempTemp Then
                        gridCopGue.Rows.InsertRange(iRowGrid, 1)
                        gridPutile.Rows.InsertRange(iRowGrid, 1)
                        gridPTU.Rows.InsertRange(iRowGrid, 1)
                        gridAUX.Rows.InsertRange(iRowGrid, 1)
                        i = iRowGrid
                        bInserita = True
                        Exit For
                    End If
                Next


                ' If no larger value exists, the temperature goes last. For example, with rows 2
                ' and 3 holding 5.0 and 10.0, adding 12.0 raises RowCount from 3 to 4, and row 4
                ' is the last row index.
                If Not bInserita Then
                    gridCopGue.RowCount += 1
                    gridPutile.RowCount += 1
                    gridPTU.RowCount += 1
                    gridAUX.RowCount += 1
                    i = gridCopGue.RowCount
                End If


                ' Every grid gets the same header text with one decimal, so later duplicate checks
                ' compare values rounded to 0.1.
                gridCopGue(i, 0).Text = tTemp.ToString("0.0")
                gridCopGue(i, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridCopGue.RowStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridCopGue(i, 0).BackColor = Color.Silver
                gridCopGue(i, 0).Font.Bold = True

                gridPutile(i, 0).Text = tTemp.ToString("0.0")
                gridPutile(i, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPutile.RowStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPutile(i, 0).BackColor = Color.Silver
                gridPutile(i, 0).Font.Bold = True

                gridPTU(i, 0).Text = tTemp.ToString("0.0")
                gridPTU(i, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPTU.RowStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPTU(i, 0).BackColor = Color.Silver
                gridPTU(i, 0).Font.Bold = True

                gridAUX(i, 0).Text = tTemp.ToString("0.0")
                gridAUX(i, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridAUX.RowStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridAUX(i, 0).BackColor = Color.Silver
                gridAUX(i, 0).Font.Bold = True


                ' Runs only after all four grids are updated: first the modified flag, then the
                ' panel height for the new row count, then the chart.
                FlipModificato(True)

                sistemaAltezzaPanelTabelle()

                Grafico()

            End If
        End Using


    End Sub

    ''' <summary>
    ''' Deletes one cold temperature row from all four grids, using the current row or, if that is a
    ''' header row, the first selected range.
    ''' </summary>
    Private Sub EliminaFredda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' A current cell in a header row is accepted only if there is also a selection to work
        ' from.
        If dove.CurrentCell.RowIndex <= 1 AndAlso dove.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_riga_da_eliminar, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' RowCount 2 means row 2 is the only data row, and at least one cold temperature must
        ' remain.
        If dove.RowCount = 2 Then
            MsgBox(My.Resources.Non_posso_eliminare_l_unica_te, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim r As Integer = dove.CurrentCell.RowIndex
        ' The guard above makes sure a selection exists here. A selection of whole rows gives the
        ' row, while any other kind of range falls back to the first cold temperature, row 2.
        If r <= 1 Then
            Select Case dove.Selections.Ranges(0).RangeType
                Case Syncfusion.Windows.Forms.Grid.GridRangeInfoType.Rows
                    Dim rRI As Syncfusion.Windows.Forms.Grid.GridRangeInfo = dove.Selections.Ranges(0)
                    Dim cIdx As Integer = 0
                    rRI.GetFirstCell(r, cIdx)
                Case Else
                    'cosa posso fare? forse ragionare sull'ultima selezione, cioe' Selections.Ranges(Selections.Count)
                    r = 2
            End Select
        End If

        ' The confirmation text is read from gridCopGue, which is the same row in every grid.
        If MsgBox(My.Resources.Elimino_la_temperatura & gridCopGue(r, 0).Text & My.Resources._C, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ' RemoveRange(r, r) removes the single row r. Columns do not change, so the merged header
        ' does not need rebuilding.
        gridCopGue.Rows.RemoveRange(r, r)
        gridPutile.Rows.RemoveRange(r, r)
        gridPTU.Rows.RemoveRange(r, r)
        gridAUX.Rows.RemoveRange(r, r)
        FlipModificato(True)

        sistemaAltezzaPanelTabelle()

        Grafico()

    End Sub

#End Region

#Region " temperatura calda "

    ''' <summary>
    ''' Asks for a new hot temperature and adds it as a column in all four grids, keeping row 1 in
    ''' ascending order and reusing an empty placeholder column when one is found.
    ''' </summary>
    Private Sub NuovaCalda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' CERCO IL PUNTO DOVE NEI HEADER DI COLONNA NON C'E' PIù UN NUMERO.

        Dim i As Integer
        Dim tempTemp As Double
        Dim tTemp As Double
        Dim bInserita As Boolean


        Using f As New frmPompaDiCalore_NuovaT
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                tTemp = f.Temp

                ' DEVO INSERIRE ANCHE QUI LE ALTRE PERCHé VOGLIO CHE LE TEMPERATURE SIANO ORDINATE IN ORDINE CRESCENTE
                tempTemp = f.Temp
                i = 0

                ' Scanning stops at the first non-numeric header, which marks the placeholder
                ' columns after the real temperatures. That column is filled in place and no
                ' column is inserted.
                For iColGrid As Integer = 1 To dove.ColCount
                    If Not IsNumeric(dove(1, iColGrid).Text) Then
                        i = iColGrid
                        bInserita = True
                        Exit For
                    End If
                    tempTemp = CDbl(dove(1, iColGrid).Text)
                    If Math.Abs(tempTemp - tTemp) < 0.001 Then
                        MsgBox(My.Resources.La_temperatura_che_vuoi_aggiun, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Exit Sub
                    End If
                    ' A larger existing value gives the insertion column in all four grids. For
                    ' example, with headers 35.0, 45.0, empty, empty, adding 40.0 inserts at
                    ' column 2.
                    If tTemp < tempTemp Then
                        gridCopGue.Cols.InsertRange(iColGrid, 1)
                        gridPutile.Cols.InsertRange(iColGrid, 1)
                        gridPTU.Cols.InsertRange(iColGrid, 1)
                        gridAUX.Cols.InsertRange(iColGrid, 1)
                        i = iColGrid
                        bInserita = True
                        Exit For
                    End If
                Next

                ' Inserting before the placeholders pushes one past the end. When more than four
                ' columns are left and the last header is empty, one column is dropped from each
                ' grid. In the 40.0 example, ColCount goes from 5 back to 4.
                If bInserita Then
                    'qui in realta c'e ancora un ultima colonna vuota, vedo se togliere

                    If dove.ColCount > 4 AndAlso String.IsNullOrEmpty(dove(1, dove.ColCount).Text) Then
                        gridCopGue.ColCount = gridCopGue.ColCount - 1
                        gridPutile.ColCount = gridPutile.ColCount - 1
                        gridAUX.ColCount = gridAUX.ColCount - 1
                        gridPTU.ColCount = gridPTU.ColCount - 1
                    End If


                Else
                    ' This branch is reached only if every header was numeric and smaller. A new
                    ' column is then added at the end, and its index is the new ColCount.
                    gridCopGue.ColCount += 1
                    gridPutile.ColCount += 1
                    gridAUX.ColCount += 1
                    gridPTU.ColCount += 1
                    i = gridCopGue.ColCount
                End If


                ' The column type becomes TextBox, which undoes the Static type that EliminaCalda
                ' gives to placeholder columns.
                gridCopGue(1, i).Text = tTemp.ToString("0.0")
                gridCopGue.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridCopGue.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox


                gridPutile(1, i).Text = tTemp.ToString("0.0")
                gridPutile.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPutile.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                gridPTU(1, i).Text = tTemp.ToString("0.0")
                gridPTU.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridPTU.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                gridAUX(1, i).Text = tTemp.ToString("0.0")
                gridAUX.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                gridAUX.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

                ' ColCount may have changed, so the merged header is rebuilt before the chart is
                ' redrawn.
                SistemaHeaderTabelleEfficienza()
                Grafico()

                FlipModificato(True)

            End If
        End Using

    End Sub

    ''' <summary>
    ''' Deletes one hot temperature column from all four grids, then restores a minimum of four
    ''' columns with an empty Static placeholder.
    ''' </summary>
    Private Sub EliminaCalda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' A current cell in column 0 is accepted only if a selection exists, which also makes
        ' Selections.Ranges(0) below valid.
        If dove.CurrentCell.ColIndex <= 0 AndAlso dove.Selections.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_colonna_da_elimi, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Real hot temperatures fill columns 1 on, and placeholders follow them, so a non-numeric
        ' header in column 2 means column 1 holds the only hot temperature left.
        If dove.ColCount = 1 OrElse Not IsNumeric(dove(1, 2).Text) Then
            MsgBox(My.Resources.Non_posso_eliminare_l_unica_te0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' A selection of whole columns gives the column index, and any other range falls back to
        ' column 1, the first hot temperature.
        Dim c As Integer = dove.CurrentCell.ColIndex
        If c <= 0 Then
            Select Case dove.Selections.Ranges(0).RangeType
                Case Syncfusion.Windows.Forms.Grid.GridRangeInfoType.Cols
                    Dim rRI As Syncfusion.Windows.Forms.Grid.GridRangeInfo = dove.Selections.Ranges(0)
                    Dim rIdx As Integer = 0
                    rRI.GetFirstCell(rIdx, c)
                Case Else
                    'cosa posso fare? forse ragionare sull'ultima selezione, cioe' Selections.Ranges(Selections.Count)
                    c = 1 'forza ad eliminare la prima colonna temperatura calda, ora la 1
            End Select
        End If

        ' A placeholder column has an empty header and is never deleted.
        If String.IsNullOrEmpty(gridCopGue(1, c).Text) Then Exit Sub

        If MsgBox(My.Resources.Elimino_la_temperatura & gridCopGue(1, c).Text & My.Resources._C, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        ' RemoveRange(c, c) removes only column c, at the same index in every grid.
        gridCopGue.Cols.RemoveRange(c, c)
        gridPutile.Cols.RemoveRange(c, c)
        gridPTU.Cols.RemoveRange(c, c)
        gridAUX.Cols.RemoveRange(c, c)

        ' SEMPRE COSI....
        If gridCopGue.ColCount < 4 Then
            ' One column is added back when fewer than four remain. For example, with headers 35,
            ' 45, empty, empty, deleting 35 leaves three columns, and a new empty Static column 4
            ' makes it 45, empty, empty, empty.
            gridCopGue.ColCount += 1
            gridPutile.ColCount += 1
            gridAUX.ColCount += 1
            gridPTU.ColCount += 1
            gridCopGue.ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridCopGue(1, 4).Text = String.Empty
            gridPutile.ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridPutile(1, 4).Text = String.Empty
            gridAUX.ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridAUX(1, 4).Text = String.Empty
            gridPTU.ColStyles(4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            gridPTU(1, 4).Text = String.Empty
        End If

        SistemaHeaderTabelleEfficienza()
        Grafico()
        FlipModificato(True)

    End Sub

#End Region


#End Region

    ''' <summary>Sistema la visualizzazione del campo 'Cc' o 'Cd' a seconda del fluido utilizzato (acqua o salamoia)</summary>
    ''' <param name="forzaDefault">Forza l'impostazione del valore Cd/Cc a 0,9 o 0,25 come default indipendentemente dal valore già presente</param>
    Private Sub Sistema_Cc_Cd(ByVal forzaDefault As Boolean)
        ' Passing forzaDefault as True makes valore 0, so the default is written whatever the
        ' current value is.
        On Error Resume Next

        ' IIf evaluates both of its arguments, so txtCc.Value is read even when the default is
        ' forced.
        Dim valore As Double = CDbl(IIf(forzaDefault, 0, txtCc.Value))

        ' A value of 0 already in the field counts as unset too: water gets 0.9 under "Cc", and
        ' any other fluid gets 0.25 under "Cd".
        If Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua Then
            lblCc.Text = "Cc"
            If valore = 0 Then txtCc.Value = 0.9
        Else
            lblCc.Text = "Cd"
            If valore = 0 Then txtCc.Value = 0.25
        End If

        ' The field can be edited only while the lock control is not locked.
        txtCc.Enabled = Not chkCcLock.Locked

    End Sub

    ''' <summary>Imposta le varie descrizioni sui tab.</summary>
    Private Sub ScriviCOPoGUE()
        On Error Resume Next

        ' The label is rebuilt from its base text on each call, so the suffix added below never
        ' builds up across calls.
        LabelCorrezione.Text = My.Resources.Correzione_a_carico_ridotto

        ' The GUE wording is used for absorption pumps, and also for other pumps when the
        ' endothermic box is checked; everything else gets the COP wording.
        If Me.istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then
            TabPageCOPGUE.Text = My.Resources.Efficienza_G_U_E
            LabelCorrezione.Text &= My.Resources._del_GUE_in_funzione_del_fatto
        Else
            If chkEndotermico.Checked Then
                TabPageCOPGUE.Text = My.Resources.Efficienza_G_U_E
                LabelCorrezione.Text &= My.Resources._del_GUE_in_funzione_del_fatto
            Else
                TabPageCOPGUE.Text = My.Resources.Efficienza_COP
                LabelCorrezione.Text &= My.Resources._del_COP_in_funzione_del_fatto
            End If
        End If

        ' The tab title depends on TipoPompa, but the two panels below depend on categoria, so the
        ' two can disagree.
        LabelCorrezione.Visible = Not (Me.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
        PanelGUE.Visible = Me.istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
        PanelEER.Visible = Me.istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

    End Sub

#Region "Tab Controls"

    Private Sub TabControlEfficienzaPotenze_Tabs()
        On Error Resume Next

        ' Both tabs are added back first, so the removals below start from a known state and a tab
        ' can come back when the options change; Add puts a tab at the end.
        If Not TabControlPotenze.TabPages.Contains(TabPagePotTermicaUtileACS) Then TabControlPotenze.TabPages.Add(TabPagePotTermicaUtileACS)
        If Not TabControlPotenze.TabPages.Contains(TabPagePotAusiliari) Then TabControlPotenze.TabPages.Add(TabPagePotAusiliari)

        ' Without the endothermic option neither tab is shown. With it, the ACS useful power tab
        ' is dropped only when the Tag of the percentage field is set to False, and a Tag of
        ' Nothing keeps both tabs.
        If Not chkEndotermico.Checked Then
            TabControlPotenze.TabPages.Remove(TabPagePotTermicaUtileACS)
            TabControlPotenze.TabPages.Remove(TabPagePotAusiliari)
        Else
            If txtPercentualeRecuperabile.Tag IsNot Nothing Then
                If txtPercentualeRecuperabile.Tag = False Then
                    TabControlPotenze.TabPages.Remove(TabPagePotTermicaUtileACS)
                End If
            End If
        End If


    End Sub

#End Region

#Region "Panel Correzione"

    Private Sub TabControlCorrezione_Tabs()
        On Error Resume Next

        ' All three correction panels are hidden first, so that one of them is shown by the
        ' branches below.
        PanelCC_Cd.Visible = False
        PanelCC.Visible = False
        PanelCC_Endo.Visible = False

        ' The AEF panel needs a loaded program flagged IsLombardia, a generator serving H, and the
        ' direct-fired absorption category, all at once.
        PanelAEF.Visible = (ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.IsLombardia) AndAlso istanzaGeneratore.Serve_H AndAlso Me.istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

        ' The endothermic option takes precedence over the category. Otherwise the direct-fired
        ' absorption category gets the Cd panel, and every other category gets the plain Cc panel.
        If chkEndotermico.Checked Then
            PanelCC_Endo.Visible = True
        Else
            If Me.istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                PanelCC_Cd.Visible = True
            Else
                PanelCC.Visible = True
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Public entry point that refreshes the tab titles and correction panels after a pump type
    ''' change. The fuel combo is reloaded only on request, and then MostraCd and MostraCdEndo are
    ''' called with the current generator.
    ''' </summary>
    Public Sub CambiaTipoPompa(ByVal RicaricaCombustibili As Boolean)
        On Error Resume Next

        ScriviCOPoGUE()
        TabControlCorrezione_Tabs()
        If RicaricaCombustibili Then CaricaCombustibiliNellaCombo()

        MostraCd(Me.istanzaGeneratore)
        MostraCdEndo(Me.istanzaGeneratore)

    End Sub

End Class

' Fills Syncfusion grids with monthly result tables for one zone. One table shows the cooling
' envelope balance. The others show emission and regulation figures for the H, C and W branches
' whose GUID_SI matches a given value. Each Risultati_ routine rebuilds the saved calculation
' objects from XML through a clSalvataggio_ loader, resets the grid with
' initGrid_EmissioneRegolazione, then writes a title, a spacer, a description, a spacer, a month
' header and the quantity rows. Grid cells are addressed as (row, column), so the counter xCol
' walks rows; column 1 holds symbols, column 2 units and columns 3 to 14 the twelve months.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Partial Public Class ctrRisultati_Diagramma
    Inherits UserControl


    ''' <summary>
    ''' Writes one fixed-size table for the zone numZona: five header rows followed by twelve
    ''' quantity rows. Each row reads one monthly array from EI.outINV, mostly from its risultatiC
    ''' member. The envelope results are reloaded from XML on every call, so the grid reflects
    ''' whatever was last saved to FolderTemp for this scenario.
    ''' </summary>
    Private Sub Risultati_Involucro_C(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer)

        ' Any failing statement is skipped and execution continues with the next one. A missing
        ' zone or a short monthly array therefore leaves blank cells instead of raising an error.
        On Error Resume Next

        Dim salva As clSalvataggio_Involucro_2013
        Dim EI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300

        Dim E_QC As ClGlobal.E_QUANTO_CALCOLO
        Dim E_TC As ClGlobal.E_COSA_CALCOLO
        Dim E_MC As ClGlobal.E_COME_CALCOLO_INVOLUCRO

        ' The three selectors are handed to this call first and then, unchanged by any code here,
        ' to the loader constructor. The loader therefore works with whatever values the call
        ' leaves in them.
        ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(E_QC, E_TC, E_MC)

        salva = New clSalvataggio_Involucro_2013(E_QC, E_TC, E_MC, Edificio, Progetto, FolderTemp, "", Confronta, Diagnosi, GUID_Scenario, False)

        ' Must run before outINV_ZoneRiscaldate is read, because the zone collection comes from
        ' the loaded XML.
        salva.CaricaDaXML()

        ' If numZona is not found, this assignment fails and is skipped, so EI stays Nothing.
        ' Every later cell that reads EI is then skipped as well, leaving only the static header
        ' text.
        EI = salva.outINV_ZoneRiscaldate.Item(numZona)

        Dim i As Integer

        Dim xCol As Integer = 1

        initGrid_EmissioneRegolazione(griglia)

        ' Seventeen rows: title, spacer, description, spacer and month header in rows 1 to 5, then
        ' twelve quantity rows from 6 to 17.
        griglia.RowCount = 17

        griglia(xCol, 1).Text = My.Resources.INVOLUCRO
        griglia(xCol, 1).Font.Bold = True
        griglia(xCol, 1).TextColor = Color.Black
        griglia(xCol, 1).BackColor = Color.WhiteSmoke
        griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Merging columns 1 to 14 lets the title text span the full width of the table.
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

        xCol = xCol + 1
        ' Spacer row: it is cleared, merged across the width and shrunk to a height of 10 so it
        ' only separates the title from the description.
        griglia(xCol, 2).Text = ""
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
        griglia.RowHeights(xCol) = 10

        xCol = xCol + 1
        griglia(xCol, 1).Text = EI.Descrizione
        griglia(xCol, 1).Font.Bold = True
        griglia(xCol, 1).TextColor = Color.Black
        griglia(xCol, 1).BackColor = Color.WhiteSmoke
        griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

        xCol = xCol + 1
        griglia(xCol, 2).Text = ""
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
        griglia.RowHeights(xCol) = 10

        xCol = xCol + 1
        ' Column nc shows month nc-2, so column 3 is January and column 14 is December. The names
        ' are abbreviated and upper-cased.
        For nc = 3 To 14
            griglia(xCol, nc).BackColor = Color.WhiteSmoke
            griglia(xCol, nc).Text = MonthName(nc - 2, True).ToUpper
            griglia(xCol, nc).Font.Bold = False
            griglia(xCol, nc).TextColor = Color.Black
            griglia(xCol, nc).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Next


        ' xCol is now 6, the first quantity row. Quantity k sits on row xCol+k, and the loop on i
        ' fills one column at a time for all twelve rows.
        xCol = xCol + 1
        'ROW 1 
        For i = 1 To 14
            ' Column 1 receives the symbols, column 2 the units, and columns 3 to 14 the monthly
            ' values.
            Select Case i
                Case 1
                    griglia(xCol, i).Text = "nn"
                    griglia(xCol + 1, i).Text = "Qi"
                    griglia(xCol + 2, i).Text = "Qsol,i"
                    griglia(xCol + 3, i).Text = "Qsol,e"
                    griglia(xCol + 4, i).Text = "Qgn"
                    griglia(xCol + 5, i).Text = "Qd + Qg + Qu + Qa"
                    griglia(xCol + 6, i).Text = "Qr"
                    griglia(xCol + 7, i).Text = "Qhv"
                    griglia(xCol + 8, i).Text = "QC,ht"
                    griglia(xCol + 9, i).Text = "gamma C"
                    griglia(xCol + 10, i).Text = "etaC,ls"
                    griglia(xCol + 11, i).Text = "QCnd"
                    ' ColStyles applies to the whole column, so the alignment covers every row,
                    ' headers included.
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                Case 2
                    griglia(xCol, i).Text = "gg"
                    griglia(xCol + 1, i).Text = pUM
                    griglia(xCol + 2, i).Text = pUM
                    griglia(xCol + 3, i).Text = pUM
                    griglia(xCol + 4, i).Text = pUM
                    griglia(xCol + 5, i).Text = pUM
                    griglia(xCol + 6, i).Text = pUM
                    griglia(xCol + 7, i).Text = pUM
                    griglia(xCol + 8, i).Text = pUM
                    ' The gamma C and etaC,ls rows get no unit, and their monthly values below are
                    ' not multiplied by pC.
                    griglia(xCol + 9, i).Text = ""
                    griglia(xCol + 10, i).Text = ""
                    griglia(xCol + 11, i).Text = pUM

                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                Case Else
                    ' i-3 maps column 3 to array index 0, so column 3 (January) reads index 0 and
                    ' column 14 reads index 11. The three-section format prints 31 as "31" and 0
                    ' as "-", and a negative value appears without its sign.
                    griglia(xCol, i).Text = EI.outINV.ggMeseRaffrescamento(i - 3).ToString("0;0;\-")


                    ' Energy values are multiplied by pC before formatting with cForma, so one
                    ' factor converts every energy row to the unit written in column 2.
                    griglia(xCol + 1, i).Text = (EI.outINV.risultatiC.Qi(i - 3) * pC).ToString(cForma)
                    griglia(xCol + 2, i).Text = (EI.outINV.risultatiC.Qsol_i(i - 3) * pC).ToString(cForma)
                    griglia(xCol + 3, i).Text = (EI.outINV.risultatiC.Qsol_e(i - 3) * pC).ToString(cForma)
                    griglia(xCol + 4, i).Text = (EI.outINV.risultatiC.Qgn(i - 3) * pC).ToString(cForma)
                    ' This single row shows, for each month, the sum of the four arrays Qd, Qg, Qu
                    ' and Qa, scaled once by pC.
                    griglia(xCol + 5, i).Text = ((EI.outINV.risultatiC.Qd(i - 3) + EI.outINV.risultatiC.Qg(i - 3) + EI.outINV.risultatiC.Qu(i - 3) + EI.outINV.risultatiC.Qa(i - 3)) * pC).ToString(cForma)
                    griglia(xCol + 6, i).Text = (EI.outINV.risultatiC.Qr(i - 3) * pC).ToString(cForma)
                    griglia(xCol + 7, i).Text = (EI.outINV.risultatiC.QCv_EFF(i - 3) * pC).ToString(cForma)
                    griglia(xCol + 8, i).Text = (EI.outINV.risultatiC.QC_ht_EFF(i - 3) * pC).ToString(cForma)
                    ' This ratio and the next one are printed as stored, without the pC factor,
                    ' which matches their empty unit cell.
                    griglia(xCol + 9, i).Text = EI.outINV.risultatiC.gammaC_EFF(i - 3).ToString(cForma)
                    griglia(xCol + 10, i).Text = EI.outINV.risultatiC.etaC_ls_EFF(i - 3).ToString(cForma)
                    griglia(xCol + 11, i).Text = (EI.outINV.risultatiC.QC_nd(i - 3) * pC).ToString(cForma)
                    ' The Static cell type displays text without an editor, so the monthly figures
                    ' cannot be typed over.
                    griglia.ColStyles(i).CellType = "Static"

            End Select

        Next i

 
    End Sub

    ''' <summary>
    ''' Writes one block per heating branch of zone numZona whose GUID_SI equals guidsi. Each block
    ''' holds five header rows and eight quantity rows, and successive blocks are stacked 11 rows
    ''' apart. If no branch matches, no block is written and the grid keeps what
    ''' initGrid_EmissioneRegolazione left.
    ''' </summary>
    Private Sub Risultati_EmissioneRegolazione_H(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, guidsi As String)

        ' An error on any cell is skipped, so a missing output array only blanks the cells that
        ' read it.
        On Error Resume Next

        Dim salva As clSalvataggio_DettagliImpianto_2013
        Dim ER As Archivi.cl_Ramificazione_H


        Dim E_TC As ClGlobal.E_COSA_CALCOLO

        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_TC)

        ' The plant loader receives the selector passed through
        ' OutputXML_IMPIANTO_ParametriDefault together with the scenario context, and must be
        ' loaded before ZoneRiscaldate is read.
        salva = New clSalvataggio_DettagliImpianto_2013(E_TC, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)

        salva.CaricaDaXML()

        Dim i As Integer

        Dim xCol As Integer = 1

        initGrid_EmissioneRegolazione(griglia)

        ' Branches belonging to other systems are skipped without moving xCol, so matching blocks
        ' stay contiguous regardless of where they sit in the list.
        For Each ER In salva.ZoneRiscaldate(numZona).Ramificazioni_H
            If ER.GUID_SI <> guidsi Then
                Continue For
            End If

            ' The row count grows with every block. For a block starting at row 1 this gives 13
            ' rows, enough for its last quantity row (row 13). A block starting at row 17 raises
            ' it to 29.
            griglia.RowCount = xCol + 12

            griglia(xCol, 1).Text = My.Resources.EMISSIONE_REGOLAZIONE
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            ' The description combines the zone description, the branch name and the system name
            ' returned by getNomeSI, separated by dashes.
            griglia(xCol, 1).Text = salva.ZoneRiscaldate.Item(numZona).Descrizione + " - " + ER.Nome + " - " + getNomeSI(guidsi)
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            For nc = 3 To 14
                griglia(xCol, nc).BackColor = Color.WhiteSmoke
                griglia(xCol, nc).Text = MonthName(nc - 2, True).ToUpper
                griglia(xCol, nc).Font.Bold = False
                griglia(xCol, nc).TextColor = Color.Black
                griglia(xCol, nc).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next

            ' xCol now points at the first quantity row of this block, five rows below the block
            ' title.
            xCol = xCol + 1

            'ROW 1 
            For i = 1 To 14
                Select Case i
                    Case 1
                        griglia(xCol, i).Text = "Q'H"
                        griglia(xCol + 1, i).Text = "Ql,e"
                        griglia(xCol + 2, i).Text = "Qlrh,aux,e"
                        griglia(xCol + 3, i).Text = "Ql,rg"
                        griglia(xCol + 4, i).Text = "Qrg,in"
                        ' Row xCol+5 is an empty separator inside the block: it has no symbol, no
                        ' unit and no monthly values. It is shrunk after the loop.
                        griglia(xCol + 5, i).Text = ""
                        griglia(xCol + 6, i).Text = "FC"
                        griglia(xCol + 7, i).Text = "Qaux,e"
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                    Case 2
                        griglia(xCol, i).Text = pUM
                        griglia(xCol + 1, i).Text = pUM
                        griglia(xCol + 2, i).Text = pUM
                        griglia(xCol + 3, i).Text = pUM
                        griglia(xCol + 4, i).Text = pUM
                        griglia(xCol + 5, i).Text = ""
                        griglia(xCol + 6, i).Text = ""
                        griglia(xCol + 7, i).Text = pUM

                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    Case Else
                        ' Monthly values come from three outputs of the branch. Qprimo and Fc_ue
                        ' come from outDISCarichi_2013, Ql_e, Ql_rg and Qhr from
                        ' outFABB_EFF_H_2013, and the auxiliary terms from outEMI. All are indexed
                        ' by month with i-3.
                        griglia(xCol, i).Text = (pC * ER.outDISCarichi_2013.Qprimo(i - 3)).ToString(cForma)
                        griglia(xCol + 1, i).Text = (pC * ER.outFABB_EFF_H_2013.Ql_e(i - 3)).ToString(cForma)
                        griglia(xCol + 2, i).Text = (pC * ER.outEMI.Qlrh_aux_e(i - 3)).ToString(cForma)
                        griglia(xCol + 3, i).Text = (pC * ER.outFABB_EFF_H_2013.Ql_rg(i - 3)).ToString(cForma)
                        griglia(xCol + 4, i).Text = (pC * ER.outFABB_EFF_H_2013.Qhr(i - 3)).ToString(cForma)
                        ' FC is printed as stored, without pC, matching its empty unit cell.
                        griglia(xCol + 6, i).Text = (ER.outDISCarichi_2013.Fc_ue(i - 3)).ToString(cForma)
                        griglia(xCol + 7, i).Text = (pC * ER.outEMI.Qaux_e(i - 3)).ToString(cForma)

                        griglia.ColStyles(i).CellType = "Static"

                End Select

            Next i

            ' Styled after the column loop so the separator row is merged across columns 1 to 14
            ' and set to a height of 10, like the header spacers.
            griglia(xCol + 5, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells((xCol + 5), 1, (xCol + 5), 14))
            griglia.RowHeights(xCol + 5) = 10

            ' Advancing by 11 from the first quantity row moves the next block start past this
            ' block with a gap. Example: start at 1, quantities in rows 6 to 13, next block at 17,
            ' so rows 14 to 16 stay empty.
            xCol = xCol + 11
        Next

    End Sub

    ''' <summary>
    ''' Builds the same block layout as the H routine for the W branches of zone numZona that match
    ''' guidsi. It writes only three quantity rows, taken from outERO_2013, under the EROGAZIONE0
    ''' title.
    ''' </summary>
    Private Sub Risultati_EmissioneRegolazione_W(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, guidsi As String)

        ' Errors are skipped statement by statement, so a branch without outERO_2013 yields blank
        ' value cells.
        On Error Resume Next

        Dim salva As clSalvataggio_DettagliImpianto_2013
        Dim ER As Archivi.cl_Ramificazione_W

        Dim E_TC As ClGlobal.E_COSA_CALCOLO

        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_TC)

        salva = New clSalvataggio_DettagliImpianto_2013(E_TC, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)

        salva.CaricaDaXML()

        Dim i As Integer

        Dim xCol As Integer = 1

        initGrid_EmissioneRegolazione(griglia)

        ' Same GUID_SI filter as the H routine; non-matching branches leave xCol unchanged.
        For Each ER In salva.ZoneRiscaldate(numZona).Ramificazioni_W
            If ER.GUID_SI <> guidsi Then
                Continue For
            End If

            ' Row count is raised to the same per-block size as the H and C routines, even though
            ' fewer quantity rows are filled here.
            griglia.RowCount = xCol + 12

            griglia(xCol, 1).Text = My.Resources.EROGAZIONE0
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            griglia(xCol, 1).Text = salva.ZoneRiscaldate.Item(numZona).Descrizione + " - " + ER.Nome + " - " + getNomeSI(guidsi)
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            For nc = 3 To 14
                griglia(xCol, nc).BackColor = Color.WhiteSmoke
                griglia(xCol, nc).Text = MonthName(nc - 2, True).ToUpper
                griglia(xCol, nc).Font.Bold = False
                griglia(xCol, nc).TextColor = Color.Black
                griglia(xCol, nc).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next

            xCol = xCol + 1

            'ROW 1 
            For i = 1 To 14
                Select Case i
                    Case 1
                        ' Only rows xCol to xCol+2 carry data. Rows xCol+3 and xCol+4 are left
                        ' empty.
                        griglia(xCol, i).Text = "Qhw"
                        griglia(xCol + 1, i).Text = "Ql,e"
                        griglia(xCol + 2, i).Text = "Qrg,in"
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                    Case 2
                        griglia(xCol, i).Text = pUM
                        griglia(xCol + 1, i).Text = pUM
                        griglia(xCol + 2, i).Text = pUM

                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    Case Else
                        ' Each month reads Qhw, Ql_w_er and Q_w_er_in at index i-3, all scaled by
                        ' pC.
                        griglia(xCol, i).Text = (pC * ER.outERO_2013.Qhw(i - 3)).ToString(cForma)
                        griglia(xCol + 1, i).Text = (pC * ER.outERO_2013.Ql_w_er(i - 3)).ToString(cForma)
                        griglia(xCol + 2, i).Text = (pC * ER.outERO_2013.Q_w_er_in(i - 3)).ToString(cForma)
                        griglia.ColStyles(i).CellType = "Static"

                End Select

            Next i

            ' The separator at xCol+5 and the 11-row advance are kept identical to the H and C
            ' routines, so W blocks are spaced exactly like theirs.
            griglia(xCol + 5, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells((xCol + 5), 1, (xCol + 5), 14))
            griglia.RowHeights(xCol + 5) = 10

            xCol = xCol + 11
        Next

    End Sub

    ''' <summary>
    ''' Mirrors the H routine for the C branches of the same ZoneRiscaldate entry, with identical
    ''' labels, units and block stride.
    ''' </summary>
    Private Sub Risultati_EmissioneRegolazione_C(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, guidsi As String)

        ' Errors are skipped one statement at a time, as in the other result routines.
        On Error Resume Next

        Dim salva As clSalvataggio_DettagliImpianto_2013
        Dim ER As Archivi.cl_Ramificazione_C

        Dim E_TC As ClGlobal.E_COSA_CALCOLO

        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_TC)

        salva = New clSalvataggio_DettagliImpianto_2013(E_TC, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)

        salva.CaricaDaXML()

        Dim i As Integer

        Dim xCol As Integer = 1

        initGrid_EmissioneRegolazione(griglia)

        ' Iterates Ramificazioni_C of the zone and keeps only branches whose GUID_SI equals
        ' guidsi.
        For Each ER In salva.ZoneRiscaldate(numZona).Ramificazioni_C
            If ER.GUID_SI <> guidsi Then
                Continue For
            End If

            ' Grows the grid before any cell of this block is written, exactly as in the H
            ' routine.
            griglia.RowCount = xCol + 12

            griglia(xCol, 1).Text = My.Resources.EMISSIONE_REGOLAZIONE
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            ' The description again joins the zone description, the branch name and the system
            ' name from getNomeSI.
            griglia(xCol, 1).Text = salva.ZoneRiscaldate.Item(numZona).Descrizione + " - " + ER.Nome + " - " + getNomeSI(guidsi)
            griglia(xCol, 1).Font.Bold = True
            griglia(xCol, 1).TextColor = Color.Black
            griglia(xCol, 1).BackColor = Color.WhiteSmoke
            griglia(xCol, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))

            xCol = xCol + 1
            griglia(xCol, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(xCol, 1, xCol, 14))
            griglia.RowHeights(xCol) = 10

            xCol = xCol + 1
            For nc = 3 To 14
                griglia(xCol, nc).BackColor = Color.WhiteSmoke
                griglia(xCol, nc).Text = MonthName(nc - 2, True).ToUpper
                griglia(xCol, nc).Font.Bold = False
                griglia(xCol, nc).TextColor = Color.Black
                griglia(xCol, nc).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next

            ' xCol now addresses the first quantity row of this block.
            xCol = xCol + 1

            'ROW 1 
            For i = 1 To 14
                Select Case i
                    Case 1
                        griglia(xCol, i).Text = "Q'H"
                        griglia(xCol + 1, i).Text = "Ql,e"
                        griglia(xCol + 2, i).Text = "Qlrh,aux,e"
                        griglia(xCol + 3, i).Text = "Ql,rg"
                        griglia(xCol + 4, i).Text = "Qrg,in"
                        ' Row xCol+5 is a blank separator that is merged and shrunk after the
                        ' loop.
                        griglia(xCol + 5, i).Text = ""
                        griglia(xCol + 6, i).Text = "FC"
                        griglia(xCol + 7, i).Text = "Qaux,e"
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                    Case 2
                        griglia(xCol, i).Text = pUM
                        griglia(xCol + 1, i).Text = pUM
                        griglia(xCol + 2, i).Text = pUM
                        griglia(xCol + 3, i).Text = pUM
                        griglia(xCol + 4, i).Text = pUM
                        griglia(xCol + 5, i).Text = ""
                        griglia(xCol + 6, i).Text = ""
                        griglia(xCol + 7, i).Text = pUM

                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    Case Else
                        ' Same data sources as the H routine, except that Ql_e, Ql_rg and Qhr are
                        ' read from outFABB_EFF_C_2013.
                        griglia(xCol, i).Text = (pC * ER.outDISCarichi_2013.Qprimo(i - 3)).ToString(cForma)
                        griglia(xCol + 1, i).Text = (pC * ER.outFABB_EFF_C_2013.Ql_e(i - 3)).ToString(cForma)
                        griglia(xCol + 2, i).Text = (pC * ER.outEMI.Qlrh_aux_e(i - 3)).ToString(cForma)
                        griglia(xCol + 3, i).Text = (pC * ER.outFABB_EFF_C_2013.Ql_rg(i - 3)).ToString(cForma)
                        griglia(xCol + 4, i).Text = (pC * ER.outFABB_EFF_C_2013.Qhr(i - 3)).ToString(cForma)
                        ' FC is shown unscaled, like gamma and eta in the envelope table.
                        griglia(xCol + 6, i).Text = (ER.outDISCarichi_2013.Fc_ue(i - 3)).ToString(cForma)
                        griglia(xCol + 7, i).Text = (pC * ER.outEMI.Qaux_e(i - 3)).ToString(cForma)

                        griglia.ColStyles(i).CellType = "Static"

                End Select

            Next i

            ' Merges and shrinks the in-block separator row after all columns are written.
            griglia(xCol + 5, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells((xCol + 5), 1, (xCol + 5), 14))
            griglia.RowHeights(xCol + 5) = 10

            ' Steps to the next block start, keeping the same 11-row stride and 3-row gap used by
            ' the H and W tables.
            xCol = xCol + 11
        Next

    End Sub

    ''' <summary>
    ''' Resets the grid to the shared look (colors, no row or column headers, single-cell selection)
    ''' and sizes it to 14 columns and 10 rows before initGrid_Colonne runs. The terziaria argument
    ''' is not read in this routine.
    ''' </summary>
    Private Sub initGrid_DistribuzioneAnalitica(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal terziaria As Boolean)

        ' Each setup step that fails is skipped and the remaining steps still run.
        On Error Resume Next

        ' Applies the base styling with the control's BackColor and a fixed brush color.
        ' PulisciGriglia and GrigliaDefaultAlignRight then run in that order, so right alignment
        ' is the default later styles override.
        initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(griglia)
        GrigliaDefaultAlignRight(griglia)
        griglia.Font = Font
        griglia.Properties.ColHeaders = False 'Non mostra le lettere di colonna
        griglia.Properties.RowHeaders = False 'Non mostra i bottoni di riga
        griglia.ListBoxSelectionMode = SelectionMode.One 'Una cella selezionabile
        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right

        ' Fourteen columns: symbol, unit and one per month.
        griglia.ColCount = 14
        griglia.RowCount = 10

        ' Called after the column and row counts are set, so it works on the final grid size.
        initGrid_Colonne()
    End Sub

    ''' <summary>
    ''' Prepares the label and unit columns and the month header for a distribution table. It leaves
    ''' the monthly values to be filled elsewhere.
    ''' </summary>
    Private Sub initGrid_DistribuzioneTabellare(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)

        On Error Resume Next

        ' Same base styling sequence as the analytic distribution grid.
        initGriglia(griglia, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(griglia)
        GrigliaDefaultAlignRight(griglia)
        griglia.Font = Font
        griglia.Properties.ColHeaders = False 'Non mostra le lettere di colonna
        griglia.Properties.RowHeaders = False 'Non mostra i bottoni di riga
        griglia.ListBoxSelectionMode = SelectionMode.One 'Una cella selezionabile
        griglia.BackColor = Color.White
        griglia.Properties.BackgroundColor = Color.White
        griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right

        griglia.ColCount = 14
        ' Sized to 20 rows while labels are written, then reduced to 9 further down.
        griglia.RowCount = 20

        ' Labels go in rows 2 to 7 of column 1; row 1 is kept for the month header.
        Dim rig As Integer = 2

        griglia(rig, 1).Text = "Qd,out"
        rig = rig + 1
        griglia(rig, 1).Text = "Ql,d"
        rig = rig + 1
        griglia(rig, 1).Text = "Qaux,lrh,d"
        rig = rig + 1
        griglia(rig, 1).Text = "Qd,in"
        rig = rig + 1
        ' Row 6 is left blank as a separator between the input terms and the auxiliary energy row.
        griglia(rig, 1).Text = ""
        rig = rig + 1
        griglia(rig, 1).Text = "Qaux,d"
        rig = rig + 1
        griglia.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        ' The units in column 2 follow the same row order as the labels, including the empty entry
        ' on the separator row.
        rig = 2
        griglia(rig, 2).Text = pUM
        rig = rig + 1
        griglia(rig, 2).Text = pUM
        rig = rig + 1
        griglia(rig, 2).Text = pUM
        rig = rig + 1
        griglia(rig, 2).Text = pUM
        rig = rig + 1
        griglia(rig, 2).Text = ""
        rig = rig + 1
        griglia(rig, 2).Text = pUM
        rig = rig + 1
        griglia.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        ' Row 1 holds the month header. Column 2 is cleared, and columns 3 to 14 show months 1 to
        ' 12 abbreviated and upper-cased.
        rig = 1
        griglia(rig, 2).Text = ""
        For i = 3 To 14
            griglia(rig, i).Text = MonthName(i - 2, True).ToUpper
            griglia(rig, i).Font.Bold = False
            griglia(rig, i).TextColor = Color.Black
        Next
        ' RowStyles centers and shades the whole header row at once rather than cell by cell.
        griglia.RowStyles(rig).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        griglia.RowStyles(rig).BackColor = Color.WhiteSmoke

        ' Trims the grid to 9 rows: header, six labelled rows and two empty rows at the bottom.
        griglia.RowCount = 9
        ' Runs last, after the final row count is in place.
        initGrid_Colonne()


    End Sub

End Class

' Fills Syncfusion grids with monthly result tables for a hot-water solar thermal collector, an
' air-handling unit in heating or cooling, and the generators of a thermal plant in heating or
' hot-water service. Each method reloads the plant data from XML with default calculation
' parameters and finds the component by GUID. It then writes a fixed layout: a merged title row,
' thin spacer rows, a merged name row, a month header in columns 3 to 14, and data rows with the
' label in column 1, the unit in column 2 and twelve monthly values. Energy values are multiplied
' by the class-level factor pC and formatted with cForma, while temperatures, masses and factors
' are shown unscaled. The generator methods repeat one block per generator, moving the row cursor
' c down and growing RowCount as they go.
Imports TERMOLOG.Archivi
Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl

    '******************************************************************************
    '[00] COSTANTI
    '******************************************************************************

    '******************************************************************************
    '[01] VARIABILI INTERNE
    '******************************************************************************


    Private Sub Risultati_Solare_W(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidsol As String)
        ' With On Error Resume Next, any failure is skipped and execution continues with the next
        ' statement, so the grid can end up partly filled instead of the call raising. One such
        ' failure is a lookup that yields Nothing followed by a property read on it.
        On Error Resume Next
        ' pTipoCalcolo is declared without a value and handed to
        ' OutputXML_IMPIANTO_ParametriDefault before the constructor reads it, so the
        ' default-parameter call must come first.
        Dim pTipoCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pTipoCalcolo)
        ' The plant is rebuilt from the class-level scenario, building, project and temp-folder
        ' state on every call. CaricaDaXML must run before the Find calls below, which search the
        ' collections it fills.
        Dim Impianto As New clSalvataggio_DettagliImpianto_2013(pTipoCalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        Impianto.CaricaDaXML()

        ' c is the 1-based row cursor: row 1 is the title, 2 a spacer, 3 the component name, 4 a
        ' spacer, 5 the month header, and data starts at row 6.
        Dim c As Integer = 1
        initGrid_Solare(griglia)
        Dim sis As Archivi.cl_SistemaImpiantistico_W = Impianto.SistemiImpiantistici_W.Find(guidsi)
        ' sol supplies both the name row and the outW monthly arrays read below.
        Dim sol As Archivi.cl_SolareTermico = Impianto.SolariTermici.Find(guidsol)

        griglia(c, 1).Text = My.Resources.Resources.SOLARE_TERMICO
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        ' Covering columns 1 to 14 merges the title row into one cell across the label, unit and
        ' twelve month columns.
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

        c = c + 1
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        ' A covered row only 10 high serves as a thin visual separator between blocks.
        griglia.RowHeights(c) = 10

        c = c + 1
        ' The component name gets its own merged, left-aligned row under the title.
        griglia(c, 1).Text = sol.Nome
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

        c = c + 1
        griglia(c, 2).Text = ""
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        griglia.RowHeights(c) = 10

        c = c + 1
        ' Column i shows MonthName(i - 2), so column 3 is month 1 and column 14 is month 12,
        ' abbreviated and upper-cased in the current culture.
        For i = 3 To 14
            griglia(c, i).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, i).Text = MonthName(i - 2, True).ToUpper
            griglia(c, i).Font.Bold = False
            griglia(c, i).TextColor = System.Drawing.Color.Black
            griglia(c, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Next

        c = c + 1


        ' Each pass of this loop fills one whole column for all data rows: column 1 holds labels,
        ' column 2 units, and columns 3 to 14 monthly values.
        For i = 1 To 14
            Select Case i
                Case 1
                    griglia(c, 1).Text = "Qgn,out"
                    griglia(c + 1, 1).Text = "Qsol,out"
                    griglia(c + 2, 1).Text = "Qsol,st,out"
                    ' Row c + 3 is left blank here and turned into a spacer after the loop, which
                    ' separates the auxiliary row Qsol,aux from the three output rows.
                    griglia(c + 3, 1).Text = ""
                    griglia(c + 4, 1).Text = "Qsol,aux"
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case 2
                    griglia(c, i).Text = pUM
                    griglia(c, i).Text = pUM
                    griglia(c + 1, i).Text = pUM
                    griglia(c + 2, i).Text = pUM
                    griglia(c + 3, i).Text = ""
                    griglia(c + 4, i).Text = pUM
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                Case Else
                    ' The monthly arrays are 0-based, so i - 3 maps column 3 to index 0 and column
                    ' 14 to index 11. Each energy is multiplied by pC before formatting with
                    ' cForma.
                    griglia(c, i).Text = (pC * sol.outW.Qgn_out(i - 3)).ToString(cForma)
                    griglia(c + 1, i).Text = (pC * sol.outW.Q_sol_out(i - 3)).ToString(cForma)
                    griglia(c + 2, i).Text = (pC * sol.outW.Q_sol_st_out(i - 3)).ToString(cForma)
                    griglia(c + 4, i).Text = (pC * sol.outW.Q_sol_aux(i - 3)).ToString(cForma)
                    ' Setting CellType to Static on every value column makes the month cells
                    ' display-only text.
                    griglia.ColStyles(i).CellType = "Static"
            End Select
        Next


        ' This completes the layout: with c = 6, row 9 is merged and shrunk to a separator,
        ' leaving Qsol,aux alone on row 10.
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c + 3, 1, c + 3, 14))
        griglia.RowHeights(c + 3) = 10
    End Sub

    Private Sub Risultati_UTA_H(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidsol As String)
        ' Uses the same loading and error handling as the solar table. Here guidsol identifies an
        ' air-handling unit, and its heating outputs OUT_H are shown.
        On Error Resume Next
        Dim pTipoCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pTipoCalcolo)
        Dim Impianto As New clSalvataggio_DettagliImpianto_2013(pTipoCalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        Impianto.CaricaDaXML()

        Dim c As Integer = 1
        initGrid_UTA(griglia)
        Dim sis As Archivi.cl_SistemaImpiantistico_H = Impianto.SistemiImpiantistici_H.Find(guidsi)
        ' The unit is looked up in the plant's UTA collection, and its name and OUT_H arrays feed
        ' the rows below.
        Dim sol As Archivi.cl_UTA = Impianto.UTA.Find(guidsol)

        ' Eleven rows fit the layout exactly: five heading rows, data rows 6 to 8, spacer row 9,
        ' air mass on row 10 and Qh,risc,nd on row 11.
        griglia.RowCount = 11
        griglia(c, 1).Text = My.Resources.Resources.UTA_RISCALDAMENTO
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

        c = c + 1
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        griglia.RowHeights(c) = 10

        c = c + 1
        griglia(c, 1).Text = sol.Nome
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

        c = c + 1
        griglia(c, 2).Text = ""
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        griglia.RowHeights(c) = 10

        c = c + 1
        For i = 3 To 14
            griglia(c, i).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, i).Text = MonthName(i - 2, True).ToUpper
            griglia(c, i).Font.Bold = False
            griglia(c, i).TextColor = System.Drawing.Color.Black
            griglia(c, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Next

        c = c + 1


        ' Column 1 gets three temperature labels, a blank spacer label, the air-mass label from
        ' resources and the heating need label.
        For i = 1 To 14
            Select Case i
                Case 1
                    griglia(c, 1).Text = "Teta,int,ext"
                    griglia(c + 1, 1).Text = "Teta,in,re"
                    griglia(c + 2, 1).Text = "Teta,out,re"
                    griglia(c + 3, 1).Text = ""
                    griglia(c + 4, 1).Text = My.Resources.Resources.Massa_aria_movim
                    griglia(c + 5, 1).Text = "Qh,risc,nd"
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case 2
                    griglia(c, i).Text = "°C"
                    griglia(c + 1, i).Text = "°C"
                    griglia(c + 2, i).Text = "°C"
                    griglia(c + 3, i).Text = ""
                    griglia(c + 4, i).Text = "kg"
                    griglia(c + 5, i).Text = pUM
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                Case Else
                    ' The three temperatures use a fixed two-decimal pattern and are not scaled by
                    ' pC, which is applied only to the energy row Qh,risc,nd.
                    griglia(c, i).Text = (sol.OUT_H.Teta_int_ext(i - 3)).ToString("#,##0.00")
                    griglia(c + 1, i).Text = (sol.OUT_H.Teta_in_re(i - 3)).ToString("#,##0.00")
                    griglia(c + 2, i).Text = (sol.OUT_H.Teta_out_re(i - 3)).ToString("#,##0.00")
                    ' Air mass is shown in kg with cForma but without the pC factor.
                    griglia(c + 4, i).Text = (sol.OUT_H.Massa_aria(i - 3)).ToString(cForma)
                    griglia(c + 5, i).Text = (pC * sol.OUT_H.Qh_risc_nd(i - 3)).ToString(cForma)
                    griglia.ColStyles(i).CellType = "Static"
            End Select
        Next


        ' Row 9 (c + 3 with c = 6) becomes the thin merged gap between the temperature rows and
        ' the mass and energy rows.
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c + 3, 1, c + 3, 14))
        griglia.RowHeights(c + 3) = 10
    End Sub

    Private Sub Risultati_UTA_C(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidsol As String)
        On Error Resume Next
        Dim pTipoCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pTipoCalcolo)
        ' This is the cooling counterpart of the heating table for the same UTA collection; it
        ' reads OUT_C instead of OUT_H.
        Dim Impianto As New clSalvataggio_DettagliImpianto_2013(pTipoCalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        Impianto.CaricaDaXML()

        Dim c As Integer = 1
        initGrid_UTA(griglia)
        Dim sis As Archivi.cl_SistemaImpiantistico_H = Impianto.SistemiImpiantistici_H.Find(guidsi)
        Dim sol As Archivi.cl_UTA = Impianto.UTA.Find(guidsol)

        ' Eight rows hold the five heading rows plus data rows 6 to 8 for Ht, Qvmh and Qv.
        griglia.RowCount = 8
        griglia(c, 1).Text = My.Resources.Resources.UTA_RAFFRESCAMENTO
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))


        c = c + 1
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        griglia.RowHeights(c) = 10

        c = c + 1
        griglia(c, 1).Text = sol.Nome
        griglia(c, 1).Font.Bold = True
        griglia(c, 1).TextColor = System.Drawing.Color.Black
        griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
        griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

        c = c + 1
        griglia(c, 2).Text = ""
        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
        griglia.RowHeights(c) = 10

        c = c + 1
        For i = 3 To 14
            griglia(c, i).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, i).Text = MonthName(i - 2, True).ToUpper
            griglia(c, i).Font.Bold = False
            griglia(c, i).TextColor = System.Drawing.Color.Black
            griglia(c, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Next

        c = c + 1


        ' Only three data rows are written here, with no blank label row between them.
        For i = 1 To 14
            Select Case i
                Case 1
                    griglia(c, 1).Text = "Ht"
                    griglia(c + 1, 1).Text = "Qvmh"
                    griglia(c + 2, 1).Text = "Qv"
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case 2
                    griglia(c, i).Text = "kJ/Kg"
                    griglia(c + 1, i).Text = "kJ/Kg"
                    griglia(c + 2, i).Text = pUM
                    griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                Case Else
                    ' Ht and Qvmh are kJ/kg quantities shown unscaled; only Qv, in unit pUM, is
                    ' multiplied by pC.
                    griglia(c, i).Text = (sol.OUT_C.Ht(i - 3)).ToString(cForma)
                    griglia(c + 1, i).Text = (sol.OUT_C.Qvmh(i - 3)).ToString(cForma)
                    griglia(c + 2, i).Text = (pC * sol.OUT_C.Qv(i - 3)).ToString(cForma)
                    griglia.ColStyles(i).CellType = "Static"
            End Select
        Next


        griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c + 3, 1, c + 3, 14))
        griglia.RowHeights(c + 3) = 10
    End Sub

    Private Sub Risultati_Generazione_H(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidct As String)

        On Error Resume Next
        ' The grid is reset to a single row and then grown by 11 rows per generator inside the
        ' loop, so the final RowCount depends on how many generators the plant has.
        initGrid_Generazione(griglia)
        griglia.RowCount = 1
        Dim pTipoCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pTipoCalcolo)
        Dim Impianto As New clSalvataggio_DettagliImpianto_2013(pTipoCalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        Impianto.CaricaDaXML()

        Dim c As Integer = 1
        ' central.generatori_CALCOLO drives the loop. Each entry holds its results in outH, while
        ' the display name and category come from matching DB and XML records.
        Dim central As Archivi.cl_CentraleTermica = Impianto.CentraliTermiche.Find(guidct)
        For Each gen As Archivi.clGeneratore_Calcolo_2013 In central.generatori_CALCOLO
            With griglia
                .RowCount = .RowCount + 11
            End With
            ' This is a two-step lookup: the calculation entry's ID_DB finds the DB record, whose
            ' GUID_XML in turn finds the XML record that carries the generator category.
            Dim genela As Archivi.clGeneratore_DB = central.generatori_DB.FindById(gen.ID_DB)
            Dim gener As Archivi.clGeneratoreBase_XML = central.generatori_XML.FindByGUID_XML(genela.GUID_XML)
            ' PEGE selects which input-energy array fills the Qgn,in row further down.
            Dim PEGE As Boolean = False
            ' Heat pumps and electric generators load a clPompaDiCalore from XML, constructed with
            ' the vapour-compression category in both cases, and take PEGE from its PompaElettrica
            ' flag. Solar thermal sets PEGE directly, and other categories keep False.
            If gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                Dim PA As New Archivi.clPompaDiCalore(FolderTemp, gener.GUID_appartenenza, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gener.Servizio)
                PA.CaricaDaXML(gener.GUID_XML, gener.GUID_appartenenza)
                PEGE = PA.PompaElettrica
                PA = Nothing
            ElseIf gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SOLARE_TERMICO Then

                PEGE = True
            End If

            ' Only the first generator gets the merged GENERAZIONE title. c equals 1 only before
            ' any block is written, because writing the title advances c to 2.
            If c = 1 Then
                griglia(c, 1).Text = My.Resources.Resources.GENERAZIONE
                griglia(c, 1).Font.Bold = True
                griglia(c, 1).TextColor = System.Drawing.Color.Black
                griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
                griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

                c = c + 1
            End If
            ' Row c becomes a merged spacer before each generator name.
            griglia(c, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
            griglia.RowHeights(c) = 10

            c = c + 1
            griglia(c, 1).Text = genela.NomeGeneratore
            griglia(c, 1).Font.Bold = True
            griglia(c, 1).TextColor = System.Drawing.Color.Black
            griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

            c = c + 1
            griglia(c, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
            griglia.RowHeights(c) = 10

            c = c + 1
            For i = 3 To 14
                griglia(c, i).BackColor = System.Drawing.Color.WhiteSmoke
                griglia(c, i).Text = MonthName(i - 2, True).ToUpper
                griglia(c, i).Font.Bold = False
                griglia(c, i).TextColor = System.Drawing.Color.Black
                griglia(c, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next

            c = c + 1

            ' Column 1 gets the labels Qgn,out, FC,gn, Qgn,in, a blank spacer label and Qaux,gn;
            ' column 2 gets units; columns 3 to 14 get values.
            For i = 1 To 14
                Select Case i
                    Case 1
                        griglia(c, 1).Text = "Qgn,out"
                        griglia(c + 1, 1).Text = "FC,gn"
                        griglia(c + 2, 1).Text = "Qgn,in"
                        griglia(c + 3, 1).Text = ""
                        griglia(c + 4, 1).Text = "Qaux,gn"
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    Case 2
                        griglia(c, i).Text = pUM
                        griglia(c + 1, i).Text = ""
                        griglia(c + 2, i).Text = pUM
                        griglia(c + 3, i).Text = ""
                        griglia(c + 4, i).Text = pUM
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    Case Else
                        griglia(c, i).Text = (pC * gen.outH.Qgn_out(i - 3)).ToString(cForma)
                        ' FC,gn is a factor: it is shown without a unit and without the pC
                        ' multiplier.
                        griglia(c + 1, i).Text = (gen.outH.Fc_gn(i - 3)).ToString(cForma)
                        ' When PEGE is True, Qgn,in shows the electric-specific input array
                        ' instead of Qgn_in, for every month of this generator.
                        If PEGE Then
                            griglia(c + 2, i).Text = (pC * gen.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i - 3)).ToString(cForma)
                        Else
                            griglia(c + 2, i).Text = (pC * gen.outH.Qgn_in(i - 3)).ToString(cForma)
                        End If

                        griglia(c + 4, i).Text = (pC * gen.outH.Qaux_gn(i - 3)).ToString(cForma)
                        griglia.ColStyles(i).CellType = "Static"
                End Select
            Next


            ' Trace for the first generator: title on 1, spacer 2, name 3, spacer 4, months 5,
            ' data from c = 6 with a blank label on 9 and Qaux,gn on 10. Row 11 (c + 5) becomes
            ' the separator and c moves to 12. A later generator skips the title, so it spans ten
            ' rows, for example 12 to 21, and leaves c at 22.
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c + 5, 1, c + 5, 14))
            griglia.RowHeights(c + 5) = 10
            c = c + 6
        Next
    End Sub

    ''' <summary>
    ''' Hot-water counterpart of Risultati_Generazione_H. It reads outW and adds ten rows per
    ''' generator.
    ''' </summary>
    Private Sub Risultati_Generazione_W(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidct As String)

        On Error Resume Next
        ' Uses the same loading and lookup chain as the heating method. The difference is that
        ' RowCount grows by 10 per generator and every block repeats the title.
        initGrid_Generazione(griglia)
        griglia.RowCount = 1
        Dim pTipoCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pTipoCalcolo)
        Dim Impianto As New clSalvataggio_DettagliImpianto_2013(pTipoCalcolo, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        Impianto.CaricaDaXML()

        Dim c As Integer = 1
        Dim central As Archivi.cl_CentraleTermica = Impianto.CentraliTermiche.Find(guidct)
        For Each gen As Archivi.clGeneratore_Calcolo_2013 In central.generatori_CALCOLO
            With griglia
                .RowCount = .RowCount + 10
            End With
            Dim genela As Archivi.clGeneratore_DB = central.generatori_DB.FindById(gen.ID_DB)
            Dim gener As Archivi.clGeneratoreBase_XML = central.generatori_XML.FindByGUID_XML(genela.GUID_XML)
            Dim PEGE As Boolean = False
            ' PEGE follows the same category rules as in the heating method and switches the
            ' Qgn,in row to the electric-specific array.
            If gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                Dim PA As New Archivi.clPompaDiCalore(FolderTemp, gener.GUID_appartenenza, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, gener.Servizio)
                PA.CaricaDaXML(gener.GUID_XML, gener.GUID_appartenenza)
                PEGE = PA.PompaElettrica
                PA = Nothing
            ElseIf gener.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SOLARE_TERMICO Then

                PEGE = True
            End If


            ' Unlike the heating version, the GENERAZIONE title is written for every generator, at
            ' the first row of each block.
            griglia(c, 1).Text = My.Resources.Resources.GENERAZIONE
            griglia(c, 1).Font.Bold = True
            griglia(c, 1).TextColor = System.Drawing.Color.Black
            griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

            c = c + 1
            griglia(c, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
            griglia.RowHeights(c) = 10

            c = c + 1
            griglia(c, 1).Text = genela.NomeGeneratore
            griglia(c, 1).Font.Bold = True
            griglia(c, 1).TextColor = System.Drawing.Color.Black
            griglia(c, 1).BackColor = System.Drawing.Color.WhiteSmoke
            griglia(c, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))

            c = c + 1
            griglia(c, 2).Text = ""
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c, 1, c, 14))
            griglia.RowHeights(c) = 10

            c = c + 1
            For i = 3 To 14
                griglia(c, i).BackColor = System.Drawing.Color.WhiteSmoke
                griglia(c, i).Text = MonthName(i - 2, True).ToUpper
                griglia(c, i).Font.Bold = False
                griglia(c, i).TextColor = System.Drawing.Color.Black
                griglia(c, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next

            c = c + 1

            For i = 1 To 14
                Select Case i
                    Case 1
                        griglia(c, 1).Text = "Qgn,out"
                        griglia(c + 1, 1).Text = "FC,gn"
                        griglia(c + 2, 1).Text = "Qgn,in"
                        griglia(c + 3, 1).Text = ""
                        griglia(c + 4, 1).Text = "Qaux,gn"
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    Case 2
                        griglia(c, i).Text = pUM
                        griglia(c + 1, i).Text = ""
                        griglia(c + 2, i).Text = pUM
                        griglia(c + 3, i).Text = ""
                        griglia(c + 4, i).Text = pUM
                        griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    Case Else
                        ' Values come from outW, with column i reading index i - 3. The energies
                        ' are scaled by pC, while FC,gn is shown raw.
                        griglia(c, i).Text = (pC * gen.outW.Qgn_out(i - 3)).ToString(cForma)
                        griglia(c + 1, i).Text = (gen.outW.Fc_gn(i - 3)).ToString(cForma)
                        If PEGE Then
                            griglia(c + 2, i).Text = (pC * gen.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(i - 3)).ToString(cForma)
                        Else
                            griglia(c + 2, i).Text = (pC * gen.outW.Qgn_in(i - 3)).ToString(cForma)
                        End If

                        griglia(c + 4, i).Text = (pC * gen.outW.Qaux_gn(i - 3)).ToString(cForma)
                        griglia.ColStyles(i).CellType = "Static"
                End Select
            Next


            ' With c = 6 in the first block, row 9 becomes the separator and Qaux,gn sits on row
            ' 10. Then c + 5 = 11 starts the next block, so each block occupies ten rows, for
            ' example 1 to 10 and then 11 to 20, matching the ten rows added to RowCount per
            ' generator.
            griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(c + 3, 1, c + 3, 14))
            griglia.RowHeights(c + 3) = 10
            c = c + 5
        Next
    End Sub
End Class

' Fills an Excel report template with monthly heating or cooling results of the building envelope,
' one block per heated zone or per building unit. Each routine finds a text marker in the sheet,
' blanks it, and uses its row and column as the anchor for the rows it inserts and styles. The
' routines share the cursor fields nCol, nRiga and Cella, the anchor fields nCol_LOG and
' nRiga_LOG, and letteraFINE; XLS_AggiornaCella turns the current column and row into the address
' passed to sheet.Range. boolRISC chooses heating (H) or cooling (C) data throughout, and MeseOK
' decides which of the twelve month indexes 0–11 are reported.
#Region "Imports"

Imports DevComponents.DotNetBar
Imports LogicaErrore
Imports LogicaFile
Imports LogicaTraduttore
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.XlsIO

Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.Edificio

#End Region 'Imports

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

#Region "Variabili"

#End Region 'Variabili

#Region "Stampe"

    ''' <summary>
    ''' Writes one block per heated zone: a title row, one row per reported month with 16 columns of
    ''' monthly energy terms, a bold TOTALE row with seasonal values, and a blank separator row.
    ''' </summary>
    Private Sub XLS_ContributiTermici_EnergiaDispersa_primo()

        ' A runtime error skips only the failing statement and the routine carries on, so a
        ' missing marker or a failed cell write does not stop the rest of the report.
        On Error Resume Next

        ' The template block is 16 columns by 3 rows; the column count also fixes the last styled
        ' column, and the row count is the offset from the title to the first data row.
        nColonneRange = 16
        nRigheRange = 3

        Dim risultato As IRange

        ' The marker's position becomes the anchor for every block this routine writes, so this
        ' lookup must come before any other step.
        risultato = sheet.FindFirst("[LogEnergiaDispersa_primo]", ExcelFindType.Text)
        nCol_LOG = risultato.Column
        nRiga_LOG = risultato.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Columns become letters through Chr(64 + n), which maps 1 to A up to 26 to Z; with the
        ' marker in A10, the source range is A10 to P12 (1 + 15 = 16 gives P, 10 + 2 = 12).
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        ' Counts the zones already written, so the block is copied only for the second zone
        ' onward.
        Dim i As Integer = 0

        For Each ZonaRiscaldata In involucroCalcolato.ZoneRiscaldate_INV

            ' Called only after the source corners above have been set.
            If i > 0 Then
                XLS_CopiaRange()
            End If

            ' The title joins the owning building unit's name and the zone description, for
            ' example "Unit 1 - Zone A".
            Dim NewTIT As String = Edificio.GetUnitàImmobiliare(ZonaRiscaldata.GUID_UI).Nome & " - " & ZonaRiscaldata.Descrizione

            ' Every zone starts again at the marker's row and column, so zones after the first
            ' write into whatever XLS_CopiaRange leaves at that position.
            nCol = nCol_LOG
            nRiga = nRiga_LOG

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = NewTIT

            ' Skips the 3 template rows; with the title in row 10, the first month goes into row
            ' 13.
            nRiga += nRigheRange

            ' With 16 columns this is P, so each inserted row is styled from A to P.
            letteraFINE = Chr(64 + nColonneRange)

            For mm As Short = 0 To 11

                ' Months rejected by MeseOK get no row at all, so a zone with 7 valid months gets
                ' 7 data rows.
                If Not MeseOK(mm) Then Continue For

                nCol = nCol_LOG

                '' INSERISCO UNA RIGA PER CONTENERE I DATI 
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                ' The inserted row copies the formatting of the row above, and this style then
                ' overrides columns A to P.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' MonthName expects 1–12, hence mm + 1; the name follows the current culture.
                sheet.Range(Cella).Text = MonthName(mm + 1)
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Every value column repeats this pattern: heating reads outINV and
                ' risultatiHprimo, cooling reads risultatiCprimo, each at month index mm.
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.ggMeseRiscaldamento(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.ggMeseRaffrescamento(mm)
                End If
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' The temperature difference is computed on the spot from the month's mean
                    ' outdoor temperature for the current mode, not read from a stored array.
                    sheet.Range(Cella).Number = ZonaRiscaldata.DeltaTeta_Mensile(boolRISC, ZonaRiscaldata.outINV.Temperatura_MediaMensile_Esterna_H(mm))
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.DeltaTeta_Mensile(boolRISC, ZonaRiscaldata.outINV.Temperatura_MediaMensile_Esterna_C(mm))
                End If
                nCol += 1


                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' From here on the order of writes fixes the column order of the table (Qd,
                    ' Qg, Qu, Qa, Qr, transmission, ventilation, total exchange, solar external
                    ' and internal, internal, gains, need), so it has to match the template
                    ' headers.
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qd(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qd(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qg(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qg(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qu(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qu(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qa(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qa(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qr(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qr(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_tr(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_tr(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QHv_RIF(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QCv_RIF(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_ht_RIF(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_ht_RIF(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qsol_e(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qsol_e(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qsol_i(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qsol_i(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qi(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qi(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qgn(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qgn(mm)
                End If
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_nd(mm)
                Else
                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_nd(mm)
                End If
                nCol += 1
                ' Moves to the next row only after all 16 columns are written, so the totals row
                ' goes right below the last reported month.
                nRiga += 1
            Next

            '' INSERISCO UNA RIGA PER CONTENERE I TOTALI
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            ' The totals row uses the bold variant of the white row style.
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

            '' __ TOTALE ANNUO___
            nCol = 1
            ' The totals row starts at column A, whatever the marker's column was, while month
            ' rows start at the marker's column.
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "TOTALE"
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                ' Seasonal day totals; the columns that follow use the *_Stagionale properties in
                ' the same order as the monthly columns.
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.ggTotaliRiscaldamento
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.ggTotaliRaffrescamento
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The temperature difference column has no seasonal value, so it shows a dash.
            sheet.Range(Cella).Text = "-"
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qd_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qd_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qg_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qg_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qu_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qu_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qa_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qa_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qr_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qr_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_tr_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_tr_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QHv_RIF_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QCv_RIF_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_ht_RIF_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_ht_RIF_Stagionale
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qsol_e_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qsol_e_Stagionale
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qsol_i_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qsol_i_Stagionale
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qi_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qi_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)

            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.Qgn_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.Qgn_Stagionale
            End If
            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiHprimo.QH_nd_Stagionale
            Else
                sheet.Range(Cella).Number = ZonaRiscaldata.outINV.risultatiCprimo.QC_nd_Stagionale
            End If
            nCol += 1

            nRiga += 1

            ' A blank row styled Normale separates this zone's block from whatever follows.
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
            nRiga += 1

            ' Increased only after a zone's block is complete.
            i += 1

        Next

    End Sub

    ''' <summary>
    ''' Writes the monthly heat exchange, gains and need table for the whole envelope, from either
    ''' the primed results (primo True) or the base results, into the block marked by the matching
    ''' marker.
    ''' </summary>
    Private Sub XLS_ContributiTermici_Totali(primo As Boolean)

        On Error Resume Next

        Dim ris As IRange

        ' Only the object for the current mode is assigned; the other stays Nothing and every
        ' later read is guarded by the same boolRISC test, so only the assigned one is used.
        Dim OUT_H_DC As clOUTPUT_INV_H_DoppioCalcolo = Nothing
        Dim OUT_C_DC As clOUTPUT_INV_C_DoppioCalcolo = Nothing

        If boolRISC Then
            If primo Then
                OUT_H_DC = involucroCalcolato.outINV_H.risultatiHprimo
            Else
                OUT_H_DC = involucroCalcolato.outINV_H.risultatiH
            End If
        Else
            If primo Then
                OUT_C_DC = involucroCalcolato.outINV_C.risultatiCprimo
            Else
                OUT_C_DC = involucroCalcolato.outINV_C.risultatiC
            End If
        End If

        ' The primo flag picks both the data source above and the marker, so each variant fills
        ' its own section of the template.
        If primo Then
            ris = sheet.FindFirst("[LogContributiTermici_primo]", ExcelFindType.Text)
        Else
            ris = sheet.FindFirst("[LogContributiTermici]", ExcelFindType.Text)
        End If


        nCol_LOG = ris.Column
        nRiga_LOG = ris.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Counts the reported months so that all data rows can be inserted in one call.
        NRighe = 0
        For i As Int16 = 0 To 11
            If MeseOK(i) Then NRighe += 1
        Next i

        ' The marker row itself takes the first month, so one fewer row is inserted; with 7 valid
        ' months, 6 rows are added and the months fill the marker row and the 6 below it.
        If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)

        ' With no valid month the table is replaced by the word Assenti at the marker position,
        ' and no totals row is written.
        If NRighe = 0 Then
            Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
            sheet.Range(Cella).Text = "Assenti"
        Else

            nRiga = nRiga_LOG

            ' Month name, one skipped column and three values make 5 columns, so rows are styled
            ' from A to E.
            nColonneTabella = 5

            letteraFINE = Chr(64 + nColonneTabella)

            For r As Int16 = 0 To 11

                If Not MeseOK(r) Then Continue For

                nCol = nCol_LOG
                ' Rows were already inserted above, so here each row is only styled, not inserted.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = MonthName(r + 1)
                ' Skips one column, so with the marker in column A the values land in C, D and E.
                nCol += 2

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' Heating and cooling read different fields for the first value: the exchange
                    ' term for heating, the reference exchange term for cooling.
                    sheet.Range(Cella).Number = OUT_H_DC.QH_ht_sc(r)
                Else
                    sheet.Range(Cella).Number = OUT_C_DC.QC_ht_RIF_sc(r)
                End If
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = OUT_H_DC.Qgn_H_sc(r)
                Else
                    sheet.Range(Cella).Number = OUT_C_DC.Qgn_C_sc(r)
                End If
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    sheet.Range(Cella).Number = OUT_H_DC.QH_nd_sc(r)
                Else
                    sheet.Range(Cella).Number = OUT_C_DC.QC_nd_sc(r)
                End If
                nCol += 1

                nRiga += 1
            Next

            '' INSERISCO UNA RIGA PER CONTENERE I TOTALI
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            ' The totals row is inserted below the last month row and takes the bold style.
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

            ' TOTALE ANNUO'
            nCol = 1
            ' Like the month rows, TOTALE is followed by one skipped column, so the seasonal sums
            ' line up under their monthly columns.
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "TOTALE"
            nCol += 2

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = OUT_H_DC.QH_ht_sc_Stagionale
            Else
                sheet.Range(Cella).Number = OUT_C_DC.QC_ht_RIF_sc_Stagionale
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = OUT_H_DC.Qgn_H_sc_Stagionale
            Else
                sheet.Range(Cella).Number = OUT_C_DC.Qgn_C_sc_Stagionale
            End If
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = OUT_H_DC.QH_nd_sc_Stagionale
            Else
                sheet.Range(Cella).Number = OUT_C_DC.QC_nd_sc_Stagionale
            End If
            nCol += 1

            nRiga += 1

            ' Blank separator row after the table, styled Normale.
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
            nRiga += 1

        End If

    End Sub

    ''' <summary>
    ''' Writes, for each selected building unit, a title row and one row per heated zone of that
    ''' unit with the mean outdoor temperature of every month, then a blank separator row.
    ''' </summary>
    Private Sub XLS_Durata_ZR_Temperatura()

        On Error Resume Next

        ' A 14-column block: zone description, one skipped column and 12 month columns (2 + 12 =
        ' 14, last letter N).
        nColonneRange = 14
        nRigheRange = 3

        Dim ris As IRange

        ris = sheet.FindFirst("[LogTemperature]", ExcelFindType.Text)
        nCol_LOG = ris.Column
        nRiga_LOG = ris.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Source range corners for XLS_CopiaRange, built the same way as in the energy routine;
        ' with the marker in A5 the range is A5 to N7.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        ' Counts only the units that pass the selection below, so the copy happens before the
        ' second written unit, not the second unit in the list.
        Dim contaUI As Integer = 0

        For Each UI In Edificio.UnitàImmobiliari

            Dim OK As Boolean = False

            ' Tutto accepts every unit, Una_Unita_Immobiliare accepts only the unit whose GUID
            ' matches the calculated one, and any other value leaves OK False, so that unit is
            ' skipped.
            Select Case involucroCalcolato.QuantoCalcolo
                Case E_QUANTO_CALCOLO.Tutto
                    OK = True
                Case E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                    OK = (UI.GUID = involucroCalcolato.GUID)
            End Select

            If OK Then

                Dim NewTIT As String = UI.Nome

                If contaUI > 0 Then XLS_CopiaRange()

                nCol = nCol_LOG
                nRiga = nRiga_LOG


                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = NewTIT

                ' Data rows start 3 rows below the unit title, past the template rows.
                nRiga += nRigheRange

                letteraFINE = Chr(64 + nColonneRange)

                ' Zones are matched to the unit through GUID_UI; a unit without zones still gets
                ' its title and separator row.
                For Each ZonaRiscaldata In involucroCalcolato.ZoneRiscaldate_INV
                    If ZonaRiscaldata.GUID_UI = UI.GUID Then

                        ' The zone row always starts in column A, while the title is written at
                        ' the marker's column.
                        nCol = 1

                        '' INSERISCO UNA RIGA PER CONTENERE I DATI 
                        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZonaRiscaldata.Descrizione
                        nCol += 2

                        ' Unlike the other two tables, every month keeps its column, so the 12
                        ' months always fill columns C to N.
                        For mm As Short = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            If MeseOK(mm) Then
                                If boolRISC Then
                                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.Temperatura_MediaMensile_Esterna_H(mm)
                                Else
                                    sheet.Range(Cella).Number = ZonaRiscaldata.outINV.Temperatura_MediaMensile_Esterna_C(mm)
                                End If
                            Else
                                ' A month rejected by MeseOK shows a dash instead of a
                                ' temperature, so the columns stay aligned.
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next


                        nRiga += 1

                    End If
                Next


                '' INSERISCO UNA RIGA PER CONTENERE I TOTALI
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                ' No totals are written here; the inserted row only gets the Normale style and
                ' acts as a gap before the next unit.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

                nRiga += 1

                ' Increased only for units that were actually written.
                contaUI += 1

            End If

        Next

    End Sub

#End Region 'Stampe

End Class

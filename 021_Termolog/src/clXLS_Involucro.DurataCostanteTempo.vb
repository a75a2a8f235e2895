' Fills the Durata, Contributi termici, Costante di tempo, Capacità termica and Extraflusso
' worksheets of the envelope report through Syncfusion XlsIO. Each entry routine picks a worksheet
' by a fixed index plus nSheets_RunTime, using boolRISC to choose between the heating and cooling
' variants. It then calls its table writers in a set order. Each writer finds a text marker on the
' sheet and clears it. It records the template block's corners, then writes one block per zone or
' unit, inserting one row per data line and a closing row after each block. All writers share the
' class's sheet, cursor and range fields, so every call overwrites what the previous one left.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti.XLS
Imports WW
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    '''' <summary>
    '''' Durata - Sintesi
    '''' </summary>
    Private Sub XLS_Durata_ZR_UI()

        ' With this in effect, any statement that raises an error is skipped and execution
        ' continues with the next one. A missing marker or style therefore does not stop the
        ' report.
        On Error Resume Next

        ' Fourteen columns hold the zone name, one unused column and the twelve months. With the
        ' description in column A, the months fill C to N.
        nColonneRange = 14
        nRigheRange = 3

        ' The template cell holding this marker sets the top-left of the block. Its placeholder
        ' text is cleared right after.
        Dim rangeTemp As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogUI]", ExcelFindType.Text)

        nCol_LOG = rangeTemp.Column

        nRiga_LOG = rangeTemp.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Column letters come from Chr(64 + column), so column 2 gives "B". This single-letter
        ' form covers columns 1 to 26. Example: marker at B10 with 14 columns and 3 rows gives B10
        ' as the first corner and O12 as the last.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        ' n counts the units actually written. The first one uses the template block in place, and
        ' every later one is preceded by XLS_CopiaRange.
        Dim n As Integer = 0
        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari
            Dim condizione As Boolean = False
            ' Only Tutto and Una_Unita_Immobiliare set condizione. Any other value leaves it
            ' False, so the unit is skipped.
            Select Case Me.involucroCalcolato.QuantoCalcolo
                Case E_QUANTO_CALCOLO.Tutto
                    condizione = True
                Case E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                    ' In single-unit mode, only the unit whose GUID matches the calculated
                    ' envelope is written.
                    condizione = (UI.GUID = involucroCalcolato.GUID)
            End Select
            If condizione = True Then
                Dim nomeUI As String = UI.Nome
                If n > 0 Then XLS_CopiaRange()

                nCol = nCol_LOG
                nRiga = nRiga_LOG

                'scrivo titolo 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' The title goes in the block's top-left cell. The data rows then start
                ' nRigheRange rows below it.
                sheet.Range(Cella).Text = nomeUI

                nRiga += nRigheRange
                ' The styled span always runs from column A to the column numbered nColonneRange,
                ' whatever column the marker is in. For 14 this is A to N.
                letteraFINE = Chr(64 + nColonneRange)

                ' Every zone is scanned and only those belonging to this unit are kept. A unit
                ' with no zones gets its title and the closing row only.
                For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                    If ZR.GUID_UI = UI.GUID Then

                        'scrivo le intestazioni 
                        nCol = 1
                        ' Inserting at nRiga pushes everything below down by one row.
                        ' FormatAsBefore gives the new row the formatting of the row above it.
                        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        'scrivo la zona
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        ' Column 2 stays empty, so January lands in column 3 and December in
                        ' column 14.
                        nCol += 2
                        For mm As Short = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            ' Months rejected by MeseOK show "-" instead of a number, keeping the
                            ' twelve columns aligned.
                            If MeseOK(mm) = True Then
                                If boolRISC = True Then
                                    sheet.Range(Cella).Number = ZR.outINV.ggMeseRiscaldamento(mm)
                                Else
                                    sheet.Range(Cella).Number = ZR.outINV.ggMeseRaffrescamento(mm)
                                End If
                            Else
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next
                        nRiga += 1
                    End If
                Next

                'cancello l'ultima riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

                nRiga += 1


                n += 1
            End If
        Next

    End Sub

    '''' <summary>
    '''' Durata - Primo giorno/Ultimo giorno
    '''' </summary>
    Private Sub XLS_Durata_ZR_GiorniInizioFine(ByVal boolInizio As Boolean)

        ' Same error handling as the other writers: a failing statement is skipped.
        On Error Resume Next

        ' Four columns: day number, daily gamma, monthly gamma limit and the verification mark.
        nColonneRange = 4
        nRigheRange = 3

        Dim txt As String = ""
        ' The flag selects the start-of-season or end-of-season marker. The block layout is the
        ' same for both.
        If boolInizio = True Then
            txt = "[LogGiornoInizioZona]"
        Else
            txt = "[LogGiornoFineZona]"
        End If
        Dim rangeTemp As Syncfusion.XlsIO.IRange = sheet.FindFirst(txt, ExcelFindType.Text)

        nCol_LOG = rangeTemp.Column

        nRiga_LOG = rangeTemp.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        Dim n As Integer = 0
        ' Every zone of the envelope is written here, with no QuantoCalcolo filter.
        For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            If n > 0 Then XLS_CopiaRange()

            ' The title joins the owning unit's name and the zone description. The season's first
            ' or last day is appended below.
            Dim titolo As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione

            Dim mm As Integer
            Dim dd As Integer

            Dim da As Date
            If boolRISC = True Then
                If boolInizio Then
                    da = ZR.outINV.primoGiornoH
                    ' The date in the title uses the unshifted day, before any one-day move.
                    titolo &= " - Primo giorno del periodo di riscaldamento : " & da.Day.ToString & " " & MonthName(da.Month)
                Else
                    da = ZR.outINV.ultimoGiornoH
                    titolo &= " - Ultimo giorno del periodo di riscaldamento: " & da.Day.ToString & " " & MonthName(da.Month)
                    ' Moving one day past the last day, when that day is in the same month, makes
                    ' the row loop below run through the last day itself plus the first day after
                    ' the season. If the last day is 15 April, rows cover 1–16 April; if it is 31
                    ' March, rows cover 1–31 March.
                    If DateAdd(DateInterval.Day, 1, da).Month = da.Month Then da = DateAdd(DateInterval.Day, 1, da)
                End If
            Else
                If boolInizio Then
                    da = ZR.outINV.primoGiornoC
                    titolo &= " - Primo giorno del periodo di raffrescamento: " & da.Day.ToString & " " & MonthName(da.Month)
                Else
                    da = ZR.outINV.ultimoGiornoC
                    titolo &= " - Ultimo giorno del periodo di raffrescamento:" & da.Day.ToString & " " & MonthName(da.Month)
                    ' Same one-day shift as in the heating branch above, applied to the cooling
                    ' season's last day.
                    If DateAdd(DateInterval.Day, 1, da).Month = da.Month Then da = DateAdd(DateInterval.Day, 1, da)
                End If
            End If
            ' Both indices are zero-based. A start day of 15 April gives mm = 3 and dd = 14.
            mm = da.Month - 1
            dd = da.Day - 1

            nCol = nCol_LOG
            nRiga = nRiga_LOG

            'scrivo titolo 
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = titolo

            nRiga += nRigheRange
            letteraFINE = Chr(64 + nColonneRange)

            ' Rows run from day 1 of the month up to da.Day. With dd = 14 the loop writes j = 0 to
            ' 14, labelled 1 to 15.
            For j As Integer = 0 To dd

                nCol = nCol_LOG
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = (j + 1).ToString
                nCol += 1

                'gamma effettivo 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' The daily arrays are indexed by month and zero-based day. They use the same
                    ' mm for every row of the block.
                    sheet.Range(Cella).Number = ZR.outINV.gammaH_day(mm, j)
                Else
                    sheet.Range(Cella).Number = ZR.outINV.gammaC_day(mm, j)
                End If
                nCol += 1


                'gamma limite
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' The limit is monthly, so every row of the block repeats the same value.
                    sheet.Range(Cella).Number = ZR.outINV.gammaH_limite(mm)
                Else
                    sheet.Range(Cella).Number = ZR.outINV.gammaC_limite(mm)

                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If boolRISC Then
                    ' A day shows "√" when its verification flag is set and "-" otherwise. For
                    ' cooling, any nonzero value counts as set.
                    sheet.Range(Cella).Text = IIf(ZR.outINV.gammaH_Verificato_day(mm, j), "√", "-")
                Else
                    sheet.Range(Cella).Text = IIf(ZR.outINV.gammaC_Verificato_day(mm, j) <> 0, "√", "-")

                End If
                nCol += 1
                nRiga += 1
            Next

            'cancello l'ultima riga
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

            nRiga += 1
            n += 1
        Next


    End Sub

    '''' <summary>
    '''' Effettua la stampa
    '''' </summary>
    Private Sub XLS_Durata_ZR()


        ' Errors are skipped statement by statement here as well.
        On Error Resume Next

        'Parto con il numero di colonne e righe effettive

        nColonneRange = 7
        ' Seven columns: month, days, Qgn, heat transfer, gamma, a and the gamma limit.
        nRigheRange = 3

        'cerco la cella con codice "[LOG]"
        Dim rangeTemp As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogZona]", ExcelFindType.Text)
        nCol_LOG = rangeTemp.Column

        'Recupero la riga successiva
        nRiga_LOG = rangeTemp.Row

        'scrivo quella cella
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        'Recupero le zone riscaldate
        Dim n As Integer = 0

        ' One block per zone, written in collection order. n again decides whether XLS_CopiaRange
        ' runs first.
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Me.involucroCalcolato.ZoneRiscaldate_INV

            If n > 0 Then XLS_CopiaRange()

            'scrivo titolo 
            Dim titolo As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione
            nCol = nCol_LOG
            nRiga = nRiga_LOG

            Cella = XLS_AggiornaCella(nCol, nRiga)

            sheet.Range(Cella).Text = titolo

            nRiga += nRigheRange
            letteraFINE = Chr(64 + nColonneRange)

            'per ogni mese
            For mm As Short = 0 To 11

                ' Only months passing MeseOK get a row, so a block has between zero and twelve
                ' data rows.
                If Me.MeseOK(mm) = True Then

                    nCol = nCol_LOG

                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = MonthName(mm + 1)
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        ' The day counts come from the project rather than the zone, so every zone
                        ' shows the same days for a given month.
                        sheet.Range(Cella).Number = progettoCorrente.ggMeseRiscaldamento(mm)
                    Else
                        sheet.Range(Cella).Number = progettoCorrente.ggMeseRaffrescamento(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiH.Qgn(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiC.Qgn(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiH.QH_ht_RIF(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiC.QC_ht_RIF(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiH.gammaH_RIF(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiC.gammaC_RIF(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.aH(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.aC(mm)
                    End If
                    nCol += 1


                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.gammaH_limite(mm)
                    Else
                        ' Cooling shows the reciprocal of the stored limit. A stored 0.5 is
                        ' printed as 2.
                        sheet.Range(Cella).Number = CSng(1.0 / ZR.outINV.gammaC_limite(mm))
                    End If
                    nCol += 1


                    nRiga += 1

                End If

            Next

            'cancello l'ultima riga
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

            nRiga += 1
            n += 1

        Next


    End Sub


    '''' <summary>
    '''' Istanzia il foglio Excel per la stampa Durata
    '''' </summary>
    Private Sub XLS_Durata()

        ' Any failing step, such as a missing worksheet, is skipped, and the remaining writers
        ' still run.
        On Error Resume Next

        Dim capitolo As String = "Durata"

        frm.Avanza(1)
        frm.Stato = capitolo

        If boolRISC Then
            ' Heating uses worksheet 29 and cooling worksheet 30, both offset by nSheets_RunTime.
            sheet = workbook.Worksheets(29 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(30 + nSheets_RunTime)
        End If

        ' The shared common fill runs on the chosen sheet before the title is written.
        clXLS_Base.XLS_Comune_Generico(sheet, progettoCorrente)

        XLS_Titolo_Generico(capitolo)

        'Effettua la stampa tabellare per zona riscaldata
        XLS_Durata_ZR()

        'inizio periodo di riscaldo
        XLS_Durata_ZR_GiorniInizioFine(True)

        'fine periodo di riscaldo
        XLS_Durata_ZR_GiorniInizioFine(False)

        'UI
        XLS_Durata_ZR_UI()

        ' The writers run in sequence on one sheet. Each finds its own marker after the previous
        ' writer's row insertions have shifted the layout, so markers are located by text, not by
        ' fixed row.
        XLS_Durata_ZR_Temperatura()


    End Sub

    '''' <summary>
    '''' Istanzia il foglio Excel per la stampa Contributi termici
    '''' </summary>
    Private Sub XLS_ContributiTermici()


        ' Errors are skipped statement by statement.
        On Error Resume Next

        Dim capitolo As String = "Contributi termici"

        frm.Avanza(1)
        frm.Stato = capitolo

        If boolRISC Then
            ' Heating uses worksheet 27 and cooling worksheet 28, offset by nSheets_RunTime.
            sheet = workbook.Worksheets(27 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(28 + nSheets_RunTime)
        End If

        ' The calls below run in this order: the first passes of dispersed energy and solar gains,
        ' totals with True, the completion of dispersed energy, then totals with False.
        XLS_Titolo_Generico(capitolo)


        'Agisco sull'energia dispersa
        XLS_ContributiTermici_EnergiaDispersa_primo()

        'Agisco sugli apporti solari
        XLS_ContributiTermici_ApportiSolari_primo()

        'Agisco sui guadagni energia
        XLS_ContributiTermici_Totali(True)

        'completo l'energia dispersa
        XLS_ContributiTermici_EnergiaDispersa()

        'completo i guadagni totali
        XLS_ContributiTermici_Totali(False)

    End Sub


    '''' <summary>
    '''' Calcolo delle zone raffrescate
    '''' </summary>
    Private Sub XLS_CostanteTempo_ZR_SingolaZR()

        ' Errors are skipped statement by statement.
        On Error Resume Next

        ' Heating rows fill column 1 and columns 3 to 7, ending with aH. Cooling rows add Aw and
        ' SupUtile before aC, reaching column 9.
        If boolRISC = True Then
            nColonneRange = 7
        Else
            nColonneRange = 9
        End If

        nRigheRange = 3

        'cerco la cella con codice "[LOG]"
        Dim rangeTemp As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogCostanteTempo]", ExcelFindType.Text)
        nCol_LOG = rangeTemp.Column

        'Recupero la riga successiva
        nRiga_LOG = rangeTemp.Row

        'scrivo quella cella
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + nColonneRange - 1)) & (nRiga_LOG + (nRigheRange - 1)).ToString

        'Recupero le zone riscaldate
        Dim n As Integer = 0
        For Each ZR As clZonaRiscaldata_11300 In Me.involucroCalcolato.ZoneRiscaldate_INV
            If n > 0 Then XLS_CopiaRange()

            'scrivo titolo 
            Dim titolo As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione
            nCol = nCol_LOG
            nRiga = nRiga_LOG

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = titolo

            nRiga += nRigheRange
            letteraFINE = Chr(64 + nColonneRange)

            'per ogni mese
            For mm As Short = 0 To 11
                ' Months rejected by MeseOK produce no row.
                Dim condizione = Me.MeseOK(mm)
                If condizione = True Then
                    nCol = nCol_LOG

                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = MonthName(mm + 1)
                    ' Column 2 is left empty, matching the template's layout.
                    nCol += 2


                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.Htr_risc(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.Htr_raff(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.Hv_RIF_risc(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.Hv_RIF_raff(mm)
                    End If
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' The stored capacity is divided by 1000. Example: 5,000,000 is printed as
                    ' 5000.
                    sheet.Range(Cella).Number = ZR.outINV.Cm_J_K / 1000
                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.tau_Risc(mm)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.tau_Raff(mm)
                    End If
                    nCol += 1

                    Dim condizione2 = boolRISC
                    If condizione2 Then
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = ZR.outINV.aH(mm)
                        nCol += 1
                    Else
                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        ' Aw and SupUtile do not depend on the month, so every cooling row repeats
                        ' them.
                        sheet.Range(Cella).Number = ZR.outINV.Aw
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = ZR.SupUtile
                        nCol += 1

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Number = ZR.outINV.aC(mm)
                        nCol += 1
                    End If

                    nRiga += 1
                End If

            Next

            'cancello l'ultima riga
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

            nRiga += 1
            n += 1

        Next

    End Sub

    '''' <summary>
    '''' Istanzia il foglio Excel per la stampa Costante di tempo
    '''' </summary>
    Private Sub XLS_CostanteTempo_ZR()

        ' Errors are skipped statement by statement.
        On Error Resume Next

        Dim capitolo As String = "Costante di tempo"

        frm.Avanza(1)
        frm.Stato = capitolo

        If boolRISC Then
            ' Heating uses worksheet 11 and cooling worksheet 12, offset by nSheets_RunTime.
            sheet = workbook.Worksheets(11 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(12 + nSheets_RunTime)
        End If


        XLS_CostanteTempo_ZR_SingolaZR()


    End Sub


    '''' <summary>
    '''' Istanzia il foglio Excel per la stampa Capacità termica - per zone riscaldate
    '''' </summary>
    Private Sub XLS_CapacitaTermica_ZR()

        ' Errors are skipped statement by statement.
        On Error Resume Next

        Dim capitolo As String = "Capacità termica dell'edificio"

        frm.Avanza(1)
        frm.Stato = capitolo

        ' Worksheet 10 is used for both heating and cooling, since boolRISC is not consulted here.
        sheet = workbook.Worksheets(10 + nSheets_RunTime)


        XLS_Titolo_Generico(capitolo)

        'Effettua la stampa tabellare per zona riscaldata
        XLS_CapacitaTermica_ZR_ElementiInvolucro()

        'Effettua la stampa tabellare per UI
        XLS_CapacitaTermica_ZR_UI()

    End Sub

    '''' <summary>
    '''' Istanzia il foglio Excel per l' Extraflusso - per zone riscaldate
    '''' </summary>
    Private Sub XLS_Extraflusso_ZR()

        ' Errors are skipped statement by statement.
        On Error Resume Next

        Dim capitolo As String = "Extraflusso zone riscaldate"

        frm.Avanza(1)
        frm.Stato = capitolo

        ' Worksheet 9 is used regardless of boolRISC. The generic fill runs first, then the four
        ' table writers in the order below.
        sheet = workbook.Worksheets(9 + nSheets_RunTime)

        XLS_Extraflusso_Generico()


        XLS_Extraflusso_ZR_Caratteristiche_FattoriForma()
        XLS_Extraflusso_ZR_hr()
        XLS_Extraflusso_ZR_fir()
        XLS_Extraflusso_ZR_Qr()

    End Sub

End Class

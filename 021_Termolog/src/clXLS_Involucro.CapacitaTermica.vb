' Writes the thermal-capacity and solar-contribution tables of an envelope report into an Excel
' sheet with Syncfusion XlsIO. All three routines share class fields: sheet and workbook, the
' cursor nRiga/nCol, the current cell address Cella and the closing column letter letteraFINE.
' Each table grows by inserting one row at nRiga, styling it from column A to letteraFINE, filling
' its cells and then advancing nRiga. The two block routines first locate a text tag in the
' template sheet, store its position and its source-range bounds in fields, and then write one
' block per item, calling XLS_CopiaRange before every block except the first. On Error Resume Next
' is active in every routine, so a failing statement is skipped and writing continues with the
' next one.
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.PontiTermiciFEM
Imports DevComponents.Tree
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi.impianto.Corpo_Scaldante_IncludeCalcolo2Versioni
Imports LogicalTool.Tabula
Imports TERMOLOG.IG
Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    Private Sub XLS_CapacitaTermica_ZR_ElementiInvolucro_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        ' Any error is skipped and the next statement runs, so a missing style or an unreadable
        ' property leaves that cell as it was and the rest of the table is still written.
        On Error Resume Next

        ' Turns the column count into a column letter through its ASCII code: 13 columns gives
        ' Chr(77) = "M". This only maps correctly for 1 to 26 columns.
        letteraFINE = Microsoft.VisualBasic.Chr(64 + nColonneTabella)

        'Fondamento
        '-------------------------------------------------------------------------------------------------------------
        For Each dispersione As clDispersione_11300 In locale.collDispersioni

            ' Each element row starts again from column A. The table rows written below do not
            ' depend on the tag column.
            nCol = 1
            ' Inserting at nRiga pushes everything below the table down one row, so content
            ' further down the template is kept. FormatAsBefore copies the formatting of the row
            ' above.
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            'CODICE
            '------------------------------------------------------------------------------------------------------------
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = dispersione.Codice

            'ELEMENTO
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = dispersione.Elemento_Disperdente

            'STRUTTURA
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            ' Looks up the structure in the project properties by its type and ID and converts it
            ' to its typology description.
            Dim testoStruttura As String = TERMOLOG.Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(involucroCalcolato.progettoCorrente.IstanzaProprieta.RecuperaStruttura(dispersione.tipoStrutt, dispersione.IDStruttura))
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = testoStruttura

            'AREA NETTA
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = dispersione.AreaNetta

            'VERSO
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = dispersione.Verso

            'CONTRIBUTI AL CALCOLO C1 [J/K] e Cs [J/K]
            '------------------------------------------------------------------------------------------------------------

            'utilizzo in calcolo
            nCol += 3
            ' The jump of 3 from the Verso column (5) lands on column 8, so columns 6 and 7 get no
            ' value in element rows. The usage flag, C1, C2, C3 and SC then fill columns 8 to 12.
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If dispersione.Utilizzato_nel_Calcolo_CapacitaTermica Then
                sheet.Range(Cella).Text = "Si"
            Else
                sheet.Range(Cella).Text = "No"
            End If

            'C1
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            ' C1 is printed only for elements used in the calculation when the analytic method is
            ' active. In the other case the row shows "-" here and the value goes to the C3 column
            ' instead.
            If dispersione.Utilizzato_nel_Calcolo_CapacitaTermica And progettoCorrente.boolAnalitico_CapacitaTermica Then
                sheet.Range(Cella).Number = dispersione.OutINV.C1
            Else
                sheet.Range(Cella).Text = "-"
            End If

            'C2
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

            If dispersione.Utilizzato_nel_Calcolo_CapacitaTermica And progettoCorrente.boolAnalitico_CapacitaTermica Then
                ' C2 is printed only for elements whose Verso matches the falda verso text,
                ' compared case-insensitively. All other used elements show "-".
                If dispersione.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.VERSO_FALDA).ToLower Then
                    sheet.Range(Cella).Number = dispersione.OutINV.C2
                Else
                    sheet.Range(Cella).Text = "-"
                End If
            Else
                sheet.Range(Cella).Text = "-"
            End If

            'C3
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' This condition is the opposite of the C1 and C2 test on the analytic flag, so a used
            ' element shows numbers either in C1/C2 or in C3, never in both.
            If dispersione.Utilizzato_nel_Calcolo_CapacitaTermica And Not (involucroCalcolato.progettoCorrente.boolAnalitico_CapacitaTermica) Then
                sheet.Range(Cella).Number = dispersione.OutINV.CprimoM
            Else
                sheet.Range(Cella).Text = "-"
            End If

            'SC
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' SC is written for every element, including those not used in the capacity
            ' calculation.
            sheet.Range(Cella).Number = dispersione.OutINV.C

            nCol += 1

            'vado a capo
            '------------------------------------------------------------------------------------------------------------
            nRiga += 1

        Next

        'Fondamento
        '-------------------------------------------------------------------------------------------------------------
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' The totals row uses the bold white style. Its value comes from the zone's own outINV and
        ' is not summed from the rows written above.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        'TOTALE
        '------------------------------------------------------------------------------------------------------------
        nCol = 2
        ' TOTALE goes in column B. Moving on by 2 places the area total in column D, under the
        ' net-area column of the element rows.
        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "TOTALE"

        nCol += 2
        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = locale.outINV.sommaAreaDisperdente_perCM

        'vado a capo
        '------------------------------------------------------------------------------------------------------------
        nCol += 1
        nRiga += 1

        'lo butto fuori x allargare la tebella
        '------------------------------------------------------------------------------------------------------------
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' An empty row with the "Normale" style is added after the total to widen the table. nRiga
        ' then points past it, ready for whatever the caller writes next.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        nRiga += 1
    End Sub

    ''' <summary>
    ''' Writes one block per building unit, listing each heated zone of that unit with its Cm in
    ''' kJ/K, followed by a total row. The tag "[LogCapacitaTermicaUI]" in the sheet marks where the
    ''' first block is written.
    ''' </summary>
    Private Sub XLS_CapacitaTermica_ZR_UI()
        'ATTENZIONE. Questo Sub esegui sempre la prima volta. Nelle esecuzioni successive copia il range..
        '-------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        ' The template block is 3 columns by 3 rows. These sizes set both the source-range bounds
        ' and the offset to the first data row.
        nColonneRange = 3
        nRigheRange = 3

        'RECUPERA POSIZIONE RANGE DA COPIARE-RIPORTARE
        '-------------------------------------------------------------------------------------------------------------

        Dim Range_SOURCE As IRange = sheet.FindFirst("[LogCapacitaTermicaUI]", ExcelFindType.Text)
        ' If the tag is not found, Range_SOURCE is Nothing and these reads fail silently, leaving
        ' nCol_LOG and nRiga_LOG with whatever values they already had.
        Me.nCol_LOG = Range_SOURCE.Column
        Me.nRiga_LOG = Range_SOURCE.Row

        Cella = StampaGenerica.XLS_AggiornaCella(Me.nCol_LOG, Me.nRiga_LOG)
        ' Clears the tag text so it does not appear in the finished report.
        sheet.Range(Cella).Text = ""

        Me.primaCella_Range_SOURCE = Chr(64 + Me.nCol_LOG) & Me.nRiga_LOG.ToString
        ' Builds the corners of the template range. For example, a tag at B5 with a 3x3 range
        ' gives first cell "B5" and last cell Chr(64+4)&"7" = "D7".
        Me.ultimaCella_Range_SOURCE = Chr(64 + (Me.nCol_LOG + (nColonneRange - 1))) & (Me.nRiga_LOG + (nRigheRange - 1)).ToString

        '-------------------------------------------------------------------------------------------------------------

        Dim contatoreCopiaRange As Integer = 0

        ' Units are visited in the order the building stores them. contatoreCopiaRange counts only
        ' the blocks actually printed.
        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim stampa_Questa_UI As Boolean = False

            ' With Tutto every unit is printed. With Una_Unita_Immobiliare only the unit whose
            ' GUID matches the calculated envelope is printed. Any other value leaves the flag
            ' False, so the unit is skipped.
            Select Case Me.involucroCalcolato.QuantoCalcolo
                Case clGlobal.E_QUANTO_CALCOLO.Tutto
                    stampa_Questa_UI = True

                Case clGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare

                    stampa_Questa_UI = (UI.GUID = Me.involucroCalcolato.GUID)

            End Select

            If stampa_Questa_UI Then

                Dim TOTALE_CM As Double = 0
                Dim text_UI As String = UI.Nome

                ' The copy happens only from the second printed block on. The first printed block
                ' always uses the template in place, even if earlier units were skipped.
                If contatoreCopiaRange > 0 Then Call XLS_CopiaRange()

                ' The block heading is written at nCol_LOG/nRiga_LOG as they stand after any
                ' XLS_CopiaRange call.
                nCol = Me.nCol_LOG
                nRiga = Me.nRiga_LOG

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = text_UI
                ' Data rows start just below the 3-row template. For example, a tag on row 5 puts
                ' the first zone row on row 8.
                nRiga = nRiga + nRigheRange


                ' A 3-column range gives "C", so each row is styled over A:C.
                letteraFINE = Chr(64 + nColonneRange)
                For Each ZR As clZonaRiscaldata_11300 In Me.involucroCalcolato.ZoneRiscaldate_INV

                    ' Only zones linked to this unit by GUID_UI are listed. A unit with no zones
                    ' still gets a total row of 0.
                    If ZR.GUID_UI = UI.GUID Then

                        'Fondamento
                        '-------------------------------------------------------------------------------------------------------------
                        nCol = 1
                        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        'ZONE RISCALDATA
                        '------------------------------------------------------------------------------------------------------------
                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        'Cm 
                        '------------------------------------------------------------------------------------------------------------
                        nCol += 2
                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        ' Cm is stored in J/K and shown in kJ/K. For example, 250000 J/K is
                        ' written as 250.
                        sheet.Range(Cella).Number = (ZR.outINV.Cm_J_K / 1000)
                        ' The running total is kept in J/K and divided by 1000 only once, when the
                        ' total row is written.
                        TOTALE_CM += ZR.outINV.Cm_J_K
                        nCol += 1

                        'vado a capo
                        '------------------------------------------------------------------------------------------------------------
                        nRiga += 1

                    End If

                Next


                'Fondamento
                '-------------------------------------------------------------------------------------------------------------
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")


                'TOTALE
                '------------------------------------------------------------------------------------------------------------
                nCol = 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "TOTALE"

                'Cm
                '------------------------------------------------------------------------------------------------------------
                nCol += 2
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                ' For example, zones of 120000 and 80000 J/K give a total of 200000 J/K, written
                ' as 200.
                sheet.Range(Cella).Number = TOTALE_CM / 1000

                'vado a capo
                '------------------------------------------------------------------------------------------------------------
                nCol += 1
                nRiga += 1

                'lo butto fuori x allargare la tebella
                '------------------------------------------------------------------------------------------------------------
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                ' A spacer row with the "Normale" style widens the table and separates this block
                ' from the next one.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

                nRiga += 1

                ' Counted only for printed units, so the next printed unit triggers the range
                ' copy.
                contatoreCopiaRange += 1

            End If


        Next


    End Sub

    ''' <summary>
    ''' Writes one block per heated zone with monthly solar, internal and net energy contributions,
    ''' followed by a seasonal total row. boolRISC chooses between the heating results (Hprimo) and
    ''' the cooling results (Cprimo). The tag "[LogApportiSolari_primo]" marks where the first block
    ''' goes.
    ''' </summary>
    Private Sub XLS_ContributiTermici_ApportiSolari_primo()
        'ATTENZIONE. Questo Sub esegui sempre la prima volta. Nelle esecuzioni successive copia il range..
        '-------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        ' The 13 columns match the cells filled per monthly row: month, days, DeltaT, three solar
        ' values, Qi, Qgn, Q_ht, gamma, a, eta and Q_nd.
        nColonneRange = 13
        nRigheRange = 3

        'RECUPERA POSIZIONE RANGE DA COPIARE-RIPORTARE
        '-------------------------------------------------------------------------------------------------------------

        Dim Range_SOURCE As IRange = sheet.FindFirst("[LogApportiSolari_primo]", ExcelFindType.Text)
        Me.nCol_LOG = Range_SOURCE.Column
        Me.nRiga_LOG = Range_SOURCE.Row

        Cella = StampaGenerica.XLS_AggiornaCella(Me.nCol_LOG, Me.nRiga_LOG)
        sheet.Range(Cella).Text = ""

        Me.primaCella_Range_SOURCE = Chr(64 + Me.nCol_LOG) & Me.nRiga_LOG.ToString
        Me.ultimaCella_Range_SOURCE = Chr(64 + (Me.nCol_LOG + (nColonneRange - 1))) & (Me.nRiga_LOG + (nRigheRange - 1)).ToString

        '-------------------------------------------------------------------------------------------------------------

        Dim contatoreCopiaRange As Integer = 0

        ' Every zone is printed, with no filter by unit or calculation scope, so every zone after
        ' the first triggers XLS_CopiaRange.
        For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV


            If contatoreCopiaRange > 0 Then Call XLS_CopiaRange()

            ' The heading combines the owning unit's name and the zone description, joined by " -
            ' ".
            Dim text_ZR As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione

            nCol = Me.nCol_LOG
            nRiga = Me.nRiga_LOG

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = text_ZR
            nRiga = nRiga + nRigheRange


            ' 13 columns gives Chr(77) = "M", so rows are styled over A:M.
            letteraFINE = Chr(64 + nColonneRange)
            For m As Short = 0 To 11 '11 perchè indicizzazione da 0 a 11

                ' Months that MeseOK rejects get no row at all, so the table lists only the months
                ' it accepts.
                If MeseOK(m) Then

                    'Fondamento
                    '-------------------------------------------------------------------------------------------------------------
                    nCol = Me.nCol_LOG
                    sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                    sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")


                    'MESE 1-12
                    '------------------------------------------------------------------------------------------------------------
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' m runs from 0 to 11 and MonthName expects 1 to 12, hence m + 1. The full
                    ' month name follows the current culture.
                    sheet.Range(Cella).Text = MonthName(m + 1, False)

                    'GG
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' The days column shows heating-season or cooling-season days for the month,
                    ' depending on boolRISC.
                    If boolRISC Then
                        sheet.Range(Cella).Number = progettoCorrente.ggMeseRiscaldamento(m)
                    Else
                        sheet.Range(Cella).Number = progettoCorrente.ggMeseRaffrescamento(m)
                    End If

                    'DeltaT
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    ' The temperature difference is computed by the zone from the month's mean
                    ' outdoor temperature for the project's location, using the heating or cooling
                    ' branch.
                    sheet.Range(Cella).Number = ZR.DeltaTeta_Mensile(boolRISC, Me.involucroCalcolato.progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m))

                    'Qsole adiatermano con inerzia chiuso
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_e(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_e(m)
                    End If

                    'Qsole adiatermano con inerzia aperto
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_i(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_i(m)
                    End If


                    'Qsole adiatermano con inerzia TOTALE
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        ' The total column is the sum of the two solar components of the same
                        ' month, from the same heating or cooling result set.
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_e(m) + ZR.outINV.risultatiHprimo.Qsol_i(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_e(m) + ZR.outINV.risultatiCprimo.Qsol_i(m)
                    End If


                    'Qi INERZIA primo
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qi(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qi(m)
                    End If


                    'Qgn INERZIA 
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qgn(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qgn(m)
                    End If

                    'QH_ht_RIF
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        ' In cooling mode the matching fields have C names (QC_ht_RIF, gammaC_RIF,
                        ' etaC_ls_RIF, QC_nd), so each column keeps the same position in both
                        ' modes.
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.QH_ht_RIF(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.QC_ht_RIF(m)
                    End If

                    'gammaH_RIF
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.gammaH_RIF(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.gammaC_RIF(m)
                    End If

                    'aH
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        ' aH and aC are read directly from outINV, not from the Hprimo or Cprimo
                        ' result sets.
                        sheet.Range(Cella).Number = ZR.outINV.aH(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.aC(m)
                    End If


                    'ETAH
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.etaH_gn_RIF(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.etaC_ls_RIF(m)
                    End If

                    'QH_nd
                    '------------------------------------------------------------------------------------------------------------
                    nCol += 1
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If boolRISC Then
                        sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.QH_nd(m)
                    Else
                        sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.QC_nd(m)
                    End If

                    ' Moving past the last cell keeps nCol consistent with the other row routines
                    ' before the row advances.
                    nCol += 1

                    'vado a capo
                    '------------------------------------------------------------------------------------------------------------
                    nRiga += 1

                End If

            Next


            'Fondamento
            '-------------------------------------------------------------------------------------------------------------
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            ' The totals row is styled bold from column A to M, like the monthly rows.
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")


            'TOTALE
            '------------------------------------------------------------------------------------------------------------
            nCol = 1
            ' Totals start from column A, not from nCol_LOG. They line up under the monthly
            ' columns only when the tag sits in column A.
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "TOTALE"


            'Giorni mese
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                ' The days total is the project's whole-season day count, not a sum of the months
                ' printed above.
                sheet.Range(Cella).Number = Me.involucroCalcolato.progettoCorrente.ggTotaliRiscaldamento
            Else
                sheet.Range(Cella).Number = Me.involucroCalcolato.progettoCorrente.ggTotaliRaffrescamento
            End If

            'DeltaT
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' No seasonal value is given for DeltaT, gamma, a and eta. Those cells show "-" to
            ' keep the columns aligned.
            sheet.Range(Cella).Text = "-"

            'Qsole adiatermano INERZIA chiuso STAGIONALE
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_e_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_e_Stagionale
            End If


            'Qsole adiatermano INERZIA aperto STAGIONALE
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_i_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_i_Stagionale
            End If

            'Qsole adiatermano INERZIA TOTALE STAGIONALE
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                ' The seasonal total is the sum of the two seasonal solar components.
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qsol_e_Stagionale + ZR.outINV.risultatiHprimo.Qsol_i_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qsol_e_Stagionale + ZR.outINV.risultatiCprimo.Qsol_i_Stagionale
            End If


            'Qi INERZIA primo
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qi_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qi_Stagionale
            End If

            'Qgn INERZIA primo
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.Qgn_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.Qgn_Stagionale
            End If


            'QH_ht_RIF_Stagionale
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.QH_ht_RIF_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.QC_ht_RIF_Stagionale
            End If

            'gammaH_RIF
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' gamma has no seasonal figure, so "-" is written.
            sheet.Range(Cella).Text = "-"

            'aH
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' a has no seasonal figure, so "-" is written.
            sheet.Range(Cella).Text = "-"

            'ETAH
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' eta has no seasonal figure, so "-" is written.
            sheet.Range(Cella).Text = "-"


            'QH_nd_Stagionale
            '------------------------------------------------------------------------------------------------------------
            nCol += 1
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If boolRISC Then
                ' The seasonal net energy need comes from the same Hprimo or Cprimo result set as
                ' the monthly column above it.
                sheet.Range(Cella).Number = ZR.outINV.risultatiHprimo.QH_nd_Stagionale
            Else
                sheet.Range(Cella).Number = ZR.outINV.risultatiCprimo.QC_nd_Stagionale
            End If

            nCol += 1

            'vado a capo
            '------------------------------------------------------------------------------------------------------------
            nRiga += 1

            'lo butto fuori x allargare la tebella
            '------------------------------------------------------------------------------------------------------------
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
            ' A spacer row with the "Normale" style is added after the totals, before the next
            ' zone's block.
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

            nRiga += 1

            ' Increments after each zone, so every zone after the first triggers XLS_CopiaRange at
            ' the top of the loop.
            contatoreCopiaRange += 1

        Next


    End Sub

End Class

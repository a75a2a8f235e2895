' Fills the humidification/dehumidification, ventilation and internal heat capacity parts of an
' Excel report built with Syncfusion XlsIO. It writes calculated envelope results next to
' bracketed placeholder tags such as [LogPve] in a template workbook. Each table block finds its
' tag with FindFirst and uses the tag's column and row as its anchor. It inserts extra rows when
' more than one zone qualifies and writes one row per zone, often with 12 monthly columns gated by
' MeseOK. Position state (sheet, nCol, nRiga, Cella, nCol_LOG, nRiga_LOG) lives in class-level
' fields shared by every routine, so each block resets it from its tag. XLS_Ventilazione_ZR clones
' a template sheet per zone and increases nSheets_RunTime, which the fixed sheet indices in
' XLS_UmDeum_ZR are offset by.
Imports Termolog.Archivi.Calcoli
Imports Microsoft.VisualBasic.Strings

Imports Syncfusion.XlsIO


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

#Region "VARIABILI PRIVATE XLS"

#End Region

#Region "MODULI XLS"

#Region "PORTATE DI UMIDIFICAZIONE/DEUMIDIFICAZIONE"

    ''' <summary>
    ''' Writes either the humidification sheet (boolRISC True) or the dehumidification sheet.
    ''' boolRISC picks the sheet, the zone flag that decides which zones appear, and whether the _H
    ''' or _C result set is used in every table.
    ''' </summary>
    Private Sub XLS_UmDeum_ZR()
        ' Any failing call is skipped and execution continues with the next statement, so a
        ' template lacking a tag just leaves that part unwritten.
        On Error Resume Next

        Dim titoloSheet As String = IIf(boolRISC, "Umidificazione", "Deumidificazione")
        frm.Avanza(1)
        frm.Stato = titoloSheet

        ' The two sheets sit at template indices 13 and 14, offset by nSheets_RunTime. With
        ' nSheets_RunTime = 2, the humidification sheet is read from index 15.
        If boolRISC Then
            sheet = workbook.Worksheets(13 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets(14 + nSheets_RunTime)
        End If

        'DATI COMUNI
        XLS_Comune_Generico(sheet, progettoCorrente)

        ' Writes Comune_Pe_CALCOLO for months 0 to 11 across consecutive columns, starting at the
        ' tag cell itself. Months where MeseOK is False get a dash instead of a number.
        Dim tX As IRange = sheet.FindFirst("[LogPve]", ExcelFindType.Text)
        ' If the tag is missing, reading Column raises an error that On Error Resume Next
        ' swallows, leaving nCol and nRiga at their old values. The Nothing test below then skips
        ' the writes.
        nCol = tX.Column
        nRiga = tX.Row
        If Not tX Is Nothing Then
            For i = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If MeseOK(i) Then
                    sheet.Range(Cella).Number = progettoCorrente.Comune_Pe_CALCOLO(i)
                Else
                    sheet.Range(Cella).Text = "-"
                End If
                nCol += 1
            Next
        End If

        ' Same 12-month row layout, filled from x_k of the envelope results.
        tX = sheet.FindFirst("[Logxk]", ExcelFindType.Text)
        nCol = tX.Column
        nRiga = tX.Row
        If Not tX Is Nothing Then
            For i = 0 To 11
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If MeseOK(i) Then
                    sheet.Range(Cella).Number = involucroCalcolato.outINV_UmDeum.x_k(i)
                Else
                    sheet.Range(Cella).Text = "-"
                End If
                nCol += 1
            Next
        End If

        ' Roa and hwv are single values, each written only into its own tag cell.
        tX = sheet.FindFirst("[LogRoa]", ExcelFindType.Text)
        nCol = tX.Column
        nRiga = tX.Row
        If Not tX Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = involucroCalcolato.outINV_UmDeum.Roa
        End If

        tX = sheet.FindFirst("[Loghwv]", ExcelFindType.Text)
        nCol = tX.Column
        nRiga = tX.Row
        If Not tX Is Nothing Then
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = involucroCalcolato.outINV_UmDeum.hwv
        End If

        '#######################################################################################
        '==> [LogQve_mn]
        '#######################################################################################
        tX = sheet.FindFirst("[LogQve_mn]", ExcelFindType.Text)
        ' Per-zone tables anchor on nCol_LOG/nRiga_LOG, which stay fixed while nCol and nRiga move
        ' across and down the table.
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' Clears the placeholder text so no tag remains, even when the table ends up empty.
        If Not tX Is Nothing Then sheet.Range(Cella).Text = ""
        If Not tX Is Nothing Then

            ' The first pass counts the qualifying zones, so the needed rows can be inserted
            ' before anything is written.
            NRighe = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    If ZR.boolUmidificazione_Presente Then
                        NRighe += 1
                    End If
                Else
                    If ZR.boolDeumidificazione_Presente Then
                        NRighe += 1
                    End If
                End If
            Next

            ' The template supplies one row, so only NRighe - 1 rows are inserted at the tag row,
            ' formatted like the row before. For example, 3 qualifying zones insert 2 rows and
            ' fill rows nRiga_LOG to nRiga_LOG + 2. Everything below moves down, so the next
            ' FindFirst calls find later tags at their shifted rows.
            If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)
            If NRighe = 0 Then
                ' The address is built as Chr(64 + column) plus the row, which yields a single
                ' letter only for columns 1 to 26 (column 3 gives C).
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
                sheet.Range(Cella).Text = "Assenti"
            Else
                nRiga = nRiga_LOG
                ' 13 columns means the description plus 12 months, so letteraFINE is Chr(77) = M.
                nColonneTabella = 13
                letteraFINE = Chr(64 + nColonneTabella)
                ' The second pass applies the same qualifying test as the count, so the rows
                ' written match the rows inserted.
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    Dim BoolScrivi As Boolean = False

                    If boolRISC Then
                        If ZR.boolUmidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    Else
                        If ZR.boolDeumidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    End If

                    If BoolScrivi Then

                        nCol = nCol_LOG

                        ' Each written row gets rigaBIANCAStyle from column A to M.
                        sheet.Range("A" & CStr(nRiga) & ":" & letteraFINE & CStr(nRiga)).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        nCol += 1
                        For i = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            If MeseOK(i) Then

                                If boolRISC Then
                                    ' Qve_bve_1_H/_C is read without a month index, so the same
                                    ' number fills every enabled month column of the zone.
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.Qve_bve_1_H
                                Else
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.Qve_bve_1_C
                                End If

                                ' Each written value gets the number format held in
                                ' formattazione_qve.
                                sheet.Range(Cella).NumberFormat = formattazione_qve

                            Else
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next

                        '----> Ridefinizione nRiga
                        nRiga += 1

                    End If

                Next

            End If
        End If


        '#######################################################################################
        '==> [LogZR]
        '#######################################################################################
        tX = sheet.FindFirst("[LogZR]", ExcelFindType.Text)
        ' The [LogZR] table uses the same row insertion and zone selection. After the description
        ' it writes four scalar columns per zone: the season's interior temperature, humidity,
        ' pvs_int and x_int.
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        If Not tX Is Nothing Then sheet.Range(Cella).Text = ""
        If Not tX Is Nothing Then

            NRighe = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    If ZR.boolUmidificazione_Presente Then
                        NRighe += 1
                    End If
                Else
                    If ZR.boolDeumidificazione_Presente Then
                        NRighe += 1
                    End If
                End If
            Next

            If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
                sheet.Range(Cella).Text = "Assenti"
            Else
                nRiga = nRiga_LOG
                nColonneTabella = 13
                letteraFINE = Chr(64 + nColonneTabella)
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    Dim BoolScrivi As Boolean = False

                    If boolRISC Then
                        If ZR.boolUmidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    Else
                        If ZR.boolDeumidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    End If

                    If BoolScrivi Then

                        nCol = nCol_LOG

                        ' The white style still spans A to M, although this table fills only five
                        ' columns from the anchor.
                        sheet.Range("A" & CStr(nRiga) & ":" & letteraFINE & CStr(nRiga)).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        nCol += 1
                        ' The heating branch reads the winter inputs and _H results, and the
                        ' cooling branch reads the summer inputs and _C results. Both advance nCol
                        ' by one after each value.
                        If boolRISC Then

                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.TempIntRiscaldamento

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.Umidita_Invernale

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.outINV_UMDEUM.pvs_int_H

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.outINV_UMDEUM.x_int_H

                            nCol += 1

                        Else

                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.TempIntRaffrescamento
                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.Umidita_Estiva
                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.outINV_UMDEUM.pvs_int_C
                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = ZR.outINV_UMDEUM.x_int_C
                            nCol += 1

                        End If

                        '----> Ridefinizione nRiga
                        nRiga += 1

                    End If

                Next

            End If
        End If

        '#######################################################################################
        '==> [LogQwv_int]
        '#######################################################################################
        tX = sheet.FindFirst("[LogQwv_int]", ExcelFindType.Text)
        ' The [LogQwv_int] table writes Qwv_int_H or Qwv_int_C indexed by month i, one row per
        ' qualifying zone.
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        If Not tX Is Nothing Then sheet.Range(Cella).Text = ""
        If Not tX Is Nothing Then

            NRighe = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    If ZR.boolUmidificazione_Presente Then
                        NRighe += 1
                    End If
                Else
                    If ZR.boolDeumidificazione_Presente Then
                        NRighe += 1
                    End If
                End If
            Next

            If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)

            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
                sheet.Range(Cella).Text = "Assenti"
            Else
                nRiga = nRiga_LOG
                nColonneTabella = 13
                letteraFINE = Chr(64 + nColonneTabella)
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    Dim BoolScrivi As Boolean = False

                    If boolRISC Then
                        If ZR.boolUmidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    Else
                        If ZR.boolDeumidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    End If

                    If BoolScrivi Then

                        nCol = nCol_LOG

                        sheet.Range("A" & CStr(nRiga) & ":" & letteraFINE & CStr(nRiga)).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        nCol += 1
                        For i = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            If MeseOK(i) Then
                                If boolRISC Then
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.Qwv_int_H(i)
                                Else
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.Qwv_int_C(i)
                                End If
                            Else
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next

                        '----> Ridefinizione nRiga
                        nRiga += 1

                    End If

                Next

            End If
        End If

        '#######################################################################################
        '==> [LogQ_Wv_ve]
        '#######################################################################################
        tX = sheet.FindFirst("[LogQ_Wv_ve]", ExcelFindType.Text)
        ' The [LogQ_Wv_ve] table writes monthly QH_Wv_ve or QC_Wv_ve values in the same row
        ' layout.
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        If Not tX Is Nothing Then sheet.Range(Cella).Text = ""
        If Not tX Is Nothing Then

            NRighe = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    If ZR.boolUmidificazione_Presente Then
                        NRighe += 1
                    End If
                Else
                    If ZR.boolDeumidificazione_Presente Then
                        NRighe += 1
                    End If
                End If
            Next

            If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
                sheet.Range(Cella).Text = "Assenti"
            Else
                nRiga = nRiga_LOG
                nColonneTabella = 13
                letteraFINE = Chr(64 + nColonneTabella)
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    Dim BoolScrivi As Boolean = False

                    If boolRISC Then
                        If ZR.boolUmidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    Else
                        If ZR.boolDeumidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    End If

                    If BoolScrivi Then

                        nCol = nCol_LOG

                        sheet.Range("A" & CStr(nRiga) & ":" & letteraFINE & CStr(nRiga)).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        nCol += 1
                        For i = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            If MeseOK(i) Then
                                If boolRISC Then
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.QH_Wv_ve(i)
                                Else
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.QC_Wv_ve(i)
                                End If
                            Else
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next

                        '----> Ridefinizione nRiga
                        nRiga += 1

                    End If

                Next

            End If
        End If

        '#######################################################################################
        '==> [LogQ_hum_nd]
        '#######################################################################################
        tX = sheet.FindFirst("[LogQ_hum_nd]", ExcelFindType.Text)
        ' The [LogQ_hum_nd] table writes monthly QH_hum_nd or QC_hum_nd values in the same row
        ' layout.
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        If Not tX Is Nothing Then sheet.Range(Cella).Text = ""
        If Not tX Is Nothing Then

            NRighe = 0
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
                If boolRISC Then
                    If ZR.boolUmidificazione_Presente Then
                        NRighe += 1
                    End If
                Else
                    If ZR.boolDeumidificazione_Presente Then
                        NRighe += 1
                    End If
                End If
            Next

            If NRighe > 1 Then sheet.InsertRow(nRiga_LOG, NRighe - 1, ExcelInsertOptions.FormatAsBefore)
            If NRighe = 0 Then
                Cella = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
                sheet.Range(Cella).Text = "Assenti"
            Else
                nRiga = nRiga_LOG
                nColonneTabella = 13
                letteraFINE = Chr(64 + nColonneTabella)
                For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV

                    Dim BoolScrivi As Boolean = False

                    If boolRISC Then
                        If ZR.boolUmidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    Else
                        If ZR.boolDeumidificazione_Presente Then
                            BoolScrivi = True
                        End If
                    End If

                    If BoolScrivi Then

                        nCol = nCol_LOG

                        sheet.Range("A" & CStr(nRiga) & ":" & letteraFINE & CStr(nRiga)).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = ZR.Descrizione

                        nCol += 1
                        For i = 0 To 11
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            If MeseOK(i) Then
                                If boolRISC Then
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.QH_hum_nd(i)
                                Else
                                    sheet.Range(Cella).Number = ZR.outINV_UMDEUM.QC_hum_nd(i)
                                End If
                            Else
                                sheet.Range(Cella).Text = "-"
                            End If
                            nCol += 1
                        Next

                        '----> Ridefinizione nRiga
                        nRiga += 1

                    End If

                Next

            End If
        End If


        ' These three routines run after the tables above, while the sheet field still points at
        ' this sheet and the inserted rows have already shifted any tags further down.
        XLS_UmDeum_ZR_PortataMassica_Forfettario()

        XLS_UmDeum_ZR_PortataMassica_Occupanti_Puntuale()

        XLS_UmDeum_ZR_PortataMassica_Apparecchiature_Puntuale()

    End Sub

#End Region

#Region "PORTATE DI VENTILAZIONE"

    ''' <summary>
    ''' Creates one ventilation sheet per heated zone by cloning the template sheet at index 4, then
    ''' names and fills each sheet.
    ''' </summary>
    Private Sub XLS_Ventilazione_ZR()

        On Error Resume Next

        Dim titoloSheet As String = "Ventilazione"
        frm.Avanza(1)
        frm.Stato = titoloSheet

        'DUPLICO LO SHEET DEL MODELLO NEL WORKBOOK TANTE VOLTE QUANTE SONO LE ZONE TERMICHE

        Dim i = 0
        ' The first pass makes one copy for each zone after the first, each inserted directly
        ' after sheet 4, and nSheets_RunTime records the shift of later sheets. For example, 3
        ' zones give 2 copies and raise nSheets_RunTime by 2. All copies are made before any sheet
        ' is filled, so each copy is taken from the unfilled template.
        For Each ZR In involucroCalcolato.ZoneRiscaldate_INV
            If i > 0 Then
                workbook.Worksheets.AddCopyAfter(workbook.Worksheets(4), workbook.Worksheets(4))
                nSheets_RunTime += 1
            End If
            i += 1
        Next

        'CAMBIO IL NOME ALLO SHEET ED AGGIORNO I CONTENUTI
        i = 0
        For Each ZR In involucroCalcolato.ZoneRiscaldate_INV

            ' Zone i, counted from 0, maps to sheet 4 + i: the template for the first zone and the
            ' copies for the rest.
            sheet = workbook.Worksheets(4 + i)
            ' Each sheet is named from the zone description with the fixed prefix "Portate ".
            sheet.Name = "Portate " & ZR.Descrizione

            ' XLS_Ventilazione_SingolaZR receives the zone and writes into the sheet field set
            ' just above.
            XLS_Ventilazione_SingolaZR(ZR)

            i += 1
        Next

    End Sub

#End Region


#Region "CAPACITA TERMICA INTERNA "

    ''' <summary>
    ''' Writes one block, 12 columns by 3 rows, for each room (Locale) that has at least one
    ''' dispersion flagged for the heat capacity calculation. Each block is headed with the unit
    ''' name, zone description and room description. It works on whichever sheet the sheet field
    ''' holds when called.
    ''' </summary>
    Private Sub XLS_CapacitaTermica_ZR_ElementiInvolucro()

        On Error Resume Next

        ' The block size is 12 columns by 2 + 1 = 3 rows. These values also define the copy source
        ' range below.
        nColonneRange = 12
        nRigheRange = 2 + 1

        Dim tX As IRange = sheet.FindFirst("[LogElementiInvolucro]", ExcelFindType.Text)
        nCol_LOG = tX.Column
        nRiga_LOG = tX.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' Source range corners: a tag at column 2, row 10 gives B10 and Chr(64 + 2 + 11) & 12 =
        ' M12. Like the other Chr(64 + n) addresses, this gives a single letter only while the
        ' columns stay within A to Z.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString()
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString()

        Dim int_B = 0
        ' int_B counts the blocks written across all zones and rooms, so only the first qualifying
        ' room uses the template block in place and every later one triggers XLS_CopiaRange.
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each Locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                Dim boolUSATO As Boolean = False
                ' A room qualifies as soon as one dispersion is flagged, and Exit For stops at the
                ' first match.
                For Each Disp As Archivi.Edificio.clDispersione_11300 In Locale.collDispersioni
                    If Disp.Utilizzato_nel_Calcolo_CapacitaTermica Then
                        boolUSATO = True
                        Exit For
                    End If
                Next
                'DISPERSIONE OK
                If boolUSATO Then

                    ' The heading joins the unit name from
                    ' Edificio.GetUnitàImmobiliare(ZR.GUID_UI), the zone description and the room
                    ' description with " - ".
                    Dim INTESTAZIONE_ZR = (Edificio.GetUnitàImmobiliare(ZR.GUID_UI)).Nome & " - " & ZR.Descrizione & " - " & Locale.Descrizione

                    If int_B > 0 Then
                        'NEL RANGE SELEZIONATO LO COPIAMO IN UNA ZONA LIBERA INCOLLNADO LA SELEZIONE  ALLA CELLA CORRENTE INDIVIDUATA DA XY
                        XLS_CopiaRange()
                    End If
                    ' The heading goes to nCol_LOG/nRiga_LOG, so where each block lands depends on
                    ' the values these shared fields hold after XLS_CopiaRange and the row-table
                    ' routine.
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = INTESTAZIONE_ZR
                    ' The table rows start nRigheRange (3) rows below the heading. The row-table
                    ' routine receives the column count and the room.
                    nRiga += nRigheRange

                    XLS_CapacitaTermica_ZR_ElementiInvolucro_RigheTabella(nColonneRange, Locale)

                    int_B += 1
                End If

            Next
        Next


    End Sub


#End Region


#End Region

End Class

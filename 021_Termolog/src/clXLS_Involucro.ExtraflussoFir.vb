' Builds the monthly solar-gain tables of an Excel report through Syncfusion XlsIO, one table per
' heated-zone room or per unheated zone or sunspace that has at least one qualifying heat-loss
' element. Each table-level method finds a marker cell in the template, records the template
' block's corner cells, and then walks the calculated envelope. For the second and later tables it
' calls XLS_CopiaRange. It writes the title at the marker cell and hands off to a row writer. The
' row writers insert one row per element, then total or closing rows. All methods share the sheet,
' workbook, row and column cursors and the template coordinates as common state, so nRiga must be
' set before a row writer runs.
Imports TERMOLOG.Archivi
Imports Syncfusion.XlsIO

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base


    ''' <summary>
    ''' Writes the Qr rows for one room: one row per qualifying element, then a bold TOTALE row from
    ''' the room's own monthly values, then a closing row styled "Normale". nRiga is advanced past
    ''' everything it inserts, so the caller's cursor ends below the table.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_Qr_RigheTabella(ByVal nColonneTabella As Integer, ByRef locale As Edificio.clLocale_11300)
        ' Any runtime error skips to the next statement, so a failing cell write leaves that cell
        ' untouched and the loop goes on.
        On Error Resume Next

        ' Column number to letter via ASCII: 64 + 14 = 78 gives "N", so a 14-column table spans
        ' A:N. The mapping only yields a single letter for 1 to 26 columns.
        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione In locale.collDispersioni

            Dim booleanaDisperdenteElaborabile As Boolean = False

            ' First filter comes from the shared helper, which takes the project and the
            ' heating/cooling flag. Only if it passes are the structure-type and direction checks
            ' below applied.
            booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC)

            If booleanaDisperdenteElaborabile Then

                booleanaDisperdenteElaborabile = False
                ' The flag is reset and then only re-set for opaque vertical, opaque horizontal,
                ' base and roller-shutter box elements, so any other structure type is excluded
                ' even when the helper accepted it.
                Select Case dispersione.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                        ' Case-insensitive comparison: both sides are upper-cased, so "esterno"
                        ' and "ESTERNO" both match the external direction string.
                        If dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper Then
                            booleanaDisperdenteElaborabile = True
                        End If

                End Select

            End If

            If booleanaDisperdenteElaborabile Then
                ' Row layout: column 1 is the element code, column 2 the element description,
                ' columns 3 to 14 the twelve months, which is why callers pass 14 columns.
                nCol = 1

                'A/'Aggiungo una nuova riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                ' InsertRow pushes existing rows down and copies the format of the row above. The
                ' white style is then applied across A to letteraFINE on the new row only.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'A'

                '1/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Codice
                nCol += 1
                '1'
                '2/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Elemento_Disperdente
                nCol += 1
                '2'
                Dim mese As Short
                ' Months are indexed 0 to 11. With nCol starting at 3, month 0 lands in column 3
                ' and month 11 in column 14.
                For mese = 0 To 11
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' Months that MeseOK rejects get a "-" text instead of a number, so every
                    ' month column is always filled.
                    If MeseOK(mese) Then
                        ' boolRISC picks the heating series; otherwise the cooling series of the
                        ' same element is printed.
                        If boolRISC Then
                            sheet.Range(Cella).Number = dispersione.OutINV.Qr_Risc_2013(mese)
                        Else
                            sheet.Range(Cella).Number = dispersione.OutINV.Qr_Raff_2013(mese)
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1

                Next

                ' Advanced only when a row was actually written, so skipped elements leave no
                ' gaps.
                nRiga += 1
            End If
        Next
        '---------------------------------------
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' The total row uses the bold white style and is inserted just below the last element row,
        ' or directly at the start position if no element qualified.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        'A'

        '1/
        nCol = 2
        ' The TOTALE label sits in column 2, under the descriptions, so its months start at column
        ' 3 and line up with the element rows.
        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

        sheet.Range(Cella).Text = "TOTALE"

        nCol += 1
        '1'
        Dim mese2 As Short
        For mese2 = 0 To 11
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            If MeseOK(mese2) Then

                If boolRISC Then
                    ' Totals are read from the room's own output, not summed from the printed
                    ' rows, so they include whatever the room calculation holds regardless of the
                    ' filters above.
                    sheet.Range(Cella).Number = locale.outINV.Qr_Risc_2013(mese2)
                Else
                    sheet.Range(Cella).Number = locale.outINV.Qr_Raff_2013(mese2)
                End If
            Else
                sheet.Range(Cella).Text = "-"
            End If
            nCol += 1
        Next
        nRiga += 1

        'FINE RIGHE DI TOTALE'
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' A spacer row styled "Normale" separates this table from whatever follows.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' Leaves nRiga on the row after the spacer.
        nRiga += 1
    End Sub

    ''' <summary>
    ''' Writes one fir table per room of every heated zone, but only for rooms where at least one
    ''' element passes the same filter the row writer applies. Tables are counted in nFolder so the
    ''' template block is copied only from the second table onward.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_fir()
        ' With errors skipped, a missing marker makes the Column and Row reads fail silently and
        ' the method proceeds with whatever values the cursors already held.
        On Error Resume Next
        '----------------------------------------------------------------
        ' INPUT PER PASSARE AL SUB CHE SCRIVE LA TABELLA:
        '----------------------------------------------------------------
        nColonneRange = 14
        ' The template block is 14 columns by 3 rows. The three rows sit above the data rows,
        ' which start nRigheRange rows below the title.
        nRigheRange = 3
        '----------------------------------------------------------------
        Dim Cellac As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabella_fir]", ExcelFindType.Text)

        ' The marker cell's position becomes the anchor for every table this method writes.
        nCol_LOG = Cellac.Column
        nRiga_LOG = Cellac.Row

        ' The marker text is cleared so it does not show in the output.
        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""
        ' Corner cells of the template block, used as the copy source. Example: marker at column
        ' 2, row 10 gives "B10" and Chr(64 + 2 + 13) = "O" with row 10 + 2, so "O12", a B10:O12
        ' block.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        '----------------------------------------------------------------------------------------------

        ' RICOPIA DELLA TABELLA SOLO PER IL NUMERO NECESSARIO


        '----------------------------------------------------------------------------------------------


        ' Copio range e inserisco valori solo del numero necessario di tabelle
        ' con i titoli
        Dim nFolder As Integer = 0
        ' Nested walk: every heated zone, then every room in it. Each surviving room produces
        ' exactly one table.
        For Each ZR As Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each loc As Edificio.clLocale_11300 In ZR.collLocali


                ' Pre-scan that repeats the row writer's filter, so a table is only started when
                ' at least one row will be written. It stops at the first match.
                Dim boolStampoLaTabella As Boolean = False
                For Each dispersione As Edificio.clDispersione_11300 In loc.collDispersioni

                    Dim booleanaDisperdenteElaborabile As Boolean = False

                    booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC)

                    If booleanaDisperdenteElaborabile Then

                        booleanaDisperdenteElaborabile = False
                        Select Case dispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                                If dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper Then
                                    booleanaDisperdenteElaborabile = True
                                End If

                        End Select

                    End If

                    If booleanaDisperdenteElaborabile Then
                        boolStampoLaTabella = True
                        Exit For
                    End If

                Next


                ' Rooms with no qualifying element are skipped entirely: no copy, no title, no
                ' count.
                If boolStampoLaTabella Then
                Else
                    Continue For
                End If

                ' Title is "unit name - zone description - room description", built from the unit
                ' looked up by the zone's unit GUID.
                Dim nomeTabella As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & loc.Descrizione


                ' The first table fills the template block where it already is. Only later tables
                ' trigger the copy, which relies on the source corners recorded above.
                If nFolder > 0 Then
                    XLS_CopiaRange()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'TITOLO:=> Tabella Solare Qr DISPERDENTI
                nCol = nCol_LOG
                ' Title and rows always start from the marker cell, not from below the previous
                ' table.
                nRiga = nRiga_LOG
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = nomeTabella

                ' Data rows begin three rows under the title. Example: title on row 10 gives the
                ' first inserted row at 13.
                nRiga += nRigheRange
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'QUI INSERISCO LE RIGHE DELLA TABELLA
                XLS_Extraflusso_ZR_fir_RigheTabella(nColonneRange, loc)
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''


                nFolder += 1
            Next
        Next

    End Sub

    ''' <summary>
    ''' Same table loop as the room version, but over unheated zones and sunspaces. boolZNR chooses
    ''' which kind to print, and each table is titled with the zone description only.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_fir(ByVal boolZNR As Boolean)
        On Error Resume Next
        '----------------------------------------------------------------
        ' INPUT PER PASSARE AL SUB CHE SCRIVE LA TABELLA:
        '----------------------------------------------------------------
        nColonneRange = 14
        nRigheRange = 3
        '----------------------------------------------------------------
        Dim Cellac As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabella_fir]", ExcelFindType.Text)

        nCol_LOG = Cellac.Column
        nRiga_LOG = Cellac.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        '----------------------------------------------------------------------------------------------

        ' RICOPIA DELLA TABELLA SOLO RISPETTO AL NUMERO NECESSARIO


        '----------------------------------------------------------------------------------------------


        ' Copio range e inserisco valori solo del numero necessario di tabelle
        ' con i titoli
        Dim nFolder As Integer = 0

        'oppure SERRA SOLARE, a secondo della variabile boolZNR
        For Each ZNR_SERRA As Edificio.clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV

            Dim boolElaborabile As Boolean = False
            ' True selects unheated zones flagged as considering solar gains. False selects
            ' sunspaces. Both come from the same collection.
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                    boolElaborabile = True
                End If
            Else
                boolElaborabile = ZNR_SERRA.EUnaSerraSolare
            End If

            If boolElaborabile Then
            Else
                Continue For
            End If

            Dim boolStampoLaTabella As Boolean = False
            ' Pre-scan with the unheated-zone filter, matching the one used by
            ' XLS_Extraflusso_ZNR_SERRE_fir_RigheTabella, so an empty table is never started.
            For Each dispersione As Edificio.clDispersione_11300 In ZNR_SERRA.collDispersioni

                Dim booleanaDisperdenteElaborabile As Boolean = False

                ' This helper takes only the element, unlike the heated-zone helper, which also
                ' needs the project and heating flag.
                booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione)

                If booleanaDisperdenteElaborabile Then

                    booleanaDisperdenteElaborabile = False
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                            ' Unlike heated-zone rooms, elements facing a room inside the zone
                            ' also qualify, besides those facing outside.
                            If (dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper _
                                Or dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToUpper) Then
                                booleanaDisperdenteElaborabile = True
                            End If

                    End Select

                End If

                If booleanaDisperdenteElaborabile Then
                    boolStampoLaTabella = True
                    Exit For
                End If

            Next


            If boolStampoLaTabella Then
            Else
                Continue For
            End If

            ' The title is just the zone description, without unit or room names.
            Dim nomeTabella As String = ZNR_SERRA.Descrizione

            ' Same copy rule as the room version: the first qualifying zone uses the template in
            ' place.
            If nFolder > 0 Then
                XLS_CopiaRange()
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'TITOLO:=> Tabella Solare Qr DISPERDENTI
            nCol = nCol_LOG
            nRiga = nRiga_LOG
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = nomeTabella

            ' Data rows begin nRigheRange (3) rows below the title row.
            nRiga += nRigheRange
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'QUI INSERISCO LE RIGHE DELLA TABELLA
            XLS_Extraflusso_ZNR_SERRE_fir_RigheTabella(nColonneRange, ZNR_SERRA)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''


            nFolder += 1

        Next

    End Sub

    ''' <summary>
    ''' Writes the fir rows for one unheated zone or sunspace: one row per qualifying element, then
    ''' a single spacer row. It has no total row, so the spacer directly follows the last element.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_fir_RigheTabella(ByVal nColonneTabella As Integer, ByRef ZNR_SERRA As Edificio.clZonaConfinante)
        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione As Edificio.clDispersione_11300 In ZNR_SERRA.collDispersioni

            Dim booleanaDisperdenteElaborabile As Boolean = False

            ' Same two-stage filter as the pre-scan in the caller. The two must stay identical, or
            ' a table could get a title with no rows.
            booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione)

            If booleanaDisperdenteElaborabile Then

                booleanaDisperdenteElaborabile = False
                Select Case dispersione.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                        ' Accepts either the external direction or the room-inside-the-zone
                        ' direction, compared case-insensitively.
                        If (dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper Or dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToUpper) Then
                            booleanaDisperdenteElaborabile = True
                        End If

                End Select

            End If

            If booleanaDisperdenteElaborabile Then
                nCol = 1

                'A/'Aggiungo una nuova riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'A'

                '1/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Codice
                nCol += 1
                '1'
                '2/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Elemento_Disperdente
                nCol += 1
                '2'
                Dim mese As Short
                For mese = 0 To 11
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(mese) Then
                        ' The fir value for the month comes from the element's own output. Months
                        ' that MeseOK rejects are printed as "-".
                        sheet.Range(Cella).Number = dispersione.OutINV.Fir(mese)
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1

                Next

                nRiga += 1
            End If
        Next


        'FINE RIGHE DI TOTALE'
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Spacer row inserted at the current cursor. With no qualifying elements it would sit
        ' right at the first data position.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' nRiga ends one row past the spacer.
        nRiga += 1
    End Sub

    ''' <summary>
    ''' Writes the fir rows for one heated-zone room. It uses the heated-zone filter with the
    ''' external direction only, then adds a single spacer row and no total row.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_fir_RigheTabella(ByVal nColonneTabella As Integer, ByRef locale As Edificio.clLocale_11300)
        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione In locale.collDispersioni

            Dim booleanaDisperdenteElaborabile As Boolean = False

            ' The helper depends on progettoCorrente and boolRISC, so both must be set before this
            ' runs, the same as for the caller's pre-scan.
            booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC)

            If booleanaDisperdenteElaborabile Then

                booleanaDisperdenteElaborabile = False
                Select Case dispersione.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                        If dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper Then
                            booleanaDisperdenteElaborabile = True
                        End If

                End Select

            End If

            If booleanaDisperdenteElaborabile Then
                nCol = 1

                'A/'Aggiungo una nuova riga
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'A'

                '1/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Codice
                nCol += 1
                '1'
                '2/
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione.Elemento_Disperdente
                nCol += 1
                '2'
                Dim mese As Short
                For mese = 0 To 11
                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(mese) Then
                        ' Writes fir rather than the Qr series, and it is independent of boolRISC
                        ' once an element has passed the filter.
                        sheet.Range(Cella).Number = dispersione.OutINV.Fir(mese)
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1

                Next

                nRiga += 1
            End If
        Next


        'FINE RIGHE DI TOTALE'
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Spacer row styled "Normale" closes the table.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        nRiga += 1
    End Sub


    ''' <summary>
    ''' Prints the characteristics and form-factor table for each unheated zone or sunspace chosen
    ''' by boolZNR. It uses its own marker and a 10-column template, and applies the same element
    ''' filter and copy rule as the fir tables.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_Caratteristiche_FattoriForma(ByVal boolZNR As Boolean)
        On Error Resume Next
        '----------------------------------------------------------------
        ' INPUT PER PASSARE AL SUB CHE SCRIVE LA TABELLA:
        '----------------------------------------------------------------
        nColonneRange = 10
        ' Template block is 10 columns by 3 rows. With a marker at column 1, row 5, the source
        ' block is A5:J7.
        nRigheRange = 3
        '----------------------------------------------------------------
        Dim Cellac As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabellaCaratteristicheFattoriForma]", ExcelFindType.Text)

        ' Anchor comes from the characteristics marker, a different cell from the fir marker, so
        ' each table kind has its own template.
        nCol_LOG = Cellac.Column
        nRiga_LOG = Cellac.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ' Chr(64 + 1 + 9) = "J" for a marker in column A, giving the right edge of the 10-column
        ' block.
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        '----------------------------------------------------------------------------------------------

        ' RICOPIA DELLA TABELLA SOLO RISPETTO AL NUMERO NECESSARIO


        '----------------------------------------------------------------------------------------------


        ' Copio range e inserisco valori solo del numero necessario di tabelle
        ' con i titoli
        Dim nFolder As Integer = 0

        'oppure SERRA SOLARE, a secondo della variabile boolZNR
        For Each ZNR_SERRA As Edificio.clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV

            Dim boolElaborabile As Boolean = False
            ' Same selection as the fir version: unheated zones that consider solar gains when
            ' true, sunspaces when false.
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                    boolElaborabile = True
                End If
            Else
                boolElaborabile = ZNR_SERRA.EUnaSerraSolare
            End If

            If boolElaborabile Then
            Else
                Continue For
            End If

            Dim boolStampoLaTabella As Boolean = False
            For Each dispersione As Edificio.clDispersione_11300 In ZNR_SERRA.collDispersioni

                Dim booleanaDisperdenteElaborabile As Boolean = False

                ' The inclusion test is the same as for the unheated-zone fir tables, so a zone
                ' gets a characteristics table exactly when it would get a fir table.
                booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione)

                If booleanaDisperdenteElaborabile Then

                    booleanaDisperdenteElaborabile = False
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                            If (dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper _
                                Or dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToUpper) Then
                                booleanaDisperdenteElaborabile = True
                            End If

                    End Select

                End If

                If booleanaDisperdenteElaborabile Then
                    boolStampoLaTabella = True
                    Exit For
                End If

            Next


            If boolStampoLaTabella Then
            Else
                Continue For
            End If

            ' Title is the zone description only.
            Dim nomeTabella As String = ZNR_SERRA.Descrizione


            If nFolder > 0 Then
                XLS_CopiaRange()
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'TITOLO:=> Tabella Solare Qr DISPERDENTI
            nCol = nCol_LOG
            nRiga = nRiga_LOG
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = nomeTabella

            ' Rows start three below the title, and the row writer receives 10 as the table width.
            nRiga += nRigheRange
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'QUI INSERISCO LE RIGHE DELLA TABELLA
            XLS_Extraflusso_ZNR_SERRA_Caratteristiche_FattoriForma_RigheTabella(nColonneRange, ZNR_SERRA)
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''


            nFolder += 1

        Next

    End Sub

    ''' <summary>
    ''' Prints the characteristics and form-factor table for each heated-zone room with at least one
    ''' qualifying element. It mirrors XLS_Extraflusso_ZR_fir with the characteristics marker and a
    ''' 10-column template.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_Caratteristiche_FattoriForma()
        On Error Resume Next
        '----------------------------------------------------------------
        ' INPUT PER PASSARE AL SUB CHE SCRIVE LA TABELLA:
        '----------------------------------------------------------------
        nColonneRange = 10
        ' Three header rows above the data, the same as in the other tables.
        nRigheRange = 3
        '----------------------------------------------------------------
        Dim Cellac As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabellaCaratteristicheFattoriForma]", ExcelFindType.Text)

        nCol_LOG = Cellac.Column
        nRiga_LOG = Cellac.Row

        Cella = StampaGenerica.XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        '----------------------------------------------------------------------------------------------

        ' RICOPIA DELLA TABELLA SOLO PER IL NUMERO NECESSARIO


        '----------------------------------------------------------------------------------------------


        ' Copio range e inserisco valori solo del numero necessario di tabelle
        ' con i titoli
        Dim nFolder As Integer = 0
        For Each ZR As Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each loc As Edificio.clLocale_11300 In ZR.collLocali


                Dim boolStampoLaTabella As Boolean = False
                For Each dispersione As Edificio.clDispersione_11300 In loc.collDispersioni

                    Dim booleanaDisperdenteElaborabile As Boolean = False

                    ' Same heated-zone filter as XLS_Extraflusso_ZR_fir, so the same rooms get
                    ' tables in both sections.
                    booleanaDisperdenteElaborabile = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC)

                    If booleanaDisperdenteElaborabile Then

                        booleanaDisperdenteElaborabile = False
                        Select Case dispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Verticale, clProprietaProgetto.E_TIPO_STRUTTURA.Opaca_Orizzontale, clProprietaProgetto.E_TIPO_STRUTTURA.Basamento, clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto

                                If dispersione.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Esterno).ToUpper Then
                                    booleanaDisperdenteElaborabile = True
                                End If

                        End Select

                    End If

                    If booleanaDisperdenteElaborabile Then
                        boolStampoLaTabella = True
                        Exit For
                    End If

                Next


                If boolStampoLaTabella Then
                Else
                    Continue For
                End If

                ' Same "unit - zone - room" title format as the fir tables, so the titles in the
                ' two sections match.
                Dim nomeTabella As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & loc.Descrizione


                If nFolder > 0 Then
                    ' Copy only from the second room onward, using the source corners recorded
                    ' before the loop.
                    XLS_CopiaRange()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'TITOLO:=> Tabella Solare Qr DISPERDENTI
                nCol = nCol_LOG
                nRiga = nRiga_LOG
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = nomeTabella

                ' Data rows begin three rows below the title row.
                nRiga += nRigheRange
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'QUI INSERISCO LE RIGHE DELLA TABELLA
                XLS_Extraflusso_ZR_Caratteristiche_FattoriForma_RigheTabella(nColonneRange, loc)
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''


                nFolder += 1
            Next
        Next

    End Sub


End Class

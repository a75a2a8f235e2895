' Writes monthly results per dispersion into a worksheet as repeated table blocks, for the rooms
' of heated zones and for unheated zones or solar greenhouses. Each top-level routine finds a text
' placeholder ([LogTabella_hr] or [LogTabella_Qr]) and clears it. It records a 14-column by 3-row
' template range, then walks the zones. Only a zone or room with at least one qualifying
' dispersion gets a block: a title at the placeholder cell, then a RigheTabella routine inserts
' one row per qualifying dispersion and a closing blank row. Class-level fields (sheet, workbook,
' nCol, nRiga, Cella, letteraFINE) carry position between the two steps, so nRiga must point below
' the title before the row routine runs.
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti


Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

#Region "Extraflusso ZNR SERRE -----------------------------------------"
    ''' <summary>
    ''' Writes hr blocks for confining zones. boolZNR True picks zones where
    ''' EUnaZNR_CheConsideraApportiSolari holds; False picks zones where EUnaSerraSolare holds.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_hr(boolZNR As Boolean)

        ' Any runtime error moves on to the next statement instead of leaving the routine, so one
        ' failing write does not stop the remaining zones.
        On Error Resume Next

        ' Block size is 14 columns by 3 rows. The 14 columns are code, element and 12 months,
        ' matching what the row routine writes in columns A to N.
        nColonneRange = 14
        nRigheRange = 3

        Dim objFound As IRange
        ' The placeholder's column and row become the fixed anchor for every block title written
        ' by this routine.
        objFound = sheet.FindFirst("[LogTabella_hr]", ExcelFindType.Text)
        nCol_LOG = objFound.Column
        nRiga_LOG = objFound.Row

        ' The marker text is blanked so it does not remain in the finished sheet.
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        ' The column number becomes a letter through Chr(64 + n): 1 gives A and 2 gives B. This
        ' yields a single letter only for columns 1 to 26.
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ' Example with the anchor at B5: the column is Chr(64 + 2 + 13) = O and the row is 5 + 2 =
        ' 7, so the template spans B5:O7.
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        ' Counts the blocks written so far. The first block uses the anchor rows as they are, and
        ' XLS_CopiaRange is called before every later one.
        Dim i As Integer = 0


        For Each ZNR_SERRA As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim condizioneValida As Boolean = False

            ' The two selections differ in kind: for an unheated zone the solar flag must be set,
            ' for a greenhouse the greenhouse flag alone decides.
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                    condizioneValida = True
                End If

            Else
                condizioneValida = ZNR_SERRA.EUnaSerraSolare
            End If

            If condizioneValida Then

                'MODIFICA DEL 31/10/2022: Per equità di trattamento, imposto in questo punto quanto segue rispetto a quello che la seguente sub faceva in precedenza!!!
                '########################################################
                'se NESSUNA dispersione ha l'apporto solare incluso, allora non devo scrivere nulla in uscita, altrimenti scrivo solo le dispersioni che lo hanno incluso, anche se ce ne fosse solo una che ha l'apporto!!!
                '########################################################
                Dim condizioneIncluso As Boolean = False

                ' Searches for at least one dispersion that passes the solar check, is of type
                ' PARETE_DISPERDENTE, VUOTO_PER_PIENO, CASSONETTO_AVVOLGIBILE, PORTA or
                ' BOX_SU_CANTINA, and has orientation ORIZZONTALE or INCLINATO_0. The first match
                ' ends the search. With no match the zone gets no title and no rows.
                For Each unaDispersione As clDispersione_11300 In ZNR_SERRA.collDispersioni
                    If ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(unaDispersione) Then
                        Select Case unaDispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                                ' Orientation is compared as text, upper-cased on both sides. This
                                ' test must stay identical to the one in
                                ' XLS_Extraflusso_ZNR_SERRE_hr_RigheTabella, otherwise a title
                                ' could be written with no data rows under it.
                                If unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Or unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.INCLINATO_0).ToUpper Then
                                    condizioneIncluso = True
                                    Exit For
                                End If
                            Case Else

                        End Select
                    End If
                Next


                If condizioneIncluso Then

                    Dim descrizioneZNR_SERRA As String = ZNR_SERRA.Descrizione

                    ' Every block after the first calls XLS_CopiaRange before its title is
                    ' written.
                    If i > 0 Then
                        XLS_CopiaRange()
                    End If

                    ' Every title goes to the same anchor cell, nCol_LOG and nRiga_LOG, whichever
                    ' block is being written.
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    '###################################################################################################################################################
                    sheet.Range(Cella).Text = descrizioneZNR_SERRA
                    '###################################################################################################################################################
                    nRiga += nRigheRange


                    'scrivo in output i dati
                    XLS_Extraflusso_ZNR_SERRE_hr_RigheTabella(nColonneRange, ZNR_SERRA)

                    ' Counts only zones that actually produced a block, so skipped zones do not
                    ' trigger XLS_CopiaRange.
                    i += 1

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes hr blocks for each room of each heated zone. Rooms are checked one at a time, and
    ''' only rooms with a qualifying dispersion get a block.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_hr()

        ' Errors are skipped statement by statement here too, so a missing placeholder does not
        ' raise out of the routine.
        On Error Resume Next

        nColonneRange = 14
        nRigheRange = 3

        Dim objFound As IRange
        ' Uses the same [LogTabella_hr] placeholder as the confining-zone routine, so both share
        ' one anchor when run on the same sheet.
        objFound = sheet.FindFirst("[LogTabella_hr]", ExcelFindType.Text)
        nCol_LOG = objFound.Column
        nRiga_LOG = objFound.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        Dim i As Integer = 0


        ' Blocks are written in zone order, then room order within each zone.
        For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In ZR.collLocali
                'aggiungo gli input del locale in uscita solo se ha almeno una dispersione con apporto solare da prendere in considerazione, altrimenti non lo faccio per niente
                Dim condizioneValida As Boolean = False
                'se NESSUNA dispersione ha l'apporto solare incluso, allora non devo scrivere nulla in uscita, altrimenti scrivo solo le dispersioni che lo hanno incluso, anche se ce ne fosse solo una che ha l'apporto!!!
                For Each unaDispersione As clDispersione_11300 In locale.collDispersioni
                    ' Unlike the confining zones, rooms qualify only with orientation ORIZZONTALE;
                    ' INCLINATO_0 is not accepted. The check passes progettoCorrente and boolRISC
                    ' to the solar test.
                    If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, unaDispersione, boolRISC) Then
                        Select Case unaDispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                                If unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Then
                                    condizioneValida = True
                                    Exit For
                                End If
                            Case Else

                        End Select
                    End If
                Next
                If condizioneValida Then


                    ' Title joins unit name, zone and room with " - ", for example "Unit1 - Zone A
                    ' - Kitchen". The unit is looked up from ZR.GUID_UI.
                    Dim descrizioneZR_Totale As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & locale.Descrizione

                    If i > 0 Then
                        ' Each room after the first calls XLS_CopiaRange before its title.
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    ' After the title, nRiga is moved down by the 3 template rows, so with the
                    ' anchor on row 5 the first data row is 8.
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    '###################################################################################################################################################
                    sheet.Range(Cella).Text = descrizioneZR_Totale
                    '###################################################################################################################################################
                    nRiga += nRigheRange


                    'scrivo in output i dati
                    XLS_Extraflusso_ZR_hr_RigheTabella(nColonneRange, locale)

                    ' Counts only rooms that produced a block.
                    i += 1

                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Inserts one row per qualifying dispersion of the room, starting at the shared nRiga, and
    ''' leaves nRiga on the row after the closing blank row. locale is passed ByRef but only read.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_hr_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        On Error Resume Next

        ' With 14 columns the last letter is Chr(64 + 14) = N, so each row is styled from A to N.
        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione_INV As clDispersione_11300 In locale.collDispersioni

            Dim condizioneValida As Boolean = False
            ' Applies the same filter as the title routine: the solar test, then the structure
            ' type and ORIZZONTALE orientation below.
            condizioneValida = ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione_INV, boolRISC)

            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°
            If condizioneValida Then
                ' Reset so that the solar test alone is not enough; the type and orientation must
                ' match as well.
                condizioneValida = False
                Select Case dispersione_INV.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                        If dispersione_INV.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Then
                            condizioneValida = True
                        End If
                    Case Else

                End Select
            End If
            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°


            If condizioneValida Then

                ' Inserting a row at nRiga pushes later rows down, so consecutive rows stack
                ' without overwriting cells below.
                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'codice-zona
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Column A holds the dispersion code and column B the dispersing element.
                sheet.Range(Cella).Text = dispersione_INV.Codice
                'codice-dispersione
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione_INV.Elemento_Disperdente
                nCol += 1

                'scriviamo i 12 MESI
                For mese As Int16 = 0 To 11

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    ' Months for which MeseOK is False get "-" instead of a number.
                    If MeseOK(mese) Then
                        sheet.Range(Cella).Number = dispersione_INV.OutINV.hr(mese)
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If

                    nCol += 1

                Next

                ' Moves to the next insertion row only after a row has been written, so skipped
                ' dispersions leave no gap.
                nRiga += 1

            End If

        Next

        'scrivo una riga vuota finale
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' A blank row styled Normale closes the table. It is inserted even when no dispersion
        ' qualified.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' Leaves nRiga after the blank row for any later writer.
        nRiga += 1

    End Sub


    ''' <summary>
    ''' Row writer for a confining zone. It is the same as the room version except that orientation
    ''' ORIZZONTALE or INCLINATO_0 is accepted, matching the test in the title routine.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_hr_RigheTabella(nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)

        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione_INV As clDispersione_11300 In ZNR_SERRA.collDispersioni

            Dim condizioneValida As Boolean = False
            ' The solar test for confining zones takes only the dispersion, with no project or
            ' heating flag.
            condizioneValida = ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione_INV)

            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°
            If condizioneValida Then
                ' Reset so that only dispersions of the listed types and orientations produce a
                ' row.
                condizioneValida = False
                Select Case dispersione_INV.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                        ' Must stay identical to the zone-level test, so every zone that got a
                        ' title also gets at least one row.
                        If dispersione_INV.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Or dispersione_INV.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.INCLINATO_0).ToUpper Then
                            condizioneValida = True
                        End If
                    Case Else

                End Select
            End If
            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°


            If condizioneValida Then

                nCol = 1
                ' Each new row is inserted at nRiga and styled rigaBIANCAStyle across A to N.
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'codice-ZNR_SERRA
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Column A holds the dispersion code, column B the element, and columns C to N the
                ' months.
                sheet.Range(Cella).Text = dispersione_INV.Codice
                'codice-dispersione
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione_INV.Elemento_Disperdente
                nCol += 1

                'scriviamo i 12 MESI
                For mese As Int16 = 0 To 11

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    If MeseOK(mese) Then
                        ' Writes the hr monthly value from the dispersion's OutINV results.
                        sheet.Range(Cella).Number = dispersione_INV.OutINV.hr(mese)
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If

                    nCol += 1

                Next

                ' Advances only when a row was written.
                nRiga += 1

            End If

        Next  'ciclo sulle dispersioni della HR o ZNR o serra


        'scrivo una riga vuota finale
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Closing blank row styled Normale, inserted whether or not any rows were written.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        nRiga += 1
    End Sub

#End Region

#Region "Extraflusso ZR QR"

    ''' <summary>
    ''' Qr version for heated-zone rooms. Selection, title and row advance match the hr routine, but
    ''' it anchors on [LogTabella_Qr] and hands each room to XLS_Extraflusso_ZR_Qr_RigheTabella.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZR_Qr()

        On Error Resume Next

        nColonneRange = 14
        nRigheRange = 3

        Dim objFound As IRange
        ' The Qr table has its own placeholder, so hr and Qr blocks are anchored independently.
        objFound = sheet.FindFirst("[LogTabella_Qr]", ExcelFindType.Text)
        nCol_LOG = objFound.Column
        nRiga_LOG = objFound.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        Dim i As Integer = 0


        For Each ZR As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In ZR.collLocali
                'aggiungo gli input del locale in uscita solo se ha almeno una dispersione con apporto solare da prendere in considerazione, altrimenti non lo faccio per niente
                Dim condizioneValida As Boolean = False
                'se NESSUNA dispersione ha l'apporto solare incluso, allora non devo scrivere nulla in uscita, altrimenti scrivo solo le dispersioni che lo hanno incluso, anche se ce ne fosse solo una che ha l'apporto!!!
                For Each unaDispersione As clDispersione_11300 In locale.collDispersioni
                    ' Rooms qualify only with orientation ORIZZONTALE, as in the hr version.
                    If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, unaDispersione, boolRISC) Then
                        Select Case unaDispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                                If unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Then
                                    condizioneValida = True
                                    Exit For
                                End If
                            Case Else

                        End Select
                    End If
                Next
                If condizioneValida Then


                    ' Same title format as the hr version: unit name, zone and room joined with "
                    ' - ".
                    Dim descrizioneZR_Totale As String = Edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione & " - " & locale.Descrizione

                    If i > 0 Then
                        ' Each room after the first calls XLS_CopiaRange before its title.
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    '###################################################################################################################################################
                    sheet.Range(Cella).Text = descrizioneZR_Totale
                    '###################################################################################################################################################
                    nRiga += nRigheRange


                    'scrivo in output i dati
                    XLS_Extraflusso_ZR_Qr_RigheTabella(nColonneRange, locale)

                    ' Counts only rooms that produced a block.
                    i += 1

                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Qr version for confining zones. boolZNR picks between unheated zones with the solar flag and
    ''' solar greenhouses, as in the hr version.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_Qr(boolZNR As Boolean)

        On Error Resume Next

        nColonneRange = 14
        nRigheRange = 3

        Dim objFound As IRange
        ' Anchors on the Qr placeholder.
        objFound = sheet.FindFirst("[LogTabella_Qr]", ExcelFindType.Text)
        nCol_LOG = objFound.Column
        nRiga_LOG = objFound.Row

        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString


        Dim i As Integer = 0


        For Each ZNR_SERRA As clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim condizioneValida As Boolean = False

            ' Same zone selection as XLS_Extraflusso_ZNR_SERRE_hr.
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then
                    condizioneValida = True
                End If

            Else
                condizioneValida = ZNR_SERRA.EUnaSerraSolare
            End If

            If condizioneValida Then

                'MODIFICA DEL 31/10/2022: Per equità di trattamento, imposto in questo punto quanto segue rispetto a quello che la seguente sub faceva in precedenza!!!
                '########################################################
                'se NESSUNA dispersione ha l'apporto solare incluso, allora non devo scrivere nulla in uscita, altrimenti scrivo solo le dispersioni che lo hanno incluso, anche se ce ne fosse solo una che ha l'apporto!!!
                '########################################################
                Dim condizioneIncluso As Boolean = False

                ' At least one dispersion must pass the solar test and have a listed type with
                ' orientation ORIZZONTALE or INCLINATO_0, or the zone is skipped.
                For Each unaDispersione As clDispersione_11300 In ZNR_SERRA.collDispersioni
                    If ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(unaDispersione) Then
                        Select Case unaDispersione.tipoStrutt
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                                If unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Or unaDispersione.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.INCLINATO_0).ToUpper Then
                                    condizioneIncluso = True
                                    Exit For
                                End If
                            Case Else

                        End Select
                    End If
                Next


                If condizioneIncluso Then

                    Dim descrizioneZNR_SERRA As String = ZNR_SERRA.Descrizione

                    If i > 0 Then
                        ' Each zone after the first calls XLS_CopiaRange before its title.
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    '###################################################################################################################################################
                    sheet.Range(Cella).Text = descrizioneZNR_SERRA
                    '###################################################################################################################################################
                    nRiga += nRigheRange


                    'scrivo in output i dati
                    XLS_Extraflusso_ZNR_SERRE_Qr_RigheTabella(nColonneRange, ZNR_SERRA)

                    ' Counts only zones that produced a block.
                    i += 1

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes the Qr rows for a confining zone, then a bold TOTALE row taken from the zone's own
    ''' results, then a blank row. boolRISC picks the heating or the cooling series for both.
    ''' </summary>
    Private Sub XLS_Extraflusso_ZNR_SERRE_Qr_RigheTabella(nColonneTabella As Integer, ByRef ZNR_SERRA As clZonaConfinante)

        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        For Each dispersione_INV As clDispersione_11300 In ZNR_SERRA.collDispersioni

            Dim condizioneValida As Boolean = False
            ' Same filter as the hr row writer, so the Qr and hr tables list the same dispersions.
            condizioneValida = ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(dispersione_INV)

            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°
            If condizioneValida Then
                ' Reset so that only the listed types with orientation ORIZZONTALE or INCLINATO_0
                ' produce a row.
                condizioneValida = False
                Select Case dispersione_INV.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PARETE_DISPERDENTE, clProprietaProgetto.E_TIPO_STRUTTURA.VUOTO_PER_PIENO, clProprietaProgetto.E_TIPO_STRUTTURA.CASSONETTO_AVVOLGIBILE, clProprietaProgetto.E_TIPO_STRUTTURA.PORTA, clProprietaProgetto.E_TIPO_STRUTTURA.BOX_SU_CANTINA
                        If dispersione_INV.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.ORIZZONTALE).ToUpper Or dispersione_INV.Verso.ToUpper = VERSO_DaEnumAStringa(clGlobal.E_VERSO.INCLINATO_0).ToUpper Then
                            condizioneValida = True
                        End If
                    Case Else

                End Select
            End If
            '°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°°


            If condizioneValida Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                ' Each new row is styled rigaBIANCAStyle from A to N.
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                'codice-ZNR_SERRA
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione_INV.Codice
                'codice-dispersione
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispersione_INV.Elemento_Disperdente
                nCol += 1

                'scriviamo i 12 MESI
                For mese As Int16 = 0 To 11

                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    If MeseOK(mese) Then
                        ' boolRISC True writes Qr_Risc_2013, False writes Qr_Raff_2013, for the
                        ' same month index.
                        If boolRISC Then
                            sheet.Range(Cella).Number = dispersione_INV.OutINV.Qr_Risc_2013(mese)
                        Else
                            sheet.Range(Cella).Number = dispersione_INV.OutINV.Qr_Raff_2013(mese)
                        End If
                    Else
                        ' Months rejected by MeseOK show "-".
                        sheet.Range(Cella).Text = "-"
                    End If

                    nCol += 1

                Next

                ' Advances only after a written row.
                nRiga += 1

            End If

        Next  'ciclo sulle dispersioni della ZNR o serra


        'scrivo la riga del TOTALE
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' The total row uses the bold style across A to N. It is inserted even when no dispersion
        ' rows were written.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        ' The label goes in column B so that the monthly totals start in column C and line up with
        ' the data rows above.
        nCol = 2
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "TOTALE"
        nCol += 1

        'scriviamo i 12 MESI
        For mese As Int16 = 0 To 11

            Cella = XLS_AggiornaCella(nCol, nRiga)

            If MeseOK(mese) Then
                If boolRISC Then
                    ' Totals come from the zone-level outINV_ZNR_Serra results, not from adding up
                    ' the rows. Dispersions filtered out above may still be counted in them.
                    sheet.Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Qr_Risc_2013(mese)
                Else
                    sheet.Range(Cella).Number = ZNR_SERRA.outINV_ZNR_Serra.Qr_Raff_2013(mese)
                End If
            Else
                ' Months rejected by MeseOK show "-" in the total row as well.
                sheet.Range(Cella).Text = "-"
            End If

            nCol += 1

        Next

        ' Moves past the total row before the closing blank row is inserted.
        nRiga += 1

        'scrivo una riga vuota finale
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Closing blank row styled Normale.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")

        ' Leaves nRiga after the blank row, ready for whatever is written next.
        nRiga += 1
    End Sub


#End Region

End Class

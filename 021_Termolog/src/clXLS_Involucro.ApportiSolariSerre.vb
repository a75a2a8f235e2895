' Writes solar-gain tables for bordering zones into worksheets of an XlsIO workbook: opaque and
' glazed elements of zones where EUnaZNR_CheConsideraApportiSolari holds or of zones where
' EUnaSerraSolare holds (chosen by boolZNR), plus heated-zone rooms with windows marked
' Verso_SerraSolare. Each entry method picks a worksheet by a fixed index plus nSheets_RunTime,
' writes the title and then calls its section writers in order. A section writer finds a bracketed
' tag cell, clears it, records the template block it heads, and for each qualifying zone writes a
' header before handing off to a row writer. All steps share class fields (sheet, nRiga, nCol,
' Cella, letteraFINE, the range bounds), so the row cursor left by one step is where the next one
' starts.
Imports TERMOLOG.Archivi.Edificio
Imports syncfusion.XlsIO
Imports TERMOLOG.Archivi

Partial Public Class clXLS_Involucro

    Inherits Termolog.clXLS_Base

    ''' <summary>
    ''' Builds one block per zone that has at least one included opaque element (roof, floor or
    ''' wall), using the template headed by the [LogAreaCaptazioneEffettiva] tag on the current
    ''' sheet; sheet must already be set by the caller.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZNR_SERRE_CaptazioneEffettiva(ByVal boolZNR As Boolean)
        ' Any failing statement is skipped and the method carries on, so a missing tag or a bad
        ' value leaves the cell or field unchanged rather than aborting the export.
        On Error Resume Next

        Dim nI As Integer
        Dim ZNR_SERRA As Archivi.Edificio.clZonaConfinante
        Dim Descrizione As String

        ' The template block is 8 columns by 3 rows, matching the eight values the row writer puts
        ' on each element row.
        nColonneRange = 8
        nRigheRange = 3
        'SETTAGGI:
        Dim ritrovato As IRange
        ' If the tag is not found and the lookup yields Nothing, the two reads below fail and are
        ' skipped, so nCol_LOG and nRiga_LOG keep whatever values they held before.
        ritrovato = sheet.FindFirst("[LogAreaCaptazioneEffettiva]", ExcelFindType.Text)
        nCol_LOG = ritrovato.Column
        nRiga_LOG = ritrovato.Row
        'Azzera riga segnaposto:
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        ' The tag text is removed so it does not appear in the finished sheet; its cell is reused
        ' for the zone description.
        sheet.Range(Cella).Text = ""

        ' Chr(64 + n) turns a column number into a single letter, so this works only for columns 1
        ' to 26; for example nCol_LOG = 1 and nRiga_LOG = 10 give "A10".
        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ' Continuing the example, 1 + (8 - 1) = 8 gives "H" and 10 + (3 - 1) = 12, so the template
        ' block is A10:H12.
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        nI = 0
        ' boolZNR selects which kind of bordering zone is reported; a zone that fails the chosen
        ' test is skipped entirely.
        For Each ZNR_SERRA In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim ok As Boolean = False
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then ok = True
            Else
                If ZNR_SERRA.EUnaSerraSolare Then ok = True
            End If

            If ok Then
                'almeno una struttura deve essere inclusa:
                Dim Dispersione As clDispersione_11300
                Dim StrutturaTrovata As Boolean = False
                ' This pre-check applies the same type and inclusion test the row writer uses, so
                ' a header is written only when at least one row will follow it.
                For Each Dispersione In ZNR_SERRA.collDispersioni
                    Select Case Dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Copertura, clProprietaProgetto.E_TIPO_STRUTTURA.Pavimento, clProprietaProgetto.E_TIPO_STRUTTURA.Parete
                            If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(Dispersione) Then StrutturaTrovata = True : Exit For
                    End Select
                Next
                If StrutturaTrovata Then

                    Descrizione = ZNR_SERRA.Descrizione

                    ' From the second written zone on, the template block is copied before
                    ' writing; nI counts only zones actually written, not zones visited.
                    If nI > 0 Then Me.XLS_CopiaRange()
                    nCol = nCol_LOG
                    ' The header is written at the tag position on every pass, and the rows start
                    ' nRigheRange rows below it.
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Descrizione

                    nRiga += nRigheRange

                    ' The row writer advances nRiga past its own rows and the trailing blank row.
                    Call XLS_ApportiSolari_Opache_ZNR_SERRE_CaptazioneEffettiva_RigheTabella(nColonneRange, ZNR_SERRA)
                    nI += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts one formatted row per included roof, floor or wall of the zone, starting at the
    ''' current nRiga, and ends with a blank separator row.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZNR_SERRE_CaptazioneEffettiva_RigheTabella(ByVal nColonneTabella As Integer, _
                                                                                    ByRef ZNR_SERRA As Archivi.Edificio.clZonaConfinante)

        On Error Resume Next

        Dim Dispersione As clDispersione_11300

        ' Last column letter of the row style range; 8 columns give "H", so rows are styled over A
        ' to H.
        letteraFINE = Chr(64 + nColonneTabella)

        For Each Dispersione In ZNR_SERRA.collDispersioni

            Dim Inserisci As Boolean = False

            Select Case Dispersione.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.Copertura, clProprietaProgetto.E_TIPO_STRUTTURA.Pavimento, clProprietaProgetto.E_TIPO_STRUTTURA.Parete
                    If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(Dispersione) Then Inserisci = True
            End Select

            If Inserisci Then

                ' Values always start in column A, whatever column the tag sat in.
                nCol = 1
                ' Inserting rather than overwriting pushes the content below down, so later
                ' template parts stay below the growing table.
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                'Codice:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Codice
                nCol += 1
                'Elemento disperdente:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Elemento_Disperdente
                nCol += 1
                'Area netta:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.AreaNetta
                nCol += 1
                'Asol:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' AlfaSol, Sfi and the last column all read element 0 of their arrays, a single
                ' value per element rather than a monthly series.
                sheet.Range(Cella).Number = Dispersione.OutINV.AlfaSol(0)
                nCol += 1
                'Rse:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.OutINV.Rse
                nCol += 1
                'U:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.U
                nCol += 1
                'Sfi:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.OutINV.Sfi(0)

                nCol += 1
                'Fsh:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' boolRISC chooses between the heating and the cooling array for the last column.
                If boolRISC Then
                    sheet.Range(Cella).Number = Dispersione.OutINV.ASol_Risc(0)
                Else
                    sheet.Range(Cella).Number = Dispersione.OutINV.ASol_Raff(0)
                End If
                nCol += 1

                nRiga += 1

            End If
        Next

        'Riga VUOTA:
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' The separator row gets the "Normale" style over the same columns, and nRiga then points
        ' just past it.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")
        nRiga += 1

    End Sub

    ''' <summary>
    ''' Same block scheme for glazed elements (Infisso), writing the monthly solar gains of each
    ''' window under the [LogApportiSolariSuperficieOpaca] tag.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZNR_SERRE_SuperficieOpaca(ByVal boolZNR As Boolean)

        On Error Resume Next

        Dim nI As Integer
        Dim ZNR_SERRA As Archivi.Edificio.clZonaConfinante
        Dim Descrizione As String

        ' 16 columns: code, element, beta, gamma and twelve months (4 + 12 = 16).
        nColonneRange = 16
        nRigheRange = 3
        'SETTAGGI:
        Dim ritrovato As IRange
        ' The block bounds are computed exactly as in the opaque version; with the tag in A10 the
        ' template becomes A10:P12.
        ritrovato = sheet.FindFirst("[LogApportiSuperficieOpaca]", ExcelFindType.Text)
        nCol_LOG = ritrovato.Column
        nRiga_LOG = ritrovato.Row
        'Azzera riga segnaposto:
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        nI = 0
        For Each ZNR_SERRA In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim ok As Boolean = False
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then ok = True
            Else
                If ZNR_SERRA.EUnaSerraSolare Then ok = True
            End If

            If ok Then
                Dim Dispersione As clDispersione_11300
                Dim StrutturaTrovata As Boolean = False
                For Each Dispersione In ZNR_SERRA.collDispersioni
                    Select Case Dispersione.tipoStrutt
                        ' Only window elements count here, with the same inclusion test used for
                        ' the opaque elements of these zones.
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Infisso
                            If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(Dispersione) Then StrutturaTrovata = True : Exit For
                    End Select
                Next
                If StrutturaTrovata Then

                    Descrizione = ZNR_SERRA.Descrizione

                    If nI > 0 Then Me.XLS_CopiaRange()
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Descrizione

                    nRiga += nRigheRange

                    ' Passes nColonneRange so the row styling spans all 16 columns.
                    Call XLS_ApportiSolari_Serramenti_ZNR_SERRE_SuperficieOpaca_RigheTabella(nColonneRange, ZNR_SERRA)
                    nI += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one row per included window of the zone, with the monthly Qsol values for heating or
    ''' cooling.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZNR_SERRE_SuperficieOpaca_RigheTabella(ByVal nColonneTabella As Integer, _
                                                                                    ByRef ZNR_SERRA As Archivi.Edificio.clZonaConfinante)

        On Error Resume Next

        Dim Dispersione As clDispersione_11300

        ' 16 columns give "P" as the last styled column.
        letteraFINE = Chr(64 + nColonneTabella)

        For Each Dispersione In ZNR_SERRA.collDispersioni

            Dim Inserisci As Boolean = False

            Select Case Dispersione.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.Infisso
                    If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(Dispersione) Then Inserisci = True
            End Select

            If Inserisci Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                'Codice:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Codice
                nCol += 1
                'Elemento disperdente:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Elemento_Disperdente
                nCol += 1
                'B:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.beta
                nCol += 1
                'G:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.gamma
                nCol += 1

                'MESI:
                Dim Mese As Short
                ' Months are indexed 0 to 11; each month occupies one column after the four fixed
                ' ones.
                For Mese = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' A month rejected by MeseOK gets "-" instead of a number, so the column count
                    ' stays at 12 either way.
                    If MeseOK(Mese) Then
                        If boolRISC Then
                            sheet.Range(Cella).Number = Dispersione.OutINV.Qsol_Risc(Mese)
                        Else
                            sheet.Range(Cella).Number = Dispersione.OutINV.Qsol_Raff(Mese)
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next

        'Riga VUOTA:
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Blank separator row, as in the opaque row writer.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")
        nRiga += 1

    End Sub

    ''' <summary>
    ''' Entry point for the opaque-element sheet: sheet 17 + nSheets_RunTime when boolZNR is true,
    ''' otherwise 23 + nSheets_RunTime.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZNR_SERRE(ByVal boolZNR As Boolean)
        On Error Resume Next

        ' The same string is shown on the form and used as the sheet title.
        Dim stato As String = "Apporti solari sulle strutture opache delle zone confinanti"
        Me.frm.Avanza(1)
        Me.frm.Stato = stato

        ' With nSheets_RunTime = 2, for example, boolZNR selects sheet 19 and the other case sheet
        ' 25.
        If boolZNR Then
            sheet = workbook.Worksheets.Item(17 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets.Item(23 + nSheets_RunTime)
        End If

        XLS_Titolo_Generico(stato)

        ' The order matters because both writers move the shared nRiga and rely on sheet set just
        ' above.
        Call XLS_ApportiSolari_Opache_ZNR_SERRE_CaptazioneEffettiva(boolZNR)
        Call XLS_ApportiSolari_Opache_ZNR_SERRE_SuperficieOpaca(boolZNR)

    End Sub

    ''' <summary>
    ''' Window version of the effective-capture section: a window counts if it is marked
    ''' Verso_SerraSolare or passes the ZR inclusion test for the current project and season.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZNR_SERRE_CaptazioneEffettiva(ByVal boolZNR As Boolean)

        On Error Resume Next
        Dim nI As Integer
        Dim ZNR_SERRA As Archivi.Edificio.clZonaConfinante
        Dim Descrizione As String
        ' 16 columns: code, element, net area, Ff_2013 and twelve monthly values.
        nColonneRange = 16
        nRigheRange = 3
        'SETTAGGI:
        Dim ritrovato As IRange
        ' Same tag text as the opaque version; the entry methods point sheet at a different
        ' worksheet, so each search runs on its own sheet.
        ritrovato = sheet.FindFirst("[LogAreaCaptazioneEffettiva]", ExcelFindType.Text)
        nCol_LOG = ritrovato.Column
        nRiga_LOG = ritrovato.Row
        'Azzera riga segnaposto:
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        nI = 0
        For Each ZNR_SERRA In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Dim ok As Boolean = False
            If boolZNR Then
                If ZNR_SERRA.EUnaZNR_CheConsideraApportiSolari Then ok = True
            Else
                If ZNR_SERRA.EUnaSerraSolare Then ok = True
            End If

            If ok Then
                Dim Dispersione As clDispersione_11300
                Dim StrutturaTrovata As Boolean = False
                For Each Dispersione In ZNR_SERRA.collDispersioni
                    Select Case Dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Infisso
                            ' OrElse skips the ZR test when the window already faces the
                            ' greenhouse, matching the order used in the row writer.
                            If Dispersione.Verso_SerraSolare OrElse clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(Me.progettoCorrente, Dispersione, boolRISC) Then StrutturaTrovata = True : Exit For
                    End Select
                Next
                If StrutturaTrovata Then

                    Descrizione = ZNR_SERRA.Descrizione

                    If nI > 0 Then Me.XLS_CopiaRange()
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Descrizione
                    nRiga += nRigheRange

                    ' The row writer applies the same two-way test, so the header and the rows
                    ' agree on which windows appear.
                    Call XLS_ApportiSolari_Serramenti_ZNR_SERRE_CaptazioneEffettiva_RigheTabella(nColonneRange, ZNR_SERRA)
                    nI += 1
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes one row per qualifying window with area, Ff_2013 and the monthly ASol values for
    ''' heating or cooling.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZNR_SERRE_CaptazioneEffettiva_RigheTabella(ByVal nColonneTabella As Integer, _
                                                                                        ByRef ZNR_SERRA As Archivi.Edificio.clZonaConfinante)
        On Error Resume Next
        Dim Dispersione As clDispersione_11300

        letteraFINE = Chr(64 + nColonneTabella)

        For Each Dispersione In ZNR_SERRA.collDispersioni

            Dim Inserisci As Boolean = False

            Select Case Dispersione.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.Infisso

                    ' Windows facing the greenhouse are always listed, without calling the ZR
                    ' inclusion test.
                    If Dispersione.Verso_SerraSolare Then
                        'dispersori verso la serra
                        Inserisci = True
                    Else
                        ' For other windows, boolRISC is passed so inclusion can differ between
                        ' the heating and cooling reports.
                        If clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(Me.progettoCorrente, Dispersione, boolRISC) Then Inserisci = True
                    End If
            End Select

            If Inserisci Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                'Codice:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Codice
                nCol += 1
                'Elemento disperdente:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Dispersione.Elemento_Disperdente
                nCol += 1


                'Area netta:
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Dispersione.AreaNetta
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Ff_2013 is written as a single value, in the fourth column.
                sheet.Range(Cella).Number = Dispersione.OutINV.Ff_2013
                nCol += 1

                Dim Mese As Short
                ' Months 0 to 11 fill columns 5 to 16; months rejected by MeseOK show "-".
                For Mese = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(Mese) Then
                        If boolRISC Then
                            sheet.Range(Cella).Number = Dispersione.OutINV.ASol_Risc(Mese)
                        Else
                            sheet.Range(Cella).Number = Dispersione.OutINV.ASol_Raff(Mese)
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"

                    End If
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next

        'Riga VUOTA:
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        ' Blank separator row closing this zone's table.
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")
        nRiga += 1

    End Sub
    ''' <summary>
    ''' Entry point for the window sheet: sheet 19 + nSheets_RunTime when boolZNR is true, otherwise
    ''' 25 + nSheets_RunTime.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZNR_SERRE(ByVal boolZNR As Boolean)
        On Error Resume Next

        Dim stato As String = "Apporti solari sulle strutture trasparenti delle zone confinanti"
        Me.frm.Avanza(1)
        Me.frm.Stato = stato

        If boolZNR Then
            sheet = workbook.Worksheets.Item(19 + nSheets_RunTime)
        Else
            sheet = workbook.Worksheets.Item(25 + nSheets_RunTime)
        End If

        XLS_Titolo_Generico(stato)

        ' Effective capture comes first, then monthly gains; both reuse the shared nRiga cursor on
        ' this sheet.
        Call XLS_ApportiSolari_Serramenti_ZNR_SERRE_CaptazioneEffettiva(boolZNR)
        Call XLS_ApportiSolari_Serramenti_ZNR_SERRE_SuperficieOpaca(boolZNR)

    End Sub

    ''' <summary>
    ''' Writes one block per room of a heated zone that has at least one window marked
    ''' Verso_SerraSolare, under the [LogVsSerre] tag.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZR_VsSerre()
        On Error Resume Next

        Dim nI As Integer
        Dim Locale As clLocale_11300
        Dim ZonaRiscaldata As clZonaRiscaldata_11300
        Dim StringaFinale As String

        ' The template block is 18 columns wide, so letter arithmetic still stays within A to R.
        nColonneRange = 18
        nRigheRange = 3
        'SETTAGGI:
        Dim ritrovato As IRange
        ritrovato = sheet.FindFirst("[LogVsSerre]", ExcelFindType.Text)
        nCol_LOG = ritrovato.Column
        nRiga_LOG = ritrovato.Row
        'Azzera riga segnaposto:
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        primaCella_Range_SOURCE = Chr(64 + nCol_LOG) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr(64 + (nCol_LOG + (nColonneRange - 1))) & (nRiga_LOG + (nRigheRange - 1)).ToString

        nI = 0
        ' Blocks are per room, not per zone: a zone with two qualifying rooms yields two blocks.
        For Each ZonaRiscaldata In involucroCalcolato.ZoneRiscaldate_INV
            For Each Locale In ZonaRiscaldata.collLocali
                Dim ok As Boolean = False

                Dim Dispersione As clDispersione_11300

                For Each Dispersione In Locale.collDispersioni
                    Select Case Dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.Infisso
                            ' One window facing the greenhouse is enough to list the room; the
                            ' loop stops at the first one.
                            If Dispersione.Verso_SerraSolare Then ok = True : Exit For
                    End Select
                Next

                If ok Then

                    ' Header joins the unit name, zone and room, e.g. "UI1 - Zona A - Soggiorno";
                    ' the unit is looked up by the zone's GUID_UI.
                    StringaFinale = Edificio.GetUnitàImmobiliare(ZonaRiscaldata.GUID_UI).Nome & " - " & ZonaRiscaldata.Descrizione & " - " & Locale.Descrizione

                    ' As in the other sections, the template is copied only from the second
                    ' written room on.
                    If nI > 0 Then Me.XLS_CopiaRange()
                    nCol = nCol_LOG
                    nRiga = nRiga_LOG
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = StringaFinale
                    nRiga += nRigheRange

                    ' The room is passed as the row source instead of a bordering zone.
                    Call XLS_ApportiSolari_Serramenti_ZR_VsSerre_RigheTabella(nColonneRange, Locale)
                    nI += 1
                End If
            Next
        Next

    End Sub

End Class

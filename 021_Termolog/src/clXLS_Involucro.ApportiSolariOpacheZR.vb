' Fills the worksheet on solar gains through opaque structures of heated zones, and writes a
' monthly table of window contributions towards sunspaces. XLS_ApportiSolari_Opache_ZR selects the
' sheet and runs three sections in turn: effective capture area, solar gain on the opaque surface,
' and contributions towards sunspaces. Each section finds a text marker and records a template
' block of nRigheRange rows by nColonneRange columns starting there. Then, for each room of each
' heated zone that has a qualifying dispersion, it writes a room heading and calls its
' _RigheTabella routine. The routines share the class fields sheet, nCol, nRiga, Cella and
' letteraFINE, so a table's rows are inserted wherever the section left nRiga.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Moduli
Imports TERMOLOG.Moduli.XLS
Imports TERMOLOG.Strumenti
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.XlsIO
Imports TERMOLOG.XCAD2D
Imports System.Web
Imports TERMOLOG.importatoreXMLV5

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    ''' <summary>
    ''' Writes one row per window (FINESTRA) of the room that faces a sunspace, starting at the
    ''' shared nRiga and leaving nRiga just past a trailing separator row. Columns are A code, B
    ''' element, C orientation, D blank, E beta, F gamma, and G to R for months 0 to 11, which is 18
    ''' columns. boolRISC chooses the heating or the cooling contribution series.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Serramenti_ZR_VsSerre_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        ' With On Error Resume Next, a statement that fails is skipped and the export continues
        ' with the next one.
        On Error Resume Next

        ' Chr(64 + n) turns a column count from 1 to 26 into its letter; for example, 18 gives
        ' Chr(82), "R", which is the right edge of the row style range.
        letteraFINE = Chr((64 + nColonneTabella))

        For Each dispo As clDispersione_11300 In locale.collDispersioni
            Dim boolR As Boolean = False

            Select Case dispo.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    If dispo.Verso_SerraSolare = True Then
                        boolR = True
                    End If
            End Select
            If boolR = True Then

                nCol = 1
                ' Inserting at nRiga pushes everything below down one row and copies the format of
                ' the row above. The style is then set across columns A to letteraFINE.
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Elemento_Disperdente

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Verso

                ' Moves two columns, so beta lands in column 5 (E) and column D stays empty.
                nCol += 2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.beta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.gamma

                nCol += 1
                Dim jmese As Short
                ' The twelve months, indices 0 to 11, fill consecutive columns. A month that
                ' MeseOK rejects gets "-" instead of a number, so the later columns stay aligned.
                For jmese = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(jmese) Then
                        If boolRISC Then
                            sheet.Range(Cella).Number = dispo.OutINV.contributo_Sis_i_Risc(jmese)
                        Else
                            sheet.Range(Cella).Number = dispo.OutINV.contributo_Sis_i_Raff(jmese)
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1
                Next

                ' Only rows that are actually written advance nRiga, so excluded dispersions leave
                ' no gaps.
                nRiga += 1
            End If
        Next

        ' After the last row, one more row is inserted with the "Normale" style to separate this
        ' table from what follows. This happens even when no dispersion matched.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")

        nRiga += 1

    End Sub
    ''' <summary>
    ''' Builds the section for contributions towards sunspaces: an 18-column, 3-row template block
    ''' under the "[LogVsSerre]" marker. A room qualifies when any of its paretePerimetrale_Opaca,
    ''' Vetro_Singolo or SerraSolare dispersions has Verso_SerraSolare set. Its row routine applies
    ''' the same test, so each printed heading gets at least one row.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_VsSerre()

        On Error Resume Next

        nColonneRange = 18
        nRigheRange = 3

        ' The marker is located by search because rows inserted earlier shift the template content
        ' down. Its cell is then cleared so the marker text does not remain in the output.
        Dim r As IRange = sheet.FindFirst("[LogVsSerre]", ExcelFindType.Text)
        nCol_LOG = r.Column
        nRiga_LOG = r.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        'qui definisco il range sorgente
        primaCella_Range_SOURCE = Chr((64 + nCol_LOG)) & nRiga_LOG.ToString
        ' With the marker at column 2, row 10, the source range runs from "B10" to Chr(64+2+17) =
        ' "S" and row 10+3-1, that is "S12".
        ultimaCella_Range_SOURCE = Chr((64 + (nCol_LOG + nColonneRange - 1))) & (nRiga_LOG + nRigheRange - 1).ToString

        ' i counts the rooms already written in this section. Only the first room writes into the
        ' template block without XLS_CopiaRange being called first.
        Dim i As Integer = 0


        For Each zona As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In zona.collLocali


                Dim boolStampaLocale As Boolean = False
                ' Exit For stops at the first qualifying dispersion, because one is enough to
                ' print the room.
                For Each dispersione As clDispersione_11300 In locale.collDispersioni
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                            If dispersione.Verso_SerraSolare Then
                                boolStampaLocale = True
                                Exit For
                            End If
                    End Select
                Next

                If boolStampaLocale = True Then

                    Dim NOMElocale As String
                    ' The heading joins the unit name, looked up from the zone's GUID_UI, with the
                    ' zone description and the room description, separated by " - ".
                    NOMElocale = Edificio.GetUnitàImmobiliare(zona.GUID_UI).Nome & " - " & zona.Descrizione & " - " & locale.Descrizione

                    If i > 0 Then
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = NOMElocale

                    ' Moves past the 3 template rows, so this room's data rows are inserted just
                    ' below the block.
                    nRiga += nRigheRange

                    XLS_ApportiSolari_Opache_ZR_VsSerre_RigheTabella(nColonneRange, locale)

                    i += 1
                End If


            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes rows for the same dispersions the caller tested. Columns are A code, B element, C
    ''' orientation, D blank, E beta, F gamma, and G to R for the monthly contributo_Sis_e. Unlike
    ''' the window routine above, the monthly values do not depend on boolRISC.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_VsSerre_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        On Error Resume Next

        letteraFINE = Chr((64 + nColonneTabella))

        For Each dispo As clDispersione_11300 In locale.collDispersioni
            Dim boolR As Boolean = False

            Select Case dispo.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                    If dispo.Verso_SerraSolare = True Then
                        boolR = True
                    End If
            End Select
            If boolR = True Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Elemento_Disperdente

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Verso

                nCol += 2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.beta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.gamma

                nCol += 1
                Dim jmese As Short
                For jmese = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(jmese) Then
                        sheet.Range(Cella).Number = dispo.OutINV.contributo_Sis_e(jmese)
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next

        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")

        nRiga += 1

    End Sub

    ''' <summary>
    ''' Builds the 16-column section under "[LogApportiSuperficieOpaca]". A room qualifies when
    ''' ApportoSolare_dispersioneDiZR_Possibile_e_Incluso accepts one of its opaque walls, single
    ''' glazings or sunspaces, given the current project and the heating or cooling mode in
    ''' boolRISC.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_SuperficieOpaca()

        On Error Resume Next

        nColonneRange = 16
        nRigheRange = 3

        Dim r As IRange = sheet.FindFirst("[LogApportiSuperficieOpaca]", ExcelFindType.Text)
        nCol_LOG = r.Column
        nRiga_LOG = r.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        'qui definisco il range sorgente
        primaCella_Range_SOURCE = Chr((64 + nCol_LOG)) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr((64 + (nCol_LOG + nColonneRange - 1))) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0


        For Each zona As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In zona.collLocali


                Dim boolStampaLocale As Boolean = False
                For Each dispersione As clDispersione_11300 In locale.collDispersioni
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                            ' This is the same test the row routine uses, so a room printed here
                            ' always has at least one data row.
                            If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC) Then
                                boolStampaLocale = True
                                Exit For
                            End If
                    End Select
                Next

                If boolStampaLocale = True Then

                    Dim NOMElocale As String
                    NOMElocale = Edificio.GetUnitàImmobiliare(zona.GUID_UI).Nome & " - " & zona.Descrizione & " - " & locale.Descrizione

                    If i > 0 Then
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = NOMElocale

                    nRiga += nRigheRange

                    XLS_ApportiSolari_Opache_ZR_SuperficieOpaca_RigheTabella(nColonneRange, locale)

                    i += 1
                End If


            Next
        Next

    End Sub
    ''' <summary>
    ''' This table has no orientation column and no skipped column: A code, B element, C beta, D
    ''' gamma, and E to P for the months. That makes 4 + 12 = 16 columns, matching nColonneRange and
    ''' the letter "P" in letteraFINE.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_SuperficieOpaca_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        On Error Resume Next

        letteraFINE = Chr((64 + nColonneTabella))

        For Each dispo As clDispersione_11300 In locale.collDispersioni
            Dim boolR As Boolean = False

            Select Case dispo.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                    If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispo, boolRISC) Then
                        boolR = True
                    End If
            End Select
            If boolR = True Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Elemento_Disperdente

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.beta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.gamma

                nCol += 1
                Dim jmese As Short
                For jmese = 0 To 11
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If MeseOK(jmese) Then
                        ' boolRISC picks the heating or the cooling monthly solar gain. A month
                        ' that MeseOK rejects still shows "-".
                        If boolRISC Then
                            sheet.Range(Cella).Number = dispo.OutINV.Qsol_Risc(jmese)
                        Else
                            sheet.Range(Cella).Number = dispo.OutINV.Qsol_Raff(jmese)
                        End If
                    Else
                        sheet.Range(Cella).Text = "-"
                    End If
                    nCol += 1
                Next

                nRiga += 1
            End If
        Next

        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")

        nRiga += 1

    End Sub

    ''' <summary>
    ''' Builds the 10-column section under "[LogAreaCaptazioneEffettiva]". Its room test combines
    ''' the other two: a dispersion facing a sunspace counts directly, and any other one must pass
    ''' ApportoSolare_dispersioneDiZR_Possibile_e_Incluso.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_CaptazioneEffettiva()

        On Error Resume Next

        nColonneRange = 10
        nRigheRange = 3

        Dim r As IRange = sheet.FindFirst("[LogAreaCaptazioneEffettiva]", ExcelFindType.Text)
        nCol_LOG = r.Column
        nRiga_LOG = r.Row
        Cella = XLS_AggiornaCella(nCol_LOG, nRiga_LOG)
        sheet.Range(Cella).Text = ""

        'qui definisco il range sorgente
        primaCella_Range_SOURCE = Chr((64 + nCol_LOG)) & nRiga_LOG.ToString
        ultimaCella_Range_SOURCE = Chr((64 + (nCol_LOG + nColonneRange - 1))) & (nRiga_LOG + nRigheRange - 1).ToString

        Dim i As Integer = 0


        For Each zona As clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            For Each locale As clLocale_11300 In zona.collLocali


                Dim boolStampaLocale As Boolean = False
                For Each dispersione As clDispersione_11300 In locale.collDispersioni
                    Select Case dispersione.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                            If dispersione.Verso_SerraSolare Then
                                boolStampaLocale = True
                                Exit For
                            Else
                                ' This is reached only when Verso_SerraSolare is false, so the
                                ' inclusion check never runs for sunspace-facing dispersions.
                                If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispersione, boolRISC) Then
                                    boolStampaLocale = True
                                    Exit For
                                End If
                            End If
                    End Select
                Next

                If boolStampaLocale = True Then

                    Dim NOMElocale As String
                    NOMElocale = Edificio.GetUnitàImmobiliare(zona.GUID_UI).Nome & " - " & zona.Descrizione & " - " & locale.Descrizione

                    If i > 0 Then
                        XLS_CopiaRange()
                    End If

                    nCol = nCol_LOG
                    nRiga = nRiga_LOG

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = NOMElocale

                    nRiga += nRigheRange

                    XLS_ApportiSolari_Opache_ZR_CaptazioneEffettiva_RigheTabella(nColonneRange, locale)

                    i += 1
                End If


            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes one row per qualifying dispersion with single values instead of monthly series.
    ''' Columns are A code, B element, C orientation, D blank, E net area, F AlfaSol(0), G Rse, H U,
    ''' I Sfi(0) and J capture area. J is column 10, which matches letteraFINE.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR_CaptazioneEffettiva_RigheTabella(nColonneTabella As Integer, ByRef locale As clLocale_11300)

        On Error Resume Next

        letteraFINE = Chr((64 + nColonneTabella))

        For Each dispo As clDispersione_11300 In locale.collDispersioni
            Dim boolR As Boolean = False

            Select Case dispo.tipoStrutt
                Case clProprietaProgetto.E_TIPO_STRUTTURA.paretePerimetrale_Opaca,
                             clProprietaProgetto.E_TIPO_STRUTTURA.Vetro_Singolo,
                             clProprietaProgetto.E_TIPO_STRUTTURA.SerraSolare
                    If dispo.Verso_SerraSolare = True Then
                        boolR = True
                    Else
                        If ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispo, boolRISC) Then
                            boolR = True
                        End If
                    End If
            End Select
            If boolR = True Then

                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Elemento_Disperdente

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = dispo.Verso

                nCol += 2
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.AreaNetta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Only index 0 is printed from the AlfaSol and Sfi series.
                sheet.Range(Cella).Number = dispo.OutINV.AlfaSol(0)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.OutINV.Rse

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.U

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = dispo.OutINV.Sfi(0)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' boolRISC selects the heating or the cooling capture area, again at index 0.
                If boolRISC Then
                    sheet.Range(Cella).Number = dispo.OutINV.ASol_Risc(0)
                Else
                    sheet.Range(Cella).Number = dispo.OutINV.ASol_Raff(0)
                End If

                nCol += 1

                nRiga += 1
            End If
        Next

        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatAsBefore)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles.Item("Normale")

        nRiga += 1

    End Sub

    ''' <summary>
    ''' Entry point for this sheet: it selects the worksheet, writes the title, then runs the three
    ''' sections. Each section inserts rows below its own marker, which moves any later content
    ''' down, so each one looks up its marker only when it starts.
    ''' </summary>
    Private Sub XLS_ApportiSolari_Opache_ZR()

        On Error Resume Next

        ' The same title text is passed to frm.Stato and used as the sheet heading.
        Dim nOmeFoglio As String = "Apporti solari sulle strutture opache delle zone riscaldate"
        frm.Avanza(1)
        frm.Stato = nOmeFoglio

        ' The worksheet index is 6 plus the offset held in nSheets_RunTime.
        sheet = workbook.Worksheets(6 + nSheets_RunTime)
        XLS_Titolo_Generico(nOmeFoglio)

        ' Runs first, so its rows are inserted before the other two sections search for their
        ' markers.
        XLS_ApportiSolari_Opache_ZR_CaptazioneEffettiva()

        XLS_ApportiSolari_Opache_ZR_SuperficieOpaca()

        XLS_ApportiSolari_Opache_ZR_VsSerre()

    End Sub

End Class

' Fills a Syncfusion XlsIO workbook template with the inputs and results computed by
' clCalcolo_CarichiEstivi and saves it as a new file. Stampa runs the calculation first and then
' writes up to three kinds of sheet: input tables on sheet 0, peak-load tables on sheet 1, and one
' copy of sheet 2 for each day of the chosen month. Before saving it deletes the sheets that were
' not requested. Every writer finds its place by searching for a bracketed tag such as
' [LogTabellaUI], inserts rows there and moves the shared cursors nRiga and nCol. The shared flags
' primo and boolRigaGRIGIA alternate white and grey row styles.
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports System.Runtime.InteropServices.Marshal
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.InteropServices
Imports Syncfusion.XlsIO
Imports Excel = Syncfusion.XlsIO
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi
Public Class clXLS_CarichiEstivi
    ''' <summary>
    ''' Four spaces put in front of Elemento_Disperdente in the transmission table when
    ''' Disperdente.tipo is 3, so those rows show indented.
    ''' </summary>
    Const spazio = "    "
    ''' <summary>
    ''' Built anew by each Stampa call and set back to Nothing when it ends. Every writer reads its
    ''' results (ZoneRiscaldate_conRAFF, the dictionaryUI_* maps, the outPRO_C_* sets), so the
    ''' writers only work while Stampa is running.
    ''' </summary>
    Dim istanzaProgetto_C As clCalcolo_CarichiEstivi = Nothing

    ''' <summary>
    ''' Building given to the constructor. It is passed to clCalcolo_CarichiEstivi and is also
    ''' walked directly, through UnitàImmobiliari and GetUnitàImmobiliare, to list units and fetch
    ''' their names.
    ''' </summary>
    Dim Edificio As TERMOLOG.Archivi.Edificio.Edificio

    ''' <summary>
    ''' Project whose settings shape the output: CarichiEstivi_mese (zero-based) picks the month,
    ''' CarichiEstivi_hStart and CarichiEstivi_hEnd bound the hourly rows, and Comune with
    ''' istanzaComune fill the header text.
    ''' </summary>
    Dim progettoCorrente As TERMOLOG.Archivi.clProgetto

    ''' <summary>
    ''' Folder that receives the saved workbook through nomeFile; it is also passed on to the
    ''' calculation object.
    ''' </summary>
    Dim folderTemp As String = ""

    ''' <summary>
    ''' Created in Stampa and disposed there, either after saving or right after a failed template
    ''' open.
    ''' </summary>
    Dim excelEngine As ExcelEngine
    Dim applicationIO As Excel.IApplication
    Dim workbook As Excel.IWorkbook
    ''' <summary>
    ''' Worksheet that every writer targets. Input, CaricoTermicoMax and the daily loop point it at
    ''' the right sheet before calling their helpers, which only write through this field.
    ''' </summary>
    Dim sheet As Excel.IWorksheet

    ''' <summary>
    ''' Shared striping state. A writer sets primo to True before its first row; that row gets the
    ''' white style and each later row flips boolRigaGRIGIA, so rows run white, grey, white. Total
    ''' rows flip it again without resetting it, so their shade continues from the table above.
    ''' </summary>
    Dim primo As Boolean
    Dim boolRigaGRIGIA As Boolean

    ''' <summary>
    ''' Shared 1-based cursors. The *_Locale and *_RigheTabella helpers start writing at whatever
    ''' nRiga their caller leaves and stop just past their own output, ready for the next block.
    ''' </summary>
    Dim nRiga As Integer = 1
    Dim nCol As Integer = 1
    ''' <summary>
    ''' Address of the cell being written. It is rebuilt from nCol and nRiga before each write.
    ''' </summary>
    Dim Cella As String = ""

    ''' <summary>
    ''' With 13 columns, Chr(64 + 13) gives "M". Each writer declares its own local letteraMAXfine
    ''' with its own table width, and that local hides this field inside the method.
    ''' </summary>
    Dim nMAXColonneTabella As Integer = 13
    Dim letteraMAXfine As String = Chr(64 + nMAXColonneTabella)

    ''' <summary>
    ''' The caller sets these flags before Stampa to choose which sheets are filled. Each set flag
    ''' adds to the progress step count, and each unset flag makes Stampa delete the matching
    ''' template sheet.
    ''' </summary>
    Public boolStampa_Input As Boolean = False
    Public boolStampa_CaricoTermicoMax As Boolean = False
    Public boolStampa_CaricoTermicoGiornoOra As Boolean = False

    ''' <summary>
    ''' Copied from Stampa's argument. It picks outPRO_C_Con_Accumulo or outPRO_C_Senza_Accumulo in
    ''' every result table and decides whether the fattoreAccumulo columns show a number or a dash.
    ''' </summary>
    Dim ConAccumulo As Boolean = False

    ''' <summary>
    ''' Template path and output path, both built in the constructor.
    ''' </summary>
    Dim nomeTemplate As String = ""
    Dim nomeFile As String = ""
    ''' <summary>
    ''' The caller can turn the progress window off. Stampa also forces it off when only one
    ''' progress step would be shown, and that change stays on the field afterwards.
    ''' </summary>
    Public mostraStato As Boolean = True
    ''' <summary>
    ''' Created only when mostraStato is True. Every step method checks the same flag before
    ''' touching it.
    ''' </summary>
    Dim frm As TERMOLOG.Strumenti.frmStatus
#Region "INPUT"
    ''' <summary>
    ''' Fills the machinery table at the [LogCarichiInterniMacchine] tag. A first pass counts rows:
    ''' a Locale with boolMacch_Assente set gets none, one with boolMacch_Analitica gets one row per
    ''' listaMacchinari entry, and any other gets one summary row. Example: a Locale with 3
    ''' machines, one marked absent and one non-analytic give 3 + 0 + 1 = 4 rows. The second pass
    ''' visits the Locales in the same order and writes exactly that many rows.
    ''' </summary>
    Private Sub Input_CarichiInterniMacchine()

        ' Any failing statement is skipped and execution carries on with the next one, so a
        ' problem in this table does not stop the tables written after it.
        On Error Resume Next

        ' The tag cell marks the table's first data row and first column. Reading Column and Row
        ' here fixes that anchor before any row is inserted.
        Dim oText As Excel.IRange = sheet.FindFirst("[LogCarichiInterniMacchine]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        Dim NumeroRighe As Integer = 0
        ' The counting pass must use the same flags as the writing pass below; otherwise the
        ' number of inserted rows would not match the number of rows written.
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.boolMacch_Assente = False Then
                    If Locale.boolMacch_Analitica Then
                        NumeroRighe += Locale.listaMacchinari.Count
                    Else
                        NumeroRighe += 1
                    End If
                End If
            Next
        Next

        ' Inserting NumeroRighe - 1 rows at the tag row pushes the tag row down, so the template
        ' row plus the new ones give exactly NumeroRighe rows. Example: tag at row 20 with 4 rows
        ' inserts 3 rows at 20 and moves the original row to 23; rows 20 to 23 are then written,
        ' and the last write overwrites the tag text. Anything below shifts down, which later
        ' FindFirst calls take into account.
        If NumeroRighe > 1 Then sheet.InsertRow(nRigaTemp, NumeroRighe - 1)

        ' With no rows, "Assenti" overwrites the tag cell itself. Chr(64 + nColTemp) turns the
        ' column number into its letter, for example column 2 into "B", which covers columns 1 to
        ' 26 only.
        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"

        Else

            ' Writing starts on the first inserted row, which now sits where the tag was.
            nRiga = nRigaTemp

            ' primo restarts the white/grey alternation for this table.
            primo = True
            ' Stripes cover columns A to H (Chr(64 + 8)) wherever the tag column is.
            Dim letteraMAXfine As String = Chr(64 + 8)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    If Locale.boolMacch_Assente = False Then
                        If Locale.boolMacch_Analitica Then
                            For Each macca As Archivi.Edificio.clLocale_11300.STRUCT_MACCHINARI In Locale.listaMacchinari

                                'setto nColonna
                                nCol = nColTemp

                                ' The first row of the table is white and every later row flips
                                ' the shade, across machine rows and summary rows alike.
                                If primo Then
                                    boolRigaGRIGIA = False
                                    primo = False
                                Else


                                    If boolRigaGRIGIA = False Then
                                        boolRigaGRIGIA = True
                                    Else
                                        boolRigaGRIGIA = False
                                    End If

                                End If

                                If boolRigaGRIGIA Then
                                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                                Else
                                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                                End If

                                ' Columns from the tag column onward: unit name found by GUID_UI,
                                ' the Descrizione of the ZoneRiscaldate_conRAFF item, the Locale
                                ' description, an empty cell, a centred dash, the machine name,
                                ' then Potenza and Quantita as whole numbers.
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = UI.Descrizione
                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = Locale.Descrizione
                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = ""
                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = "-"
                                sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = macca.Macchina


                                nCol += 1

                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).NumberFormat = "#,##0"
                                sheet.Range(Cella).Number = macca.Potenza

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).NumberFormat = "#,##0"
                                sheet.Range(Cella).Number = macca.Quantita
                                nCol += 1

                                ' One row per machine. nCol is reset to nColTemp at the top of
                                ' each row, so every row starts at the tag column.
                                nRiga += 1

                            Next
                        Else



                            'setto nColonna
                            nCol = nColTemp

                            If primo Then
                                boolRigaGRIGIA = False
                                primo = False
                            Else


                                If boolRigaGRIGIA = False Then
                                    boolRigaGRIGIA = True
                                Else
                                    boolRigaGRIGIA = False
                                End If

                            End If

                            If boolRigaGRIGIA Then
                                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                            Else
                                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                            End If


                            'INSERT DATI 
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = UI.Descrizione

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = Locale.Descrizione

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            ' A centred bullet in the fourth column marks a Locale given by a
                            ' density value instead of a machine list. Stringa_Densita(False)
                            ' supplies that text, and the last three columns get centred dashes.
                            sheet.Range(Cella).Text = "•"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = Locale.Stringa_Densita(False)

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1

                            'INSERT DATI FINE 

                            'moveup cell
                            nRiga += 1

                        End If

                    End If

                Next

            Next

        End If
    End Sub
    ''' <summary>
    ''' Same two-pass layout as the machinery table, driven by boolIll_Assente, boolIll_Analitica
    ''' and listaIlluminazione. Analytic Locales give one row per lighting entry, with its Tipologia
    ''' text, Assorbimento and Quantita. Other Locales give one bullet row with
    ''' Stringa_Densita(True). The counting and writing passes must stay in step, because the
    ''' inserted rows are sized from the count.
    ''' </summary>
    Private Sub Input_CarichiInterniIlluminazione()

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogCarichiInterniIlluminazione]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        Dim NumeroRighe As Integer = 0


        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                ' Absent lighting is skipped in both passes. An analytic Locale with an empty
                ' listaIlluminazione also adds no row.
                If Locale.boolIll_Assente = False Then
                    If Locale.boolIll_Analitica Then
                        NumeroRighe += Locale.listaIlluminazione.Count
                    Else
                        NumeroRighe += 1
                    End If
                End If

            Next
        Next

        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"


        Else

            nRiga = nRigaTemp

            primo = True
            Dim letteraMAXfine As String = Chr(64 + 8)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                    If Locale.boolIll_Assente = False Then
                        If Locale.boolIll_Analitica Then
                            For Each macca As Archivi.Edificio.clLocale_11300.STRUCT_ILLUMINAZIONE In Locale.listaIlluminazione

                                'setto nColonna
                                nCol = nColTemp

                                If primo Then
                                    boolRigaGRIGIA = False
                                    primo = False
                                Else


                                    If boolRigaGRIGIA = False Then
                                        boolRigaGRIGIA = True
                                    Else
                                        boolRigaGRIGIA = False
                                    End If

                                End If

                                If boolRigaGRIGIA Then
                                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                                Else
                                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                                End If


                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = UI.Descrizione

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = Locale.Descrizione

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = ""

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).Text = "-"
                                sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                                nCol += 1
                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                ' Tipologia is turned into text by the shared
                                ' Stringa_TipologiaIlluminazione of clLocale_11300.
                                sheet.Range(Cella).Text = Archivi.Edificio.clLocale_11300.Stringa_TipologiaIlluminazione(macca.Tipologia)

                                nCol += 1

                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).NumberFormat = "#,##0"
                                sheet.Range(Cella).Number = macca.Assorbimento

                                nCol += 1

                                Cella = XLS_AggiornaCella(nCol, nRiga)
                                sheet.Range(Cella).NumberFormat = "#,##0"
                                sheet.Range(Cella).Number = macca.Quantita

                                nCol += 1

                                'INSERT DATI FINE 

                                'moveup cell
                                nRiga += 1

                            Next
                        Else



                            'setto nColonna
                            nCol = nColTemp

                            If primo Then
                                boolRigaGRIGIA = False
                                primo = False
                            Else


                                If boolRigaGRIGIA = False Then
                                    boolRigaGRIGIA = True
                                Else
                                    boolRigaGRIGIA = False
                                End If

                            End If

                            If boolRigaGRIGIA Then
                                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                            Else
                                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                            End If

                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = UI.Descrizione

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = Locale.Descrizione

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "•"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = Locale.Stringa_Densita(True)

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1
                            Cella = XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Text = "-"
                            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

                            nCol += 1

                            'INSERT DATI FINE 

                            'moveup cell
                            nRiga += 1

                        End If

                    End If

                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes one row per Locale of every ZoneRiscaldate_conRAFF item. Its numeric results are read
    ''' from outPRO_C_Con_Accumulo whatever ConAccumulo holds. The last columns depend on two flags:
    ''' boolSpecificaNPersone swaps indiceAffollamento and coeff_occ_Contemporaneita for NPersone,
    ''' and boolOccupazioneBreve shows coeff_occ_OccupazioneBreve. Stripes span columns A to J.
    ''' </summary>
    Private Sub Input_CarichiInterniOccupanti()

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogCarichiInterniOccupanti]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        Dim NumeroRighe As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            ' Every Locale gets a row here, so the count is simply the sum of the collLocali
            ' counts.
            NumeroRighe = NumeroRighe + UI.collLocali.Count
        Next

        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"


        Else

            nRiga = nRigaTemp

            primo = True
            Dim letteraMAXfine As String = Chr(64 + 10)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    'setto nColonna
                    nCol = nColTemp

                    If primo Then
                        boolRigaGRIGIA = False
                        primo = False
                    Else


                        If boolRigaGRIGIA = False Then
                            boolRigaGRIGIA = True
                        Else
                            boolRigaGRIGIA = False
                        End If

                    End If

                    If boolRigaGRIGIA Then
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                    Else
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                    End If

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = UI.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Stringa_TipoAttivita

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0"
                    sheet.Range(Cella).Number = Locale.outPRO_C_Con_Accumulo.Fi_int_sen_persona

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0"
                    sheet.Range(Cella).Number = Locale.outPRO_C_Con_Accumulo.Fi_int_lat_persona

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' When NPersone is specified, this cell gets a dash and the next cell gets
                    ' NPersone; otherwise this cell gets indiceAffollamento and the next a dash.
                    ' No NumberFormat is set for indiceAffollamento, so it shows in the format
                    ' that comes with the row style.
                    If Locale.boolSpecificaNPersone Then
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    Else
                        sheet.Range(Cella).Number = Locale.outPRO_C_Con_Accumulo.indiceAffollamento
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0"
                    If Locale.boolSpecificaNPersone Then
                        sheet.Range(Cella).Number = Locale.NPersone
                    Else
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' coeff_occ_OccupazioneBreve is shown with one decimal only when
                    ' boolOccupazioneBreve is set; otherwise the cell gets a centred dash.
                    If Locale.boolOccupazioneBreve Then
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = Locale.outPRO_C_Con_Accumulo.coeff_occ_OccupazioneBreve
                    Else
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    ' coeff_occ_Contemporaneita appears only when NPersone is not specified, the
                    ' same way as the indiceAffollamento column.
                    If Locale.boolSpecificaNPersone Then
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    Else
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = Locale.outPRO_C_Con_Accumulo.coeff_occ_Contemporaneita
                    End If

                    nCol += 1

                    'INSERT DATI FINE 

                    'moveup cell
                    nRiga += 1

                Next

            Next

        End If

    End Sub
    ''' <summary>
    ''' One row per Locale with PortataAria_Est, then TProgetto_C_PreRaff when boolPreRaff_ProgettoC
    ''' is set and Umidita_C_PreUm when boolPreUm_ProgettoC is set (dashes otherwise), and BF with
    ''' one decimal. Stripes span columns A to G.
    ''' </summary>
    Private Sub Input_AriaEsterna()
        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogAriaEsterna]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        Dim NumeroRighe As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            NumeroRighe = NumeroRighe + UI.collLocali.Count
        Next

        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"


        Else

            nRiga = nRigaTemp

            primo = True
            Dim letteraMAXfine As String = Chr(64 + 7)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    'setto nColonna
                    nCol = nColTemp

                    If primo Then
                        boolRigaGRIGIA = False
                        primo = False
                    Else


                        If boolRigaGRIGIA = False Then
                            boolRigaGRIGIA = True
                        Else
                            boolRigaGRIGIA = False
                        End If

                    End If

                    If boolRigaGRIGIA Then
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                    Else
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                    End If
                    Cella = XLS_AggiornaCella(nCol, nRiga)

                    sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = UI.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' No NumberFormat is set for PortataAria_Est, so it shows in the format that
                    ' comes with the row style.
                    sheet.Range(Cella).Number = Locale.PortataAria_Est

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If Locale.boolPreRaff_ProgettoC Then
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = Locale.TProgetto_C_PreRaff
                    Else
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    If Locale.boolPreUm_ProgettoC Then
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = Locale.Umidita_C_PreUm
                    Else
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Locale.BF

                    nCol += 1

                    'INSERT DATI FINE 

                    'moveup cell
                    nRiga += 1

                Next

            Next

        End If
    End Sub
    ''' <summary>
    ''' Smallest input table: for each Locale, the unit name, Descrizione, Locale description and
    ''' PortataAria_Inf, striped across A to D.
    ''' </summary>
    Private Sub Input_Infiltrazioni()

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogInfiltrazioni]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        Dim NumeroRighe As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            NumeroRighe = NumeroRighe + UI.collLocali.Count
        Next

        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"


        Else

            nRiga = nRigaTemp

            primo = True
            Dim letteraMAXfine As String = Chr(64 + 4)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    'setto nColonna
                    nCol = nColTemp

                    If primo Then
                        boolRigaGRIGIA = False
                        primo = False
                    Else


                        If boolRigaGRIGIA = False Then
                            boolRigaGRIGIA = True
                        Else
                            boolRigaGRIGIA = False
                        End If

                    End If

                    If boolRigaGRIGIA Then
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                    Else
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                    End If

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = UI.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = Locale.PortataAria_Inf

                    nCol += 1

                    'INSERT DATI FINE 

                    'moveup cell
                    nRiga += 1

                Next

            Next

        End If
    End Sub
    ''' <summary>
    ''' For each Locale, after the three naming columns: SUtile, VolumeNetto, TProgetto_C and
    ''' Umidita_C, each with one decimal, seven columns in all (A to G).
    ''' </summary>
    Private Sub Input_DatiGenerali()

        On Error Resume Next
        Dim oText As Excel.IRange = sheet.FindFirst("[LogDatiGenerali]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        Dim NumeroRighe As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
            NumeroRighe = NumeroRighe + UI.collLocali.Count
        Next

        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then
            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"
        Else
            nRiga = nRigaTemp

            primo = True
            Dim letteraMAXfine As String = Chr(64 + 7)
            For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF
                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    'setto nColonna
                    nCol = nColTemp

                    If primo Then
                        boolRigaGRIGIA = False
                        primo = False
                    Else
                        If boolRigaGRIGIA = False Then
                            boolRigaGRIGIA = True
                        Else
                            boolRigaGRIGIA = False
                        End If
                    End If

                    If boolRigaGRIGIA Then
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                    Else
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                    End If

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = istanzaProgetto_C.Edificio.UnitàImmobiliari.Find(UI.GUID_UI).Nome

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = UI.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Descrizione

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Locale.SUtile

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Locale.VolumeNetto

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Locale.TProgetto_C

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Locale.Umidita_C

                    nCol += 1

                    'INSERT DATI FINE 

                    'moveup cell
                    nRiga += 1

                Next

            Next

        End If

    End Sub
#End Region
#Region "MAIN"
    ''' <summary>
    ''' Entry point. Runs the calculation first, because every writer reads its results. Then opens
    ''' the template, fills the requested sections in order (inputs, peak loads, daily tables),
    ''' removes the sheets not requested and saves to nomeFile. The saved file is opened with
    ''' ApriFile_XLS only when the save worked. _ConAccumulo picks the result set; bloccaCelle is
    ''' only passed on to ApriFile_XLS.
    ''' </summary>
    Public Sub Stampa(_ConAccumulo As Boolean, Optional bloccaCelle As Boolean = False)

        On Error Resume Next

        ConAccumulo = _ConAccumulo
        ' A new calculation object on each call, so the sheets reflect the current Edificio and
        ' project. The last two arguments are passed as Nothing.
        istanzaProgetto_C = New clCalcolo_CarichiEstivi(Edificio, progettoCorrente, folderTemp, Nothing, Nothing)
        istanzaProgetto_C.mostraStato = True
        istanzaProgetto_C.CaricaDati_e_Calcola()

        excelEngine = New ExcelEngine()
        applicationIO = excelEngine.Excel

        ' workbook is cleared first because of On Error Resume Next: if Open throws, the
        ' assignment is skipped, and the Nothing check below catches the failure instead of
        ' finding a workbook left over from a previous call.
        workbook = Nothing
        workbook = applicationIO.Workbooks.Open(nomeTemplate)
        If workbook Is Nothing Then
            excelEngine.Dispose()
            istanzaProgetto_C = Nothing
            Exit Sub
        End If

        ' One progress step for each requested section, plus one per day for the daily sheets.
        ' Date.DaysInMonth with the fixed non-leap year 2010 gives 28 for February.
        ' CarichiEstivi_mese is zero-based, so 6 means July and adds 31 steps. Example: inputs
        ' plus daily tables in July give 1 + 31 = 32.
        Dim stepCount As Integer = 0
        If boolStampa_Input Then stepCount += 1
        If boolStampa_CaricoTermicoMax Then stepCount += 1
        If boolStampa_CaricoTermicoGiornoOra Then stepCount += Date.DaysInMonth(2010, progettoCorrente.CarichiEstivi_mese + 1)
        ' A single step gives no useful progress, so the window is skipped. This writes the public
        ' field, so the window stays off for later calls too.
        If stepCount = 1 Then mostraStato = False

        ' The bar's Maximum equals stepCount, and each section adds one as it starts. TopMost and
        ' DoEvents let the window paint before the long writing work keeps the UI thread busy.
        If mostraStato Then
            frm = New TERMOLOG.Strumenti.frmStatus
            frm.Text = My.Resources.Stampa_dettaglio_carichi_estiv
            frm.butAnnulla.Visible = False
            frm.ProgressBar1.Maximum = stepCount
            frm.Show()
            frm.TopMost = True
            Application.DoEvents()
        End If


        If boolStampa_Input Then
            Input()
        End If

        If boolStampa_CaricoTermicoMax Then
            CaricoTermicoMax()
        End If

        If boolStampa_CaricoTermicoGiornoOra Then
            CaricoTermicoGiornoOra()
        End If

        ' Sheets are removed from the highest index down, so one removal cannot shift the index
        ' used by the next. Removing sheet 0 first would turn the old sheet 1 into sheet 0. When
        ' daily sheets exist, index 2 is day 1 and is kept.
        If boolStampa_CaricoTermicoGiornoOra = False Then workbook.Worksheets(2).Remove()
        If boolStampa_CaricoTermicoMax = False Then workbook.Worksheets(1).Remove()
        If boolStampa_Input = False Then workbook.Worksheets(0).Remove()

        ' Clearing Err and then reading Err.Number is how a successful SaveAs is detected under On
        ' Error Resume Next. Only a clean save leads to opening the file.
        Err.Clear()
        workbook.SaveAs(nomeFile)
        Dim salvato As Boolean = (Err.Number = 0)
        workbook.Close()
        excelEngine.Dispose()

        If mostraStato Then
            frm.Close()
            frm.Dispose()
            frm = Nothing
        End If

        'APRI FILE
        If salvato Then ApriFile_XLS(nomeFile, bloccaCelle)

        ' Dropping the calculation object closes the window in which the writer methods can run.
        istanzaProgetto_C = Nothing
    End Sub
    ''' <summary>
    ''' Fills sheet 0: the shared header through clXLS_Base.XLS_Comune_Generico, then six tables.
    ''' Each table looks up its own tag again, so rows inserted by an earlier table shift the later
    ''' tags without breaking them.
    ''' </summary>
    Private Sub Input()

        On Error Resume Next

        If mostraStato Then
            frm.lblStato.Text = My.Resources.Stampa_dati_generali_di_unità_
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            Application.DoEvents()
        End If

        sheet = workbook.Worksheets(0)
        clXLS_Base.XLS_Comune_Generico(sheet, progettoCorrente)
        Input_DatiGenerali()
        Input_CarichiInterniOccupanti()
        Input_CarichiInterniIlluminazione()
        Input_CarichiInterniMacchine()
        Input_AriaEsterna()
        Input_Infiltrazioni()

    End Sub
    ''' <summary>
    ''' Inserts one row for each exterior-facing opaque element of the Locale, then a bold total
    ''' row, then a blank row. Every value is read at the Locale's own peak indices, nGiorno_MAX and
    ''' nOra_MAX, from the chosen result set. Rows are inserted before they are written, so nothing
    ''' below is overwritten, and nRiga ends just past the blank row.
    ''' </summary>
    Private Sub CaricoTermicoMax_Irraggiamento_Locale(ByRef locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        Const nColonnaUtili As Integer = 11
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            outPro = locale.outPRO_C_Con_Accumulo
        Else
            outPro = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
        Dim nOra_MAX As Integer = outPro.nOra_MAX

        primo = True
        For Each Disperdente As Archivi.Edificio.clDispersione_11300 In locale.collDispersioni

            ' Only STRUTTURA_OPACA elements whose Verso matches the text of E_VERSO.Esterno,
            ' ignoring case, set boolOk. The other listed cases leave it False, so those elements
            ' get no row in this table.
            Dim boolOk As Boolean = False
            Select Case Disperdente.tipoStrutt

                'Disperdenti Opache Verticali()
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA

                    If Disperdente.Verso.ToLower = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Esterno).ToLower Then boolOk = True

                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Case E_TIPO_STRUTTURA.FINESTRA

            End Select

            If boolOk Then

                If primo Then
                    boolRigaGRIGIA = False
                    primo = False
                Else

                    If boolRigaGRIGIA = False Then
                        boolRigaGRIGIA = True
                    Else
                        boolRigaGRIGIA = False
                    End If

                End If

                nCol = 1


                ' Inserting at nRiga before writing keeps the template rows below intact and
                ' pushes them down by one.
                sheet.InsertRow(nRiga, 1)

                If boolRigaGRIGIA Then
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                Else
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                End If

                Dim outPRO_C As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
                If ConAccumulo Then
                    outPRO_C = Disperdente.outPRO_C_Con_Accumulo
                Else
                    outPRO_C = Disperdente.outPRO_C_Senza_Accumulo
                End If

                'INSERT DATI 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Eleven columns, A to K: Codice, Elemento_Disperdente, beta, gamma, AreaNetta (a
                ' dash for FINESTRA), g_gl, ff, fshi, Ii from outPRO_C_Irr, fattoreAccumulo_Irr (a
                ' dash without accumulation) and Fi_Irr.
                sheet.Range(Cella).Text = Disperdente.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Disperdente.Elemento_Disperdente

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0"
                sheet.Range(Cella).Number = Disperdente.beta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0"
                sheet.Range(Cella).Number = Disperdente.gamma

                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If Disperdente.tipoStrutt = E_TIPO_STRUTTURA.FINESTRA Then
                    sheet.Range(Cella).Text = "-"
                    sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                Else
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Disperdente.AreaNetta
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0.000"
                sheet.Range(Cella).Number = outPRO_C.g_gl

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPRO_C.ff

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0.000"
                sheet.Range(Cella).Number = outPRO_C.fshi(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Disperdente.outPRO_C_Irr.Ii(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                If ConAccumulo Then
                    sheet.Range(Cella).Number = outPRO_C.fattoreAccumulo_Irr(nGiorno_Max, nOra_MAX)
                Else
                    sheet.Range(Cella).Text = "-"
                    sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPRO_C.Fi_Irr(nGiorno_Max, nOra_MAX)

                nCol += 1

                'INSERT DATI FINE 

                'moveup cell
                nRiga += 1

            End If

        Next
        ' The total row flips the shade once more and uses the bold version of that style. If no
        ' element qualified, boolRigaGRIGIA still holds what the previous table left, and the
        ' shade follows from that.
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        If boolRigaGRIGIA = False Then
            boolRigaGRIGIA = True
        Else
            boolRigaGRIGIA = False
        End If
        If boolRigaGRIGIA Then
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIABoldStyle")
        Else
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        End If

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"

        ' From column 1, adding 10 lands on column 11 (K), under the Fi_Irr cells. The value is
        ' the Locale's own Fi_Irr at its peak, not a sum of the cells above.
        nCol += 10
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_Irr(nGiorno_Max, nOra_MAX)

        ' Moves past the total, inserts one empty spacer row and moves past it too, so the next
        ' block starts two rows below the total.
        nCol += 1
        nRiga += 1
        sheet.InsertRow(nRiga, 1)
        nRiga += 1
    End Sub
    ''' <summary>
    ''' Same row-by-row layout as the radiation table, but 12 columns wide (A to L) and with a wider
    ''' set of elements. It takes exterior opaque structures, plus precalculated or opening
    ''' structures that either face outside or have Verso_SerraSolare or Verso_ZNR set. The total
    ''' under column L is the Locale's Fi_Tr at its peak day and hour.
    ''' </summary>
    Private Sub CaricoTermicoMax_Trasmissione_Locale(ByRef locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        Const nColonnaUtili As Integer = 12
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            outPro = locale.outPRO_C_Con_Accumulo
        Else
            outPro = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
        Dim nOra_MAX As Integer = outPro.nOra_MAX

        primo = True
        For Each Disperdente As Archivi.Edificio.clDispersione_11300 In locale.collDispersioni

            Dim boolOk As Boolean = False
            Select Case Disperdente.tipoStrutt

                'Disperdenti Opache Verticali()
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA

                    If Disperdente.Verso.ToLower = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Esterno).ToLower Then boolOk = True

                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                    Select Case Disperdente.Verso.ToLower
                        Case Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Esterno).ToLower
                            boolOk = True
                        Case Else
                            If Disperdente.Verso_SerraSolare OrElse Disperdente.Verso_ZNR Then boolOk = True
                    End Select

                Case E_TIPO_STRUTTURA.FINESTRA

            End Select

            If boolOk Then

                If primo Then
                    boolRigaGRIGIA = False
                    primo = False
                Else

                    If boolRigaGRIGIA = False Then
                        boolRigaGRIGIA = True
                    Else
                        boolRigaGRIGIA = False
                    End If

                End If

                nCol = 1


                sheet.InsertRow(nRiga, 1)

                If boolRigaGRIGIA Then
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                Else
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                End If

                Dim outPRO_C As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
                If ConAccumulo Then
                    outPRO_C = Disperdente.outPRO_C_Con_Accumulo
                Else
                    outPRO_C = Disperdente.outPRO_C_Senza_Accumulo
                End If

                'INSERT DATI 
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Disperdente.Codice

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)

                ' Elements with tipo 3 get spazio in front, so they show indented.
                If Disperdente.tipo = 3 Then
                    sheet.Range(Cella).Text = spazio & Disperdente.Elemento_Disperdente
                Else
                    sheet.Range(Cella).Text = Disperdente.Elemento_Disperdente
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' The type text is built by Stringa_TipologiaStruttura from the object that
                ' RecuperaStruttura returns for tipoStrutt and IDStruttura.
                sheet.Range(Cella).Text = Stringa_TipologiaStruttura(progettoCorrente.IstanzaProprieta.RecuperaStruttura(Disperdente.tipoStrutt, Disperdente.IDStruttura, False))

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = Disperdente.Verso

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0"
                sheet.Range(Cella).Number = Disperdente.beta

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0"
                sheet.Range(Cella).Number = Disperdente.gamma

                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                If Disperdente.tipoStrutt = E_TIPO_STRUTTURA.FINESTRA Then
                    sheet.Range(Cella).Text = "-"
                    sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                Else
                    sheet.Range(Cella).NumberFormat = "#,##0.0"
                    sheet.Range(Cella).Number = Disperdente.AreaNetta
                End If

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Peso is written only for STRUTTURA_PRECALCOLATA and STRUTTURA_OPACA_APERTURA;
                ' other types get a centred dash.
                Select Case Disperdente.tipoStrutt
                    Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = outPRO_C.Peso
                    Case Else
                        sheet.Range(Cella).Text = "-"
                        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
                End Select

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).NumberFormat = "#,##0.000"
                sheet.Range(Cella).Number = Disperdente.U

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPRO_C.btrx

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPRO_C.DeltaTeta(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPRO_C.Fi_Tr(nGiorno_Max, nOra_MAX)

                nCol += 1

                'INSERT DATI FINE 

                'moveup cell
                nRiga += 1

            End If

        Next
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        If boolRigaGRIGIA = False Then
            boolRigaGRIGIA = True
        Else
            boolRigaGRIGIA = False
        End If
        If boolRigaGRIGIA Then
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIABoldStyle")
        Else
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        End If

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        ' 1 + 11 = 12, column L, under the Fi_Tr cells of the rows above.
        nCol += 11
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_Tr(nGiorno_Max, nOra_MAX)
        nCol += 1
        nRiga += 1
        sheet.InsertRow(nRiga, 1)
        nRiga += 1
    End Sub
    ''' <summary>
    ''' Lays out one block per Locale that has at least one entry in collDispersioni. The first
    ''' Locale uses the template header at the tag as it is. Each later Locale inserts 3 rows at
    ''' nRiga and copies that header into them, then CaricoTermicoMax_Trasmissione_Locale writes the
    ''' rows below. The source range stays valid because every insertion happens below it.
    ''' </summary>
    Private Sub CaricoTermicoMax_Trasmissione()

        On Error Resume Next

        Const nColOutputMAX As Integer = 12
        Const nRigheOutputMAX As Integer = 3

        Dim oText As Excel.IRange
        Dim nColTemp As Integer
        Dim nRigaTemp As Integer

        oText = sheet.FindFirst("[LogTabellaTrasmissione]", ExcelFindType.Text)
        nColTemp = oText.Column
        nRigaTemp = oText.Row

        ' Header range to copy: from the tag cell across 12 columns and down 3 rows. Example: a
        ' tag at C10 gives "C10" and "N12", since Chr(64 + 3 + 11) is "N".
        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.collDispersioni.Count > 0 Then

                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If

                    ' Block title with the zero-based peak indices shown 1-based: nGiorno_MAX 14
                    ' and nOra_MAX 15 read "Giorno: 15 - Ora: 16:00".
                    Dim stringUI As String = Edificio.GetUnitàImmobiliare(UI.GUID_UI).Nome & " - " & UI.Descrizione & " - " & Locale.Descrizione & " - Giorno: " & (outPro.nGiorno_MAX + 1) & " - Ora: " & (outPro.nOra_MAX + 1) & ":00"

                    ' From the second block on, nRigaTemp moves to the current end of output, so
                    ' the new header lands right after the previous block's spacer row.
                    If i > 0 Then
                        nRigaTemp = nRiga
                        Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                        Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                        sheet.InsertRow(nRiga, nRigheOutputMAX)
                        sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
                    End If
                    nCol = nColTemp
                    nRiga = nRigaTemp       'Resetto il nRiga al valore originale

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = stringUI
                    ' The title overwrites the tag text in the header's first cell. Skipping the 3
                    ' header rows leaves nRiga where the Locale's first data row will be inserted.
                    nRiga += nRigheOutputMAX    'Aumento di 3

                    CaricoTermicoMax_Trasmissione_Locale(Locale)

                    i += 1

                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same block layout as CaricoTermicoMax_Trasmissione, anchored at [LogTabellaIrraggiamento]
    ''' and filled by CaricoTermicoMax_Irraggiamento_Locale. The copied header is 12 columns wide,
    ''' while the rows use 11.
    ''' </summary>
    Private Sub CaricoTermicoMax_Irraggiamento()

        On Error Resume Next

        Const nColOutputMAX As Integer = 12
        Const nRigheOutputMAX As Integer = 3

        Dim oText As Excel.IRange
        Dim nColTemp As Integer
        Dim nRigaTemp As Integer

        oText = sheet.FindFirst("[LogTabellaIrraggiamento]", ExcelFindType.Text)
        nColTemp = oText.Column
        nRigaTemp = oText.Row

        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.collDispersioni.Count > 0 Then

                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If

                    Dim stringUI As String = Edificio.GetUnitàImmobiliare(UI.GUID_UI).Nome & " - " & UI.Descrizione & " - " & Locale.Descrizione & " - Giorno: " & (outPro.nGiorno_MAX + 1) & " - Ora: " & (outPro.nOra_MAX + 1) & ":00"

                    If i > 0 Then
                        nRigaTemp = nRiga
                        Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                        Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                        sheet.InsertRow(nRiga, nRigheOutputMAX)
                        sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
                    End If
                    nCol = nColTemp
                    nRiga = nRigaTemp

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = stringUI
                    nRiga += nRigheOutputMAX

                    CaricoTermicoMax_Irraggiamento_Locale(Locale)

                    i += 1

                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes two fixed rows, outside air in white and infiltration in grey, then a bold total and
    ''' a blank row. Columns C to H hold the flow, deltaTeta, deltaX, BF (a dash for infiltration),
    ''' then Fi_v_sen_* and Fi_v_lat_*. All values are taken at the Locale's peak day and hour.
    ''' </summary>
    Private Sub CaricoTermicoMax_AriaEsternaInfiltrazioni_Locale(ByRef locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        Const nColonnaUtili As Integer = 8
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            outPro = locale.outPRO_C_Con_Accumulo
        Else
            outPro = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
        Dim nOra_MAX As Integer = outPro.nOra_MAX

        ' nCol is raised to 2 before the label, so column A stays empty and the label goes in B.
        nCol = 1
        '       VENTILAZIONE
        sheet.InsertRow(nRiga, 1)

        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Aria esterna"

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = locale.PortataAria_Est

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.deltaTeta_aria(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.deltaX_aria(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).NumberFormat = "#,##0.0"
        sheet.Range(Cella).Number = locale.BF

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_sen_aria(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_lat_aria(nGiorno_Max, nOra_MAX)
        nCol += 1
        nRiga += 1

        '       INFILTRAZIONI
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Infiltrazioni"

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = locale.PortataAria_Inf

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.deltaTeta_inf(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.deltaX_inf(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "-"
        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_sen_inf(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_lat_inf(nGiorno_Max, nOra_MAX)

        nCol += 1
        nRiga += 1

        ' These two fixed rows do not change boolRigaGRIGIA, so the total row's shade follows
        ' whatever the previous table left.
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        If boolRigaGRIGIA = False Then
            boolRigaGRIGIA = True
        Else
            boolRigaGRIGIA = False
        End If
        If boolRigaGRIGIA Then
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIABoldStyle")
        Else
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        End If

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"

        ' 1 + 6 = 7, so Fi_v_sen goes in column G and Fi_v_lat in H, under the matching cells.
        nCol += 6
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_sen(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_lat(nGiorno_Max, nOra_MAX)

        nCol += 1
        nRiga += 1

        sheet.InsertRow(nRiga, 1)
        nRiga += 1
    End Sub
    ''' <summary>
    ''' Same block layout as the other peak tables, anchored at
    ''' [LogTabellaAriaEsternaInfiltrazioni]. As there, only Locales with entries in collDispersioni
    ''' get a block, although these rows are not built from those entries.
    ''' </summary>
    Private Sub CaricoTermicoMax_AriaEsternaInfiltrazioni()

        On Error Resume Next

        Const nColOutputMAX As Integer = 12 ' numero di colonne da copiare
        Const nRigheOutputMAX As Integer = 3 ' numero di righe da copiare
        Dim nColTemp As Integer
        Dim nRigaTemp As Integer

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaAriaEsternaInfiltrazioni]", ExcelFindType.Text)
        nColTemp = oText.Column
        nRigaTemp = oText.Row

        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.collDispersioni.Count > 0 Then

                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If

                    Dim stringUI As String = Edificio.GetUnitàImmobiliare(UI.GUID_UI).Nome & " - " & UI.Descrizione & " - " & Locale.Descrizione & " - Giorno: " & (outPro.nGiorno_MAX + 1) & " - Ora: " & (outPro.nOra_MAX + 1) & ":00"

                    If i > 0 Then
                        nRigaTemp = nRiga
                        Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                        Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                        sheet.InsertRow(nRiga, nRigheOutputMAX)   'insert 3 righe
                        sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
                    End If
                    nCol = nColTemp
                    nRiga = nRigaTemp

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = stringUI
                    nRiga += nRigheOutputMAX

                    CaricoTermicoMax_AriaEsternaInfiltrazioni_Locale(Locale)

                    i += 1

                End If

            Next

        Next

    End Sub
    ''' <summary>
    ''' Three fixed rows (people, lighting, machines), then a bold total and a blank row, eight
    ''' columns wide. The Fi_int_* and fattoreAccumulo_ill members of clLocale_OUTPUT_PRO_C are
    ''' indexed by hour only, so only nOra_MAX is passed to them. Column F gets fattoreAccumulo_ill
    ''' when ConAccumulo is set, G gets the Fi_int_sen_* value and H the Fi_int_lat_* value, with
    ''' dashes where a row has none.
    ''' </summary>
    Private Sub CaricoTermicoMax_CarichiInterni_Locale(ByRef locale As Archivi.Edificio.clLocale_11300)

        On Error Resume Next

        Const nColonnaUtili As Integer = 8
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            outPro = locale.outPRO_C_Con_Accumulo
        Else
            outPro = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
        Dim nOra_MAX As Integer = outPro.nOra_MAX

        '       Persone
        nCol = 1
        sheet.InsertRow(nRiga, 1)

        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Persone"

        ' Three more steps skip columns C, D and E, so the next value lands in F.
        nCol += 1

        nCol += 1
        nCol += 1
        nCol += 1

        Cella = XLS_AggiornaCella(nCol, nRiga)
        If ConAccumulo Then
            sheet.Range(Cella).Number = outPro.fattoreAccumulo_ill(nOra_MAX)
        Else
            sheet.Range(Cella).Text = "-"
            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
        End If

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_sen_occ(nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_lat_occ(nOra_MAX)

        nCol += 1
        nRiga += 1
        '       Illuminazione
        nCol = 1
        sheet.InsertRow(nRiga, 1)

        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Illuminazione"

        nCol += 1

        nCol += 1
        nCol += 1
        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        If ConAccumulo Then
            sheet.Range(Cella).Number = outPro.fattoreAccumulo_ill(nOra_MAX)
        Else
            sheet.Range(Cella).Text = "-"
            sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter
        End If

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_sen_ill(nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "-"
        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

        nCol += 1
        nRiga += 1

        '       Macchine elettriche
        nCol = 1
        sheet.InsertRow(nRiga, 1)

        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Macchine elettriche"

        nCol += 1

        nCol += 1
        nCol += 1
        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "-"
        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_sen_macch(nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "-"
        sheet.Range(Cella).HorizontalAlignment = Excel.ExcelHAlign.HAlignCenter

        nCol += 1

        nRiga += 1

        nCol = 1
        sheet.InsertRow(nRiga, 1)
        If boolRigaGRIGIA = False Then
            boolRigaGRIGIA = True
        Else
            boolRigaGRIGIA = False
        End If
        If boolRigaGRIGIA Then
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIABoldStyle")
        Else
            sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")
        End If

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"

        ' 1 + 6 = 7, so Fi_int_sen goes in G and Fi_int_lat in H.
        nCol += 6
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_sen(nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_lat(nOra_MAX)

        nCol += 1

        nRiga += 1

        sheet.InsertRow(nRiga, 1)

        nRiga += 1
    End Sub
    ''' <summary>
    ''' Same block layout as the other peak tables, anchored at [LogTabellaCarichiInterni]. A Locale
    ''' with no entries in collDispersioni gets no block here either.
    ''' </summary>
    Private Sub CaricoTermicoMax_CarichiInterni()

        On Error Resume Next

        Const nColOutputMAX As Integer = 12
        Const nRigheOutputMAX As Integer = 3
        Dim nCol_Temp As Integer
        Dim nRiga_Temp As Integer

        Dim oText As Excel.IRange
        oText = sheet.FindFirst("[LogTabellaCarichiInterni]", ExcelFindType.Text)
        nCol_Temp = oText.Column
        nRiga_Temp = oText.Row

        Dim obj1 = Chr(64 + nCol_Temp) & nRiga_Temp.ToString
        Dim obj2 = Chr(64 + nCol_Temp + (nColOutputMAX - 1)) & (nRiga_Temp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.collDispersioni.Count > 0 Then


                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If

                    Dim stringUI As String = Edificio.GetUnitàImmobiliare(UI.GUID_UI).Nome & " - " & UI.Descrizione & " - " & Locale.Descrizione & " - Giorno: " & (outPro.nGiorno_MAX + 1) & " - Ora: " & (outPro.nOra_MAX + 1) & ":00"

                    If i > 0 Then
                        nRiga_Temp = nRiga
                        Dim obj3 = Chr(64 + nCol_Temp) & nRiga.ToString
                        Dim obj4 = Chr(64 + nCol_Temp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                        sheet.InsertRow(nRiga, nRigheOutputMAX)
                        sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
                    End If
                    nCol = nCol_Temp
                    nRiga = nRiga_Temp

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = stringUI
                    nRiga += nRigheOutputMAX

                    CaricoTermicoMax_CarichiInterni_Locale(Locale)

                    i += 1

                End If

            Next

        Next

    End Sub
    ''' <summary>
    ''' Writes one striped row for each Locale of every ZoneRiscaldate_conRAFF item whose GUID_UI
    ''' matches, then one blank row. Unlike the element tables, a Locale with no elements still gets
    ''' a row. Striping restarts for each unit and continues across all its items. Columns B to L:
    ''' Descrizione, Locale description, 1-based peak day and hour, then Fi_Tr, Fi_Irr, Fi_v_sen,
    ''' Fi_v_lat, Fi_int_sen, Fi_int_lat and Fi.
    ''' </summary>
    Private Sub CaricoTermicoMax_Locale_RigheTabella(GUID_UI As String)

        On Error Resume Next

        Const nColonnaUtili As Integer = 12
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        primo = True
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            If UI.GUID_UI = GUID_UI Then

                For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali

                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If
                    Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
                    Dim nOra_MAX As Integer = outPro.nOra_MAX

                    If primo Then
                        boolRigaGRIGIA = False
                        primo = False
                    Else


                        If boolRigaGRIGIA = False Then
                            boolRigaGRIGIA = True
                        Else
                            boolRigaGRIGIA = False
                        End If

                    End If
                    nCol = 1
                    sheet.InsertRow(nRiga, 1)

                    If boolRigaGRIGIA Then
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                    Else
                        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                    End If

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = UI.Descrizione

                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = Locale.Descrizione

                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    ' Day and hour are written as 1-based text, so nGiorno_Max 0 and nOra_MAX 13
                    ' show as "1" and "14:00".
                    sheet.Range(Cella).Text = (nGiorno_Max + 1).ToString

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = (nOra_MAX + 1).ToString & ":00"

                    nCol += 1

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_Tr(nGiorno_Max, nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_Irr(nGiorno_Max, nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_v_sen(nGiorno_Max, nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_v_lat(nGiorno_Max, nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_int_sen(nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi_int_lat(nOra_MAX)

                    nCol += 1
                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = outPro.Fi(nGiorno_Max, nOra_MAX)

                    nCol += 1

                    nRiga += 1

                Next
            End If
        Next
        sheet.InsertRow(nRiga, 1)

        nRiga += 1
    End Sub
    ''' <summary>
    ''' One block per unit of Edificio.UnitàImmobiliari, using the same 3-row header copy as the
    ''' element tables, with the unit's Nome as the title. A unit with no matching
    ''' ZoneRiscaldate_conRAFF item still gets its header and a blank row.
    ''' </summary>
    Private Sub CaricoTermicoMax_Locale()

        On Error Resume Next

        Const nColOutputMAX As Integer = 12 'MODIFICARE SE SI VUOLE "SPOSTARE" LA TABELLINA
        Const nRigheOutputMAX As Integer = 3
        Dim nColTemp As Integer
        Dim nRigaTemp As Integer

        Dim oText As Excel.IRange
        oText = sheet.FindFirst("[LogTabellaLocale]", ExcelFindType.Text)
        nColTemp = oText.Column
        nRigaTemp = oText.Row

        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim stringUI As String = UI.Nome
            If i > 0 Then
                nRigaTemp = nRiga
                Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                sheet.InsertRow(nRiga, nRigheOutputMAX)
                sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
            End If
            nCol = nColTemp
            nRiga = nRigaTemp

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = stringUI

            nRiga += nRigheOutputMAX
            ' The unit's GUID is matched against GUID_UI of the calculation's items to pick which
            ' Locales go under this header.
            CaricoTermicoMax_Locale_RigheTabella(UI.GUID)

            i += 1

        Next

    End Sub
    ''' <summary>
    ''' One row per unit in a fixed table at [LogTabellaUI]. Rows are added the same way as in the
    ''' input tables, by inserting Count - 1 rows. Values come from dictionaryUI_Con_Accumulo or
    ''' dictionaryUI_Senza_Accumulo, keyed by the unit's GUID, at that unit's own peak day and hour.
    ''' Column C is left untouched.
    ''' </summary>
    Private Sub CaricoTermicoMax_UI()

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaUI]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        ' The count comes from the units in Edificio, not from the calculation's item list.
        Dim NumeroRighe As Integer = Edificio.UnitàImmobiliari.Count
        If NumeroRighe > 1 Then
            sheet.InsertRow(nRigaTemp, NumeroRighe - 1)
        End If

        If NumeroRighe = 0 Then

            Cella = Chr(64 + nColTemp) & nRigaTemp.ToString
            sheet.Range(Cella).Text = "Assenti"

        Else

            nRiga = nRigaTemp

            primo = True

            Dim letteraMAXfine As String = Chr(64 + 12)
            For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

                'setto nColonna
                nCol = nColTemp

                If primo Then
                    boolRigaGRIGIA = False
                    primo = False
                Else


                    If boolRigaGRIGIA = False Then
                        boolRigaGRIGIA = True
                    Else
                        boolRigaGRIGIA = False
                    End If

                End If

                If boolRigaGRIGIA Then
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
                Else
                    sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
                End If

                ' The New object is replaced at once by the dictionary entry. If the key lookup
                ' fails, On Error Resume Next skips the assignment and the row is written from the
                ' freshly created object instead.
                Dim outPro As New clCalcolo_CarichiEstivi_OUTPUT

                If ConAccumulo Then
                    outPro = istanzaProgetto_C.dictionaryUI_Con_Accumulo(UI.GUID)
                Else
                    outPro = istanzaProgetto_C.dictionaryUI_Senza_Accumulo(UI.GUID)
                End If

                Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
                Dim nOra_MAX As Integer = outPro.nOra_MAX

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ""


                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = UI.Nome

                nCol += 1

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = (nGiorno_Max + 1).ToString

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = (nOra_MAX + 1).ToString & ":00"

                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi_Tr(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi_Irr(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi_v_sen(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi_v_lat(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' clCalcolo_CarichiEstivi_OUTPUT indexes Fi_int_sen and Fi_int_lat by day and
                ' hour, unlike the Locale result set.
                sheet.Range(Cella).Number = outPro.Fi_int_sen(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi_int_lat(nGiorno_Max, nOra_MAX)

                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = outPro.Fi(nGiorno_Max, nOra_MAX)

                nCol += 1

                'INSERT DATI FINE 

                'moveup cell
                nRiga += 1

            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes a single white row on the tag row itself, with no insertion. The values come from the
    ''' calculation object's whole-building set, outPRO_C_Con_Accumulo or outPRO_C_Senza_Accumulo,
    ''' at that set's own peak day and hour.
    ''' </summary>
    Private Sub CaricoTermicoMax_Edificio()

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaEdificio]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        nRiga = nRigaTemp


        primo = True
        Dim letteraMAXfine As String = Chr(64 + 12)


        nCol = nColTemp
        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

        Dim outPro As New clCalcolo_CarichiEstivi_OUTPUT

        If ConAccumulo Then
            outPro = istanzaProgetto_C.outPRO_C_Con_Accumulo
        Else
            outPro = istanzaProgetto_C.outPRO_C_Senza_Accumulo
        End If

        Dim nGiorno_Max As Integer = outPro.nGiorno_MAX
        Dim nOra_MAX As Integer = outPro.nOra_MAX

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = ""


        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Intero edificio"

        nCol += 1

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = (nGiorno_Max + 1).ToString

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = (nOra_MAX + 1).ToString & ":00"

        nCol += 1

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_Tr(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_Irr(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_sen(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_v_lat(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_sen(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi_int_lat(nGiorno_Max, nOra_MAX)

        nCol += 1
        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Number = outPro.Fi(nGiorno_Max, nOra_MAX)

        nCol += 1


    End Sub
    ''' <summary>
    ''' Fills sheet 1: the location and month line, the accumulation label, then seven tables. Each
    ''' table finds its tag again after the rows inserted by the ones before it, so the calls can
    ''' run one after another without tracking offsets.
    ''' </summary>
    Private Sub CaricoTermicoMax()

        On Error Resume Next

        If mostraStato Then
            frm.lblStato.Text = "Carico termico estivo per unità, zone e locali"
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            Application.DoEvents()
        End If

        Dim oText As Excel.IRange

        sheet = workbook.Worksheets(1)

        'projectName ************************************
        oText = sheet.FindFirst("[LogCalcoloComune]", ExcelFindType.Text)
        nCol = oText.Column
        nRiga = oText.Row

        Cella = XLS_AggiornaCella(nCol, nRiga)

        ' MonthName expects a 1-based month, so the zero-based CarichiEstivi_mese gets + 1; False
        ' asks for the full name.
        sheet.Range(Cella).Text = "Calcolo eseguito a " & progettoCorrente.Comune & " (" & progettoCorrente.istanzaComune.Provincia & ") nel mese di " & MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)

        oText = sheet.FindFirst("[LogCalcoloAccumulo]", ExcelFindType.Text)
        nCol = oText.Column
        nRiga = oText.Row

        Cella = XLS_AggiornaCella(nCol, nRiga)
        If ConAccumulo Then
            sheet.Range(Cella).Text = "Calcolo CON ACCUMULO"
        Else
            sheet.Range(Cella).Text = "Calcolo SENZA ACCUMULO"
        End If

        ' The four element tables run first; the Locale, unit and building summaries follow.
        CaricoTermicoMax_Trasmissione()

        CaricoTermicoMax_Irraggiamento()

        CaricoTermicoMax_AriaEsternaInfiltrazioni()

        CaricoTermicoMax_CarichiInterni()

        CaricoTermicoMax_Locale()

        CaricoTermicoMax_UI()

        CaricoTermicoMax_Edificio()

    End Sub
#End Region

#Region "CARICO TERMICO ORA"
    ''' <summary>
    ''' Inserts one striped row per hour from CarichiEstivi_hStart to CarichiEstivi_hEnd inclusive,
    ''' then a blank row. Example: hStart 7 and hEnd 18 give 12 rows labelled 8:00 to 19:00. Columns
    ''' A to H: the hour, then Fi_Tr, Fi_Irr, Fi_v_sen, Fi_v_lat, Fi_int_sen, Fi_int_lat and Fi for
    ''' the given day. If hEnd is below hStart the loop writes nothing, and only the blank row is
    ''' added.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_UI_RigheTabella(nGiorno As Integer, ByRef outPRO_C_UI As clCalcolo_CarichiEstivi_OUTPUT)
        On Error Resume Next

        Const nColonnaUtili As Integer = 8
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        primo = True

        ' Hour bounds are zero-based, hence the + 1 in each hour label.
        Dim oraStart As Integer = progettoCorrente.CarichiEstivi_hStart
        Dim oraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd


        For nOra As Integer = oraStart To oraEnd

            'setto nColonna
            nCol = 1

            sheet.InsertRow(nRiga, 1)

            If primo Then
                boolRigaGRIGIA = False
                primo = False
            Else

                If boolRigaGRIGIA = False Then
                    boolRigaGRIGIA = True
                Else
                    boolRigaGRIGIA = False
                End If

            End If

            If boolRigaGRIGIA Then
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
            Else
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
            End If

            'INSERT DATI 

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = (nOra + 1).ToString() & ":00"

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_Tr(nGiorno, nOra)

            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_Irr(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_v_sen(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_v_lat(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_int_sen(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi_int_lat(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_UI.Fi(nGiorno, nOra)

            nCol += 1

            'INSERT DATI FINE 

            'moveup cell
            nRiga += 1

        Next
        sheet.InsertRow(nRiga, 1)
        nRiga += 1

    End Sub
    ''' <summary>
    ''' Same hourly layout as the unit version, but it reads the Locale's chosen result set.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_Locale_RigheTabella(nGiorno As Integer, ByRef locale As Archivi.Edificio.clLocale_11300)
        On Error Resume Next

        Const nColonnaUtili As Integer = 8
        Dim letteraMAXfine As String = Chr(64 + nColonnaUtili)

        Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            outPro = locale.outPRO_C_Con_Accumulo
        Else
            outPro = locale.outPRO_C_Senza_Accumulo
        End If

        primo = True

        Dim oraStart As Integer = progettoCorrente.CarichiEstivi_hStart
        Dim oraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd


        For nOra As Integer = oraStart To oraEnd

            'setto nColonna
            nCol = 1

            sheet.InsertRow(nRiga, 1)

            If primo Then
                boolRigaGRIGIA = False
                primo = False
            Else

                If boolRigaGRIGIA = False Then
                    boolRigaGRIGIA = True
                Else
                    boolRigaGRIGIA = False
                End If

            End If

            If boolRigaGRIGIA Then
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
            Else
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
            End If

            'INSERT DATI 

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = (nOra + 1).ToString() & ":00"

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi_Tr(nGiorno, nOra)

            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi_Irr(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi_v_sen(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi_v_lat(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' Fi_int_sen and Fi_int_lat take the hour only here, so these two columns hold the
            ' same values on every day's sheet.
            sheet.Range(Cella).Number = outPro.Fi_int_sen(nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi_int_lat(nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPro.Fi(nGiorno, nOra)

            nCol += 1

            'INSERT DATI FINE 

            'moveup cell
            nRiga += 1

        Next
        sheet.InsertRow(nRiga, 1)
        nRiga += 1

    End Sub
    ''' <summary>
    ''' Daily version of the peak block layout: one block per Locale with entries in
    ''' collDispersioni, with the same header copy. The title has no day or hour because the rows
    ''' cover every hour of nGiorno. The copied header is 8 columns by 3 rows.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_Locale(nGiorno As Integer)
        Const nColOutputMAX As Integer = 8 'MODIFICARE SE SI VUOLE "SPOSTARE" LA TABELLINA
        Const nRigheOutputMAX As Integer = 3
        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaLocale]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaProgetto_C.ZoneRiscaldate_conRAFF

            For Each Locale As Archivi.Edificio.clLocale_11300 In UI.collLocali
                If Locale.collDispersioni.Count > 0 Then

                    Dim outPro As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                    If ConAccumulo Then
                        outPro = Locale.outPRO_C_Con_Accumulo
                    Else
                        outPro = Locale.outPRO_C_Senza_Accumulo
                    End If


                    Dim stringUI As String = Edificio.GetUnitàImmobiliare(UI.GUID_UI).Nome & " - " & UI.Descrizione & " - " & Locale.Descrizione

                    If i > 0 Then
                        nRigaTemp = nRiga
                        Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                        Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                        sheet.InsertRow(nRiga, nRigheOutputMAX)
                        sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
                    End If
                    nCol = nColTemp
                    nRiga = nRigaTemp

                    Cella = XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Text = stringUI

                    nRiga += nRigheOutputMAX

                    CaricoTermicoGiornoOra_Locale_RigheTabella(nGiorno, Locale)

                    i += 1

                End If

            Next
        Next

    End Sub
    ''' <summary>
    ''' Hourly table for the whole building. The first hour reuses the tag row and only later hours
    ''' insert a row, so the table holds exactly one row per hour, followed by a blank row.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_Edificio(nGiorno As Integer)

        On Error Resume Next

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaEdificio]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row


        nRiga = nRigaTemp

        primo = True

        Dim letteraMAXfine As String = Chr(64 + 8)

        'setto nColonna
        nCol = nColTemp

        sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

        Dim outPRO_C_Edificio As New clCalcolo_CarichiEstivi_OUTPUT

        If ConAccumulo Then
            outPRO_C_Edificio = istanzaProgetto_C.outPRO_C_Con_Accumulo
        Else
            outPRO_C_Edificio = istanzaProgetto_C.outPRO_C_Senza_Accumulo
        End If

        primo = True

        Dim oraStart As Integer = progettoCorrente.CarichiEstivi_hStart
        Dim oraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd


        For nOra As Integer = oraStart To oraEnd

            'setto nColonna
            nCol = 1

            ' primo is still True only on the first hour, so no row is inserted for that hour.
            If primo = False Then sheet.InsertRow(nRiga, 1)

            If primo Then
                boolRigaGRIGIA = False
                primo = False
            Else

                If boolRigaGRIGIA = False Then
                    boolRigaGRIGIA = True
                Else
                    boolRigaGRIGIA = False
                End If

            End If

            If boolRigaGRIGIA Then
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
            Else
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
            End If

            'INSERT DATI 

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = (nOra + 1).ToString() & ":00"

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_Tr(nGiorno, nOra)

            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_Irr(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_v_sen(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_v_lat(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_int_sen(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi_int_lat(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = outPRO_C_Edificio.Fi(nGiorno, nOra)

            nCol += 1

            'INSERT DATI FINE 

            'moveup cell
            nRiga += 1

        Next
        sheet.InsertRow(nRiga, 1)
        nRiga += 1

    End Sub
    ''' <summary>
    ''' One block per unit of Edificio.UnitàImmobiliari at [LogTabellaUI], with the same 8-column
    ''' header copy. Each block is filled by CaricoTermicoGiornoOra_UI_RigheTabella from that unit's
    ''' dictionary entry.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_UI(nGiorno As Integer)

        On Error Resume Next

        Const nColOutputMAX As Integer = 8
        Const nRigheOutputMAX As Integer = 3

        Dim oText As Excel.IRange = sheet.FindFirst("[LogTabellaUI]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        Dim obj1 = Chr(64 + nColTemp) & nRigaTemp.ToString
        Dim obj2 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRigaTemp + (nRigheOutputMAX - 1)).ToString

        'RIGHE DI DETTAGLIO
        Dim i As Integer = 0
        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim outPro As New clCalcolo_CarichiEstivi_OUTPUT

            If ConAccumulo Then
                outPro = istanzaProgetto_C.dictionaryUI_Con_Accumulo(UI.GUID)
            Else
                outPro = istanzaProgetto_C.dictionaryUI_Senza_Accumulo(UI.GUID)
            End If

            Dim stringUI As String = UI.Nome
            If i > 0 Then
                nRigaTemp = nRiga
                Dim obj3 = Chr(64 + nColTemp) & nRiga.ToString
                Dim obj4 = Chr(64 + nColTemp + (nColOutputMAX - 1)) & (nRiga + (nRigheOutputMAX - 1)).ToString
                sheet.InsertRow(nRiga, nRigheOutputMAX)
                sheet.Range(obj1 & ":" & obj2).CopyTo(sheet.Range(obj3 & ":" & obj4))
            End If
            nCol = nColTemp
            nRiga = nRigaTemp

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = stringUI

            nRiga += nRigheOutputMAX
            CaricoTermicoGiornoOra_UI_RigheTabella(nGiorno, outPro)

            i += 1

        Next

    End Sub
    ''' <summary>
    ''' Writes Escursione_giornaliera next to [LogEscursione], and an hourly table at
    ''' [LogDatiClimatici] with the hour, Temperatura_Corretta, Radiazione and Umidita from the
    ''' calculation's outPRO_C_Ext. The first hour reuses the tag row and later hours insert rows,
    ''' so the table holds one row per hour with no blank row after it.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_DatiClimatici(nGiorno As Integer)

        On Error Resume Next

        Dim oText As Excel.IRange

        'Escursione giornaliera

        oText = sheet.FindFirst("[LogEscursione]", ExcelFindType.Text)
        nCol = oText.Column
        nRiga = oText.Row
        'nCol: la prima occorrenza, anche se si suppone che ce ne sia solo una
        Cella = XLS_AggiornaCella(nCol, nRiga)
        ' The value is joined with "°C", so the cell holds text, not a number.
        sheet.Range(Cella).Text = istanzaProgetto_C.outPRO_C_Ext.Escursione_giornaliera(nGiorno) & "°C"

        'DATI CLIMATICI
        oText = sheet.FindFirst("[LogDatiClimatici]", ExcelFindType.Text)
        Dim nColTemp As Integer = oText.Column
        Dim nRigaTemp As Integer = oText.Row

        nRiga = nRigaTemp

        primo = True

        Dim letteraMAXfine As String = Chr(64 + 4)

        For nOra As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd

            'setto nColonna
            nCol = nColTemp
            ' Inserting only from the second hour on keeps the tag row as the first data row.
            If nOra <> progettoCorrente.CarichiEstivi_hStart Then sheet.InsertRow(nRiga, 1)

            If primo Then
                boolRigaGRIGIA = False
                primo = False
            Else

                If boolRigaGRIGIA = False Then
                    boolRigaGRIGIA = True
                Else
                    boolRigaGRIGIA = False
                End If

            End If

            If boolRigaGRIGIA Then
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaGRIGIAStyle")
            Else
                sheet.Range("A" & nRiga & ":" & letteraMAXfine & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")
            End If

            'insert dati 
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = (nOra + 1).ToString() & ":00"

            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).NumberFormat = "#,##0.0"
            sheet.Range(Cella).Number = istanzaProgetto_C.outPRO_C_Ext.Temperatura_Corretta(nGiorno, nOra)

            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = istanzaProgetto_C.outPRO_C_Ext.Radiazione(nGiorno, nOra)

            nCol += 1
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).NumberFormat = "#,##0.0"
            sheet.Range(Cella).Number = istanzaProgetto_C.outPRO_C_Ext.Umidita(nGiorno, nOra)

            nCol += 1

            'insert dati fine 

            'moveup cell
            nRiga += 1

        Next

    End Sub
    ''' <summary>
    ''' Writes the day sheet's header lines, then the climate data. Example: nGiorno 0 with mese 6
    ''' gives "Calcolo eseguito il giorno 1 nel mese di" followed by the seventh month's name.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra_TabGiorno(nGiorno As Integer)

        On Error Resume Next

        'nGiorno: giorno considerato del mese
        Dim oText As Excel.IRange

        oText = sheet.FindFirst("[LogCalcoloGiornoMese]", ExcelFindType.Text)
        nCol = oText.Column
        nRiga = oText.Row

        Cella = XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Calcolo eseguito il giorno " & (nGiorno + 1).ToString & " nel mese di " & MonthName(progettoCorrente.CarichiEstivi_mese + 1, False)

        oText = sheet.FindFirst("[LogCalcoloAccumulo]", ExcelFindType.Text)
        nCol = oText.Column
        nRiga = oText.Row

        Cella = XLS_AggiornaCella(nCol, nRiga)
        If ConAccumulo Then
            sheet.Range(Cella).Text = "Calcolo CON ACCUMULO"
        Else
            sheet.Range(Cella).Text = "Calcolo SENZA ACCUMULO"
        End If

        CaricoTermicoGiornoOra_DatiClimatici(nGiorno)

    End Sub
    ''' <summary>
    ''' Creates one sheet per day of the month, then fills them. All copies are made before any
    ''' sheet is filled, so each copy of sheet 2 still holds its bracketed tags. If a sheet were
    ''' filled before being copied, the later copies would already have their tags overwritten.
    ''' </summary>
    Private Sub CaricoTermicoGiornoOra()

        On Error Resume Next

        Dim numDays As Integer = Date.DaysInMonth(2010, progettoCorrente.CarichiEstivi_mese + 1)

        'crea fogli
        For i As Integer = 0 To numDays - 1
            ' Day 1 uses sheet 2 itself, and each later day adds a copy of it. Renaming the last
            ' sheet each time gives "Giorno 1", "Giorno 2" and so on. This matches Worksheets(2 +
            ' nGiorno) only while sheet 2 is the template's last sheet.
            If i > 0 Then workbook.Worksheets.AddCopy(2)
            CType(workbook.Worksheets(workbook.Worksheets.Count - 1), Excel.ITabSheet).Name = "Giorno " & (i + 1).ToString
        Next

        For nGiorno As Integer = 0 To numDays - 1

            If mostraStato Then
                frm.lblStato.Text = "Carico termico giornaliero e orario: giorno " & (nGiorno + 1).ToString
                frm.ProgressBar1.Value += 1
                frm.Refresh()
                Application.DoEvents()
            End If

            ' Day nGiorno lives at index 2 + nGiorno. sheet is pointed at it before the helpers
            ' run, because they all write through that field.
            sheet = workbook.Worksheets(2 + nGiorno)

            ' Order within a day: header lines and climate data, then the Locale blocks, the unit
            ' blocks and the building table, each located by its own tag.
            CaricoTermicoGiornoOra_TabGiorno(nGiorno)

            CaricoTermicoGiornoOra_Locale(nGiorno)

            CaricoTermicoGiornoOra_UI(nGiorno)

            CaricoTermicoGiornoOra_Edificio(nGiorno)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Stores the building, the project and the output folder, and builds both file paths; nothing
    ''' is written until Stampa is called. The template name and output name come from
    ''' StampaGenerica, and the template folder from Strumenti.Programma.Folder_Templates.
    ''' </summary>
    Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _folderTemp As String)

        On Error Resume Next

        Me.Edificio = _Edificio

        Me.progettoCorrente = _progettoCorrente

        Me.folderTemp = _folderTemp

        Me.nomeTemplate = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeXLS_ESTIVO_INPUT)
        Me.nomeFile = IO.Path.Combine(Me.folderTemp, StampaGenerica.NomeXLS_ESTIVO_OUTPUT)

    End Sub
End Class

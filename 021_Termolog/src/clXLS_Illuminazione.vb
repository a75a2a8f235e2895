''' <summary>
''' Produces the lighting report workbook. Stampa runs a lighting calculation, chosen by whether
''' lighting environments coincide with rooms, then opens a template, fills it, saves it to the temp
''' folder and opens it. Stampa_Principale fills sheet 0 by finding bracketed placeholder text and
''' writing values there, then builds per-building-unit tables for external, internal and total
''' lighting. Stampa_Dettagli_Locali clones a detail sheet for each room. The fields sheet, nRiga,
''' nCol and Cella are a shared cursor: each table writer leaves nRiga below its output and inserts
''' rows that shift later placeholders down, so call order matters. Every method runs under On Error
''' Resume Next.
''' </summary>
Public Class clXLS_Illuminazione

    '----- Varibili private necessarie per i calcoli/stampe -----
    Private istanzaIlluminazione As clIlluminazione = Nothing
    ''' <summary>
    ''' Building whose UnitàImmobiliari produce one block per unit in each summary table; it is also
    ''' handed to the calculation object built in Stampa.
    ''' </summary>
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Project data read for the room/environment switch and for the lighting options written to
    ''' the sheets: outdoor lighting, flux reduction, double-skin façade and switching system.
    ''' </summary>
    Private progettoCorrente As TERMOLOG.Archivi.clProgetto
    ''' <summary>
    ''' Destination folder: the output workbook path is built from it, and it is passed on to the
    ''' calculation object.
    ''' </summary>
    Private folderTemp As String = ""

    'excel
    Private excelEngine As Syncfusion.XlsIO.ExcelEngine
    ''' <summary>
    ''' Excel application object taken from the engine; it is only used to open the template
    ''' workbook.
    ''' </summary>
    Private applicationIO As Syncfusion.XlsIO.IApplication
    ''' <summary>
    ''' Workbook opened from the template. The row writers look up the named styles rigaBIANCAStyle
    ''' and rigaBIANCABoldStyle in it, so the template has to define them.
    ''' </summary>
    Private workbook As Syncfusion.XlsIO.IWorkbook
    ''' <summary>
    ''' Worksheet currently being written. Stampa_Principale points it at sheet 0 before the
    ''' LogTabella methods run, and Stampa_Dettagli_Locali repoints it at each room sheet in turn.
    ''' </summary>
    Private sheet As Syncfusion.XlsIO.IWorksheet
    ''' <summary>
    ''' One-based row cursor shared by all writers. The table helpers advance it past every row they
    ''' insert, so the next writer continues underneath.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' One-based column cursor. It is reset at the start of every row or placeholder and advanced
    ''' one cell at a time.
    ''' </summary>
    Private nCol As Integer = 1
    ''' <summary>
    ''' Address string for the cell at (nCol, nRiga). It is rebuilt by
    ''' StampaGenerica.XLS_AggiornaCella before every write and passed to sheet.Range.
    ''' </summary>
    Private Cella As String = ""
    ''' <summary>
    ''' Full path of the input template, fixed in the constructor.
    ''' </summary>
    Private nomeTemplate As String = ""
    ''' <summary>
    ''' Full path where the filled workbook is saved and from which it is opened afterwards.
    ''' </summary>
    Private nomeFile As String = ""

    ''' <summary>
    ''' Read by Stampa and by every writer: when True a progress form is created and updated, when
    ''' False nothing visual happens. It has to be set before Stampa is called, because the form
    ''' only exists if the flag was True at that point.
    ''' </summary>
    Public mostraStato As Boolean = True
    ''' <summary>
    ''' Progress form. It is Nothing unless mostraStato was True when Stampa started, and it is
    ''' disposed again at the end of Stampa.
    ''' </summary>
    Private frm As TERMOLOG.Strumenti.frmStatus

    ''' <summary>
    ''' Only stores the inputs and composes the two file paths; no file is touched until Stampa.
    ''' Under On Error Resume Next, a failing path composition leaves the affected path as the empty
    ''' string it was initialised with.
    ''' </summary>
    Public Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _folderTemp As String)

        On Error Resume Next
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp

        ' The template path is built from the program's templates folder and the output path from
        ' folderTemp; SaveAs in Stampa writes to the latter.
        nomeTemplate = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), StampaGenerica.NomeXLS_ILLUMINAZIONE_INPUT)
        nomeFile = IO.Path.Combine(folderTemp, StampaGenerica.NomeXLS_ILLUMINAZIONE_OUTPUT)

    End Sub

    ''' <summary>
    ''' Runs the whole report: calculation, optional progress form, template fill, save, cleanup and
    ''' finally opening the file. It returns early, without creating any workbook, when the
    ''' calculation is not valid. When SaveAs fails it shows the error instead of opening the file.
    ''' </summary>
    Public Sub Stampa()

        On Error Resume Next

        ' The switch picks room-based or environment-based calculation. The same flag is read
        ' again in the three LogTabella methods, so both places follow the same branch.
        If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then

            ' Room-based calculation, whose results are read through ZoneRiscaldate and each
            ' zone's collLocali.
            istanzaIlluminazione = New clIlluminazione_Locali(Edificio, progettoCorrente, folderTemp, "", 0, 0, Nothing, Nothing)

        Else

            ' Environment-based calculation, whose results are read through AmbientiIlluminazione.
            istanzaIlluminazione = New clIlluminazione_AmbientiDiIlluminazione(Edificio, progettoCorrente, folderTemp, "", 0, 0, Nothing, Nothing)

        End If

        ' The calculation always gets its own status display, independent of this class's
        ' mostraStato.
        istanzaIlluminazione.mostraStato = True
        ' Has to run before anything reads CalcoloValido, the zone/environment collections or
        ' their outILL results.
        istanzaIlluminazione.CaricaDati_e_Calcola()

        ' An invalid calculation stops here, before any form, engine or workbook is created, so
        ' there is nothing to clean up.
        If istanzaIlluminazione.CalcoloValido = False Then Exit Sub

        If mostraStato Then

            ' The progress maximum is one step per room (or per environment) plus one for
            ' Stampa_Principale. For example, two zones holding 3 and 2 rooms give nLocali = 5 and
            ' Maximum = 6.
            Dim nLocali As Integer = 0
            If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then

                For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

                    For Each locale_11300 As TERMOLOG.Archivi.Edificio.clLocale_11300 In zonaRiscaldata_11300.collLocali

                        nLocali = nLocali + 1

                    Next

                Next

            Else
                ' With separate lighting environments, each environment counts as one step.
                For Each ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In istanzaIlluminazione.AmbientiIlluminazione

                    nLocali = nLocali + 1

                Next

            End If

            frm = New TERMOLOG.Strumenti.frmStatus
            frm.Text = My.Resources.Stampa_dettaglio_illuminazione
            ' The cancel button is hidden; no code in this class checks for cancellation.
            frm.butAnnulla.Visible = False
            frm.ProgressBar1.Maximum = nLocali + 1
            frm.Show()
            frm.TopMost = True
            ' Lets the form paint before the long, UI-blocking workbook generation starts; the
            ' writers call DoEvents again at each step.
            Application.DoEvents()

        End If

        ' A new engine is created for each run; it is disposed at the end of Stampa, after the
        ' workbook is closed.
        excelEngine = New Syncfusion.XlsIO.ExcelEngine
        applicationIO = excelEngine.Excel
        ' If the template cannot be opened, workbook stays Nothing. The writes that follow raise
        ' errors that Resume Next passes over, and the SaveAs check below then reports the
        ' failure.
        workbook = applicationIO.Workbooks.Open(nomeTemplate)

        ' The summary sheet is filled first, taking the progress step reserved by the +1; the room
        ' sheets follow, one step each.
        Stampa_Principale()
        Stampa_Dettagli_Locali()

        ' Earlier errors passed over by Resume Next would still be held in Err; clearing it makes
        ' the check below reflect SaveAs alone.
        Err.Clear()
        workbook.SaveAs(nomeFile)
        ' Number and description are captured now because Close and Dispose run next and could
        ' overwrite Err.
        Dim salvataggioFallito As Boolean = (Err.Number <> 0)
        Dim descrizioneErrore As String = Err.Description

        ' Workbook and engine are released on both outcomes, before any message box or file
        ' opening.
        workbook.Close()
        excelEngine.Dispose()

        ' The form is TopMost, so closing it first keeps it from covering the message box or the
        ' opened file.
        If mostraStato Then

            frm.Close()
            frm.Dispose()
            frm = Nothing

        End If

        ' On a failed save, the library's error text is shown and the file is not opened.
        If salvataggioFallito Then

            MsgBox(descrizioneErrore, MsgBoxStyle.Exclamation)
            istanzaIlluminazione = Nothing
            Exit Sub

        End If

        ' Only reached after a successful save.
        StampaGenerica.ApriFile_XLS(nomeFile, False)

        ' The calculation object is dropped on both exit paths that follow a valid calculation.
        istanzaIlluminazione = Nothing

    End Sub

    ''' <summary>
    ''' Fills the summary sheet, index 0: the shared header through clXLS_Base.XLS_Comune_Generico,
    ''' three single placeholders, then the external, internal and total per-unit tables. Each value
    ''' replaces the bracketed placeholder text in the cell where FindFirst finds it, so the
    ''' template layout decides where values land.
    ''' </summary>
    Private Sub Stampa_Principale()

        On Error Resume Next

        If mostraStato Then

            frm.lblStato.Text = My.Resources.Stampa_risultati_principali
            ' This is the extra progress step counted by the +1 in Stampa.
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            Application.DoEvents()

        End If

        ' All later writes in this method and in the LogTabella helpers go to this sheet through
        ' the shared field.
        sheet = workbook.Worksheets(0)

        clXLS_Base.XLS_Comune_Generico(sheet, progettoCorrente)

        ' FindFirst searches cell text for the placeholder. When it is absent, the guarded write
        ' is skipped and the template keeps its layout.
        Dim rangeTrovato As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogSNetta]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeTrovato.Column
        nRiga = rangeTrovato.Row

        If rangeTrovato IsNot Nothing Then

            Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' Total useful floor area computed by the calculation object.
            sheet.Range(Me.Cella).Number = istanzaIlluminazione.SupUtileTotale

        End If

        rangeTrovato = sheet.FindFirst("[LogWill_est]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeTrovato.Column
        nRiga = rangeTrovato.Row
        If rangeTrovato IsNot Nothing Then

            Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' The outdoor lighting power is written as a number only when outdoor lighting is
            ' evaluated; otherwise a dash marks it as not applicable.
            If progettoCorrente.Ill_boolValutaIlluminazioneEsterna = True Then
                sheet.Range(Me.Cella).Number = progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna 'max 1000 (non ha senso 0)
            Else
                sheet.Range(Me.Cella).Text = "-"
            End If

        End If

        rangeTrovato = sheet.FindFirst("[LogPresenzaSistemiAutomaticiRiduzione]", Syncfusion.XlsIO.ExcelFindType.Text)
        nCol = rangeTrovato.Column
        nRiga = rangeTrovato.Row
        If rangeTrovato IsNot Nothing Then

            Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' Three possible outputs: a dash when outdoor lighting is not evaluated, otherwise Sì
            ' or No according to the flux-reduction flag.
            If progettoCorrente.Ill_boolValutaIlluminazioneEsterna = True Then
                If progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = True Then
                    sheet.Range(Me.Cella).Text = "Sì"
                Else
                    sheet.Range(Me.Cella).Text = "No"
                End If
            Else
                sheet.Range(Me.Cella).Text = "-"
            End If

        End If

        ' Order matters. Each table inserts rows that push the next table's placeholder further
        ' down, and each method searches for its own placeholder afresh, so it is found at its
        ' shifted row.
        LogTabellaIlluminazioneEsterna()
        LogTabellaIlluminazioneInterna()
        LogTabellaIlluminazioneTotale()

    End Sub

    ''' <summary>
    ''' Writes one detail sheet for each room in the calculation's ZoneRiscaldate. A first pass
    ''' creates and names all sheets by copying sheet 1 while it is still an untouched template; a
    ''' second pass fills them. Filling only after all copies exist keeps each copy free of the
    ''' previous room's values. Both passes walk zones and rooms in the same nested order, which
    ''' ties room number cont to sheet index 1 + cont.
    ''' </summary>
    Private Sub Stampa_Dettagli_Locali()

        On Error Resume Next

        'CREO IL FOGLIO PER OGNI LOCALE (fogli numerati)
        Dim cont As Integer = 0
        ' Example with rooms R1, R2 and R3: R1 keeps sheet 1 and renames it, then two copies of
        ' sheet 1 are appended as sheets 2 and 3 and renamed R2 and R3.
        For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

            For Each locale_11300 As TERMOLOG.Archivi.Edificio.clLocale_11300 In zonaRiscaldata_11300.collLocali

                If cont > 0 Then

                    ' AddCopy appends a copy of sheet 1 at the end of the collection, which is why
                    ' the newly last sheet is the one renamed below.
                    workbook.Worksheets.AddCopy(1)

                End If

                ' For the first room this renames the last sheet, which is sheet 1 only when the
                ' template holds exactly sheets 0 and 1. Each name joins the zone and room
                ' descriptions.
                CType(workbook.Worksheets(workbook.Worksheets.Count - 1), Syncfusion.XlsIO.ITabSheet).Name = zonaRiscaldata_11300.Descrizione & " - " & locale_11300.Descrizione
                cont = cont + 1

            Next

        Next

        'INSERISCO I DATI DI OGNI FOGLIO
        cont = 0

        ' Second pass, in the same order as the first, so the cont-th room lands on the sheet
        ' created for it.
        For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

            For Each locale_11300 As TERMOLOG.Archivi.Edificio.clLocale_11300 In zonaRiscaldata_11300.collLocali

                If mostraStato Then

                    ' One progress step per room, matching the room count made in Stampa.
                    frm.lblStato.Text = My.Resources.Stampa_dettaglio & zonaRiscaldata_11300.Descrizione & " - " & locale_11300.Descrizione
                    frm.ProgressBar1.Value += 1
                    frm.Refresh()
                    Application.DoEvents()

                End If

                ' Sheet 0 is the summary; room sheets start at index 1.
                sheet = workbook.Worksheets(1 + cont)

                ' The same "zone - room" label is written to up to three placeholders, each filled
                ' only if the template contains it.
                Dim rangeTrovato As Syncfusion.XlsIO.IRange = sheet.FindFirst("[Log_NomeLocale]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = zonaRiscaldata_11300.Descrizione & " - " & locale_11300.Descrizione

                End If

                rangeTrovato = sheet.FindFirst("[Log_NomeLocale1]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = zonaRiscaldata_11300.Descrizione & " - " & locale_11300.Descrizione

                End If

                rangeTrovato = sheet.FindFirst("[Log_NomeLocale2]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = zonaRiscaldata_11300.Descrizione & " - " & locale_11300.Descrizione

                End If

                rangeTrovato = sheet.FindFirst("[Log_SUtile]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' The per-room values below come from the room's input (inpILL) and output
                    ' (outILL) data. Enum inputs are written through the cl_INPUT_Illuminazione
                    ' converters, so they appear as text rather than numbers.
                    sheet.Range(Me.Cella).Number = locale_11300.SUtile

                End If

                rangeTrovato = sheet.FindFirst("[Log_TipoIlluminamentoAmbiente]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = TERMOLOG.Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(locale_11300.inpILL.TipoIlluminamentoAmbiente)

                End If

                rangeTrovato = sheet.FindFirst("[Log_TipoSistemaControlloLuce]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = TERMOLOG.Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(locale_11300.inpILL.TipoSistemaControlloLuceArtificiale)

                End If


                rangeTrovato = sheet.FindFirst("[Log_Wn]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' The installed power is taken from the room but evaluated with its zone's
                    ' Classificazione, so the same room type can give different values in
                    ' different zones.
                    sheet.Range(Me.Cella).Number = locale_11300.PotenzaTotaleIlluminazioneArtificiale(zonaRiscaldata_11300.Classificazione)

                End If

                rangeTrovato = sheet.FindFirst("[Log_TipoSistemaControlloPresenza]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = TERMOLOG.Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(locale_11300.inpILL.TipoSistemaControlloPresenza)

                End If

                rangeTrovato = sheet.FindFirst("[Log_SistemaAccensione]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' The switching system is a project-wide setting, so every room sheet shows
                    ' the same text. A value other than the two listed writes nothing, and the
                    ' placeholder text stays.
                    Select Case progettoCorrente.Ill_SistemaAccensione
                        Case TERMOLOG.Archivi.clProgetto.E_ILL_SISTEMA_ACCENSIONE.CENTRALIZZATO
                            sheet.Range(Me.Cella).Text = "Centralizzato"
                        Case TERMOLOG.Archivi.clProgetto.E_ILL_SISTEMA_ACCENSIONE.PER_UNITA_IMMOBILIARE
                            sheet.Range(Me.Cella).Text = "Per unità immobiliare"
                    End Select

                End If

                rangeTrovato = sheet.FindFirst("[Log_FOC]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.Foc

                End If

                rangeTrovato = sheet.FindFirst("[Log_FO]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.Fo

                End If

                rangeTrovato = sheet.FindFirst("[Log_FA]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.Fa

                End If

                rangeTrovato = sheet.FindFirst("[Log_IT]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.I_T

                End If

                rangeTrovato = sheet.FindFirst("[Log_DoppiaPelle]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' Double-skin façade is also project-wide; it is written as Sì/No instead of a
                    ' boolean.
                    If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                        sheet.Range(Me.Cella).Text = "Sì"
                    Else
                        sheet.Range(Me.Cella).Text = "No"
                    End If

                End If

                rangeTrovato = sheet.FindFirst("[Log_TipologiaVetro]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Text = TERMOLOG.Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(locale_11300.inpILL.TipoVetroSerramenti)

                End If

                rangeTrovato = sheet.FindFirst("[Log_FattoreTrasmissioneLuminosa]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.TauD65

                End If

                rangeTrovato = sheet.FindFirst("[Log_AreaAperture]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Me.Cella).Number = locale_11300.outILL.AreaTotaleSerramenti

                End If

                'Tabella dispersioni
                rangeTrovato = sheet.FindFirst("[LogDispersioni]", Syncfusion.XlsIO.ExcelFindType.Text)

                ' The [LogDispersioni] cell is the first data row of the window table; nRiga
                ' starts there and moves down one row for each listed window.
                Dim iColTabellaCol As Integer = rangeTrovato.Column
                Dim iColTabellaRiga As Integer = rangeTrovato.Row

                nRiga = iColTabellaRiga

                ' Each row has 3 fixed columns plus 12 Fshob values, 15 in all; Chr(64 + 15) =
                ' "O", so rows are styled from A to O.
                Dim numeroColonne As Integer = 15  '"Disperdente"
                Dim iUltimaColonna As String = Chr(64 + numeroColonne)

                Dim idisp As Integer = 0
                ' If no element qualifies, nothing is written and the placeholder text stays in
                ' the sheet.
                For Each dispersione_11300 As TERMOLOG.Archivi.Edificio.clDispersione_11300 In locale_11300.collDispersioni

                    nCol = iColTabellaCol

                    'inserisco soltanto i vetri
                    Dim vetro As Boolean = False
                    ' Only windows that are included in solar gains and whose Verso matches the
                    ' horizontal orientation are listed; the orientation is compared
                    ' case-insensitively through upper-cased text.
                    If dispersione_11300.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And dispersione_11300.Includi_Apportosolare Then
                        If dispersione_11300.Verso.ToUpper = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ORIZZONTALE).ToUpper Then
                            vetro = True
                        End If
                    End If

                    If vetro Then

                        ' The first qualifying window reuses the placeholder row. Each later one
                        ' inserts a fresh row at nRiga, pushing everything below down by one,
                        ' including the monthly placeholders searched next.
                        If idisp > 0 Then

                            sheet.InsertRow(nRiga, 1)

                        End If

                        ' The style always covers columns A to O, whatever column the placeholder
                        ' sits in.
                        sheet.Range("A" & nRiga & ":" & iUltimaColonna & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = dispersione_11300.Codice
                        nCol += 1

                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        sheet.Range(Cella).Text = dispersione_11300.Elemento_Disperdente
                        nCol += 1

                        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                        ' Net area is shown with one decimal and thousands separators.
                        sheet.Range(Cella).NumberFormat = "#,##0.0"
                        sheet.Range(Cella).Number = dispersione_11300.AreaNetta
                        nCol += 1

                        'Fshob
                        For k As Integer = 0 To 11

                            ' Twelve Fshob values, indices 0 to 11, fill the twelve columns after
                            ' the area; with the placeholder in column A they land in D to O.
                            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                            sheet.Range(Cella).Number = dispersione_11300.OutINV.Fshob(k)


                            nCol += 1

                        Next

                        ' idisp counts written rows only, so skipped elements never trigger an
                        ' insert.
                        nRiga += 1
                        idisp += 1

                    End If


                Next

                'Io, Dc...
                rangeTrovato = sheet.FindFirst("[Log_IO]", Syncfusion.XlsIO.ExcelFindType.Text)
                ' In each monthly block, the array is written into 12 consecutive cells starting
                ' at its placeholder, with index 0 overwriting the placeholder itself. These
                ' searches run after the window rows were inserted, so the placeholders are found
                ' at their shifted rows.
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'Io
                    For k As Integer = 0 To 11

                        ' Cella is rebuilt after each step, so the loop writes the marker cell
                        ' first and ends with the cursor one column past the twelfth value.
                        sheet.Range(Me.Cella).Number = locale_11300.outILL.I_O(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                rangeTrovato = sheet.FindFirst("[Log_DC]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'Dc
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.Dc(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If


                rangeTrovato = sheet.FindFirst("[Log_D]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'D
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.D_percentuale(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If


                rangeTrovato = sheet.FindFirst("[Log_FDS]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'FDS
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.FD_s(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                rangeTrovato = sheet.FindFirst("[Log_FDC]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'FDC
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.FD_c(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                rangeTrovato = sheet.FindFirst("[Log_CDS]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'CDS
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.CD_s(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If


                rangeTrovato = sheet.FindFirst("[Log_FD]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'FD
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.FD(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If


                rangeTrovato = sheet.FindFirst("[Log_Qill_int_p]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'Qill_int_p
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.Qill_int_p(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                rangeTrovato = sheet.FindFirst("[Log_Qill_int_m]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'Qill_int_m
                    For k As Integer = 0 To 11

                        sheet.Range(Me.Cella).Number = locale_11300.outILL.Qill_int_m(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                rangeTrovato = sheet.FindFirst("[Log_Qill_int]", Syncfusion.XlsIO.ExcelFindType.Text)
                nCol = rangeTrovato.Column
                nRiga = rangeTrovato.Row
                If rangeTrovato IsNot Nothing Then

                    Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    'Qill_int
                    For k As Integer = 0 To 11

                        ' The total interior row is summed here, index by index, from its two
                        ' components; for example, Qill_int_m = 10 and Qill_int_p = 5 give 15.
                        sheet.Range(Me.Cella).Number = locale_11300.outILL.Qill_int_m(k) + locale_11300.outILL.Qill_int_p(k)

                        nCol += 1
                        Me.Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)

                    Next

                End If

                ' Advances to the next room sheet, keeping cont aligned with the creation order of
                ' the first pass.
                cont = cont + 1

            Next

        Next

    End Sub

    ''' <summary>
    ''' Builds the external-lighting table, one block per building unit. The template block is 3
    ''' rows by 15 columns starting at the [LogTabellaIlluminazioneEsterna] cell. The first unit
    ''' uses it in place; for each later unit, 3 rows are inserted at nRiga, where the previous
    ''' unit's output ended, and the original block is copied there. The unit name goes in the
    ''' block's first cell, then a helper appends the unit's rows, total and separator.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneEsterna()

        On Error Resume Next

        Dim numeroColonne As Integer = 15  '"Unità immobiliare"
        Dim numeroRighe As Integer = 3     'risultato

        'trovo la tabella descrizione
        Dim rangeTrovato As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabellaIlluminazioneEsterna]", Syncfusion.XlsIO.ExcelFindType.Text)
        Dim iColTabella As Integer = rangeTrovato.Column
        Dim iRigaTabella As Integer = rangeTrovato.Row 'utilizzo una variabile diversa perchè cambia
        'Trovo la colonna finale
        Dim colonnaIniziale As Object = Chr(64 + iColTabella) & iRigaTabella.ToString   'Parto dal primo slot disponibile
        ' The source block is computed once from the placeholder position; for example, a
        ' placeholder at A5 gives A5 to O7. Rows are only inserted below it, so this address stays
        ' valid for every copy. Chr(64 + n) maps column n to a single letter, so this holds while
        ' the placeholder is in columns A to L (12 + 14 = 26, Z).
        Dim colonnaFinale As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (iRigaTabella + (numeroRighe - 1)).ToString  'fine

        ' contatore distinguishes the first unit, which reuses the template block, from the later
        ' ones, which get a copy.
        Dim contatore As Integer = 0
        For Each unitaImmobliare As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim Nome As String = unitaImmobliare.Nome

            'tutti gli slot riga successivi vengono inserite nuove tabelle
            If contatore > 0 Then

                ' Worked example: the first block is A5:O7 and its helper leaves nRiga = 12; the
                ' second unit inserts rows 12 to 14, copies A5:O7 there and writes its name in
                ' A12.
                iRigaTabella = nRiga
                Dim Rng As Object = Chr(64 + iColTabella) & nRiga.ToString
                Dim Rng1 As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (nRiga + (numeroRighe - 1)).ToString

                'RIGHE IN PIù: La funziona esistente in Interops non funziona
                sheet.InsertRow(nRiga, numeroRighe)

                ' The copy runs after the insert, so the copied block lands in the freshly emptied
                ' rows rather than on the previous unit's separator.
                Dim Rg As Syncfusion.XlsIO.IRange = sheet.Range(colonnaIniziale & ":" & colonnaFinale)
                Dim Rg1 As Syncfusion.XlsIO.IRange = sheet.Range(Rng & ":" & Rng1)
                Rg.CopyTo(Rg1)

            End If

            ' For the first unit, iRigaTabella is still the placeholder row, so the name
            ' overwrites the placeholder text.
            nCol = iColTabella
            nRiga = iRigaTabella

            'Nome
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = Nome

            ' The helper starts writing directly below the 3-row block.
            nRiga += numeroRighe

            'RIGHE SUCCESSIVE (POSITIVE) e TOTALE
            If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then

                ' Follows the same flag as the calculation choice in Stampa, reading zones or
                ' environments accordingly.
                LogTabellaIlluminazioneEsterna_RigheTabella_Locali(unitaImmobliare.GUID)

            Else

                LogTabellaIlluminazioneEsterna_RigheTabella_AmbientiIlluminazione(unitaImmobliare.GUID)

            End If

            contatore = contatore + 1

        Next

    End Sub

    ''' <summary>
    ''' Appends one row for each lighting environment belonging to unit GUID_UI, then a bold total
    ''' row and a blank separator. Each row is inserted at nRiga, so content below is pushed down.
    ''' Layout: name in A, B left empty, useful area in C, twelve Qill_est_m values in D to O. On
    ''' return, nRiga points at the row after the separator. A unit with no environments still gets
    ''' a total row of zeros.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneEsterna_RigheTabella_AmbientiIlluminazione(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        ' Dim with upper bound 11 gives 12 zero-initialised elements, one for each index of the
        ' monthly arrays.
        Dim TotaleQillExtM(11) As Double

        For Each ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In istanzaIlluminazione.AmbientiIlluminazione

            ' Environments are matched to the unit by GUID string equality; an environment
            ' matching no unit is never printed.
            If ambiente.GUID_UI = GUID_UI Then

                nCol = 1
                ' Inserting rather than overwriting keeps the copied block and the later
                ' placeholders intact below.
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ambiente.Nome
                nCol += 1

                ' The second increment skips column B, so the area lands in column C (nCol = 3)
                ' and the monthly values start at D.
                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = ambiente.SUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = ambiente.outILL_Esterna.Qill_est_m(k)
                    TotaleQillExtM(k) += ambiente.outILL_Esterna.Qill_est_m(k)
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        ' The total row is styled bold; nCol + 3 moves from A to D, so each sum sits under its
        ' monthly column.
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = TotaleQillExtM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        ' Skips the empty separator row, so the next unit's block starts one row below it.
        nRiga += 1

    End Sub

    ''' <summary>
    ''' Same layout as the environment variant, but with one row per heated zone of the unit,
    ''' holding the zone description, its SupUtile and the zone's own Qill_est_m values.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneEsterna_RigheTabella_Locali(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        Dim TotaleQillExtM(11) As Double

        For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

            ' Zones are tied to units through GUID_UI.
            If zonaRiscaldata_11300.GUID_UI = GUID_UI Then

                nCol = 1
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = zonaRiscaldata_11300.Descrizione
                nCol += 1

                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = zonaRiscaldata_11300.SupUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = zonaRiscaldata_11300.outILL.Qill_est_m(k)
                    ' Running sum per index; the total row prints these sums.
                    TotaleQillExtM(k) += zonaRiscaldata_11300.outILL.Qill_est_m(k)
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = TotaleQillExtM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        nRiga += 1

    End Sub

    ''' <summary>
    ''' Internal-lighting table, built exactly like the external one from the
    ''' [LogTabellaIlluminazioneInterna] placeholder, which by now sits lower by every row the
    ''' external table inserted.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneInterna()

        On Error Resume Next

        Dim numeroColonne As Integer = 15  '"Unità immobiliare"
        Dim numeroRighe As Integer = 3     'risultato

        'trovo la tabella descrizione
        Dim rangeTrovato As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabellaIlluminazioneInterna]", Syncfusion.XlsIO.ExcelFindType.Text)
        Dim iColTabella As Integer = rangeTrovato.Column
        Dim iRigaTabella As Integer = rangeTrovato.Row 'utilizzo una variabile diversa perchè cambia
        'Trovo la colonna finale
        Dim colonnaIniziale As Object = Chr(64 + iColTabella) & iRigaTabella.ToString   'Parto dal primo slot disponibile
        ' The source block is again 3 rows by 15 columns from the placeholder; for example, A20
        ' gives A20 to O22.
        Dim colonnaFinale As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (iRigaTabella + (numeroRighe - 1)).ToString  'fine

        Dim contatore As Integer = 0
        For Each unitaImmobliare As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim Nome As String = unitaImmobliare.Nome

            'tutti gli slot riga successivi vengono inserite nuove tabelle
            If contatore > 0 Then

                ' Later units start at the row the previous helper left in nRiga.
                iRigaTabella = nRiga
                Dim Rng As Object = Chr(64 + iColTabella) & nRiga.ToString
                Dim Rng1 As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (nRiga + (numeroRighe - 1)).ToString

                'RIGHE IN PIù: La funziona esistente in Interops non funziona
                sheet.InsertRow(nRiga, numeroRighe)

                Dim Rg As Syncfusion.XlsIO.IRange = sheet.Range(colonnaIniziale & ":" & colonnaFinale)
                Dim Rg1 As Syncfusion.XlsIO.IRange = sheet.Range(Rng & ":" & Rng1)
                Rg.CopyTo(Rg1)

            End If

            nCol = iColTabella
            nRiga = iRigaTabella

            'Nome
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = Nome

            nRiga += numeroRighe

            'RIGHE SUCCESSIVE (POSITIVE) e TOTALE
            If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then

                ' Same flag as in Stampa, so the rows come from the collection the calculation
                ' filled.
                LogTabellaIlluminazioneInterna_RigheTabella_Locali(unitaImmobliare.GUID)

            Else

                LogTabellaIlluminazioneInterna_RigheTabella_AmbientiIlluminazione(unitaImmobliare.GUID)

            End If


            contatore = contatore + 1

        Next

    End Sub

    ''' <summary>
    ''' Per-environment internal rows, with the same columns as the external helpers and
    ''' outILL_Interna.Qill_int as the monthly values.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneInterna_RigheTabella_AmbientiIlluminazione(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        Dim TotaleQillM(11) As Double

        For Each ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In istanzaIlluminazione.AmbientiIlluminazione

            If ambiente.GUID_UI = GUID_UI Then

                nCol = 1
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ambiente.Nome
                nCol += 1

                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = ambiente.SUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    sheet.Range(Cella).Number = ambiente.outILL_Interna.Qill_int(k)
                    ' The total row adds up the printed values index by index.
                    TotaleQillM(k) += ambiente.outILL_Interna.Qill_int(k)
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = TotaleQillM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        nRiga += 1

    End Sub


    ''' <summary>
    ''' Per-zone internal rows. The zone value for each index is the sum of its rooms'
    ''' outILL.Qill_int, so a zone without rooms prints zeros.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneInterna_RigheTabella_Locali(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        Dim TotaleQillM(11) As Double

        For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

            If zonaRiscaldata_11300.GUID_UI = GUID_UI Then

                nCol = 1
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = zonaRiscaldata_11300.Descrizione
                nCol += 1

                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = zonaRiscaldata_11300.SupUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    ' For example, two rooms with 3 and 4 at this index give 7 for the zone, and 7
                    ' is also added to the total row.
                    Dim _Qill_int As Double = 0.0
                    For Each locale_11300 As TERMOLOG.Archivi.Edificio.clLocale_11300 In zonaRiscaldata_11300.collLocali
                        _Qill_int += locale_11300.outILL.Qill_int(k)

                    Next

                    sheet.Range(Cella).Number = _Qill_int
                    TotaleQillM(k) += _Qill_int
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = TotaleQillM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        ' Leaves nRiga one row below the separator, where the next unit's copied block is
        ' inserted.
        nRiga += 1

    End Sub


    ''' <summary>
    ''' Total-lighting table, using the same block-per-unit scheme from
    ''' [LogTabellaIlluminazioneTotale], which is now pushed below both previous tables.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneTotale()

        On Error Resume Next

        Dim numeroColonne As Integer = 15  '"Unità immobiliare"
        Dim numeroRighe As Integer = 3     'risultato

        'trovo la tabella descrizione
        Dim rangeTrovato As Syncfusion.XlsIO.IRange = sheet.FindFirst("[LogTabellaIlluminazioneTotale]", Syncfusion.XlsIO.ExcelFindType.Text)
        Dim iColTabella As Integer = rangeTrovato.Column
        Dim iRigaTabella As Integer = rangeTrovato.Row 'utilizzo una variabile diversa perchè cambia
        'Trovo la colonna finale
        Dim colonnaIniziale As Object = Chr(64 + iColTabella) & iRigaTabella.ToString   'Parto dal primo slot disponibile
        ' Same 3-by-15 source block rule, with the same column limit for the single-letter
        ' addresses.
        Dim colonnaFinale As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (iRigaTabella + (numeroRighe - 1)).ToString  'fine

        Dim contatore As Integer = 0
        For Each unitaImmobliare As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            Dim Nome As String = unitaImmobliare.Nome

            'tutti gli slot riga successivi vengono inserite nuove tabelle
            If contatore > 0 Then

                ' Later units start at the row the previous helper left in nRiga.
                iRigaTabella = nRiga
                Dim Rng As Object = Chr(64 + iColTabella) & nRiga.ToString
                Dim Rng1 As Object = Chr(64 + (iColTabella + (numeroColonne - 1))) & (nRiga + (numeroRighe - 1)).ToString

                'RIGHE IN PIù: La funziona esistente in Interops non funziona
                sheet.InsertRow(nRiga, numeroRighe)

                Dim Rg As Syncfusion.XlsIO.IRange = sheet.Range(colonnaIniziale & ":" & colonnaFinale)
                Dim Rg1 As Syncfusion.XlsIO.IRange = sheet.Range(Rng & ":" & Rng1)
                Rg.CopyTo(Rg1)

            End If

            nCol = iColTabella
            nRiga = iRigaTabella

            'Nome
            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = Nome

            nRiga += numeroRighe

            'RIGHE SUCCESSIVE (POSITIVE) e TOTALE
            If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then

                ' Same flag as in Stampa, selecting zone rows or environment rows.
                LogTabellaIlluminazioneTotale_RigheTabella_Locali(unitaImmobliare.GUID)

            Else

                LogTabellaIlluminazioneTotale_RigheTabella_AmbientiIlluminazione(unitaImmobliare.GUID)

            End If

            contatore = contatore + 1

        Next

    End Sub

    ''' <summary>
    ''' Per-zone totals: for each index, the rooms' internal Qill_int summed plus the zone's
    ''' external Qill_est_m. This equals the internal-table value plus the external-table value for
    ''' the same zone and index.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneTotale_RigheTabella_Locali(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        Dim TotaleQillM(11) As Double

        For Each zonaRiscaldata_11300 As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In istanzaIlluminazione.ZoneRiscaldate

            If zonaRiscaldata_11300.GUID_UI = GUID_UI Then

                nCol = 1
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = zonaRiscaldata_11300.Descrizione
                nCol += 1

                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = zonaRiscaldata_11300.SupUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Dim Q As Double = 0.0

                    For Each locale_11300 As TERMOLOG.Archivi.Edificio.clLocale_11300 In zonaRiscaldata_11300.collLocali

                        Q += locale_11300.outILL.Qill_int(k)

                    Next

                    ' For example, rooms with 3 and 4 plus an external value of 2 give 9.
                    Q += zonaRiscaldata_11300.outILL.Qill_est_m(k)

                    sheet.Range(Cella).Number = Q
                    TotaleQillM(k) += Q
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = TotaleQillM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        ' Leaves nRiga one row below the separator for the next unit.
        nRiga += 1

    End Sub

    ''' <summary>
    ''' Per-environment totals: internal Qill_int plus external Qill_est_m at each index, with the
    ''' same columns and total row as the other helpers.
    ''' </summary>
    Private Sub LogTabellaIlluminazioneTotale_RigheTabella_AmbientiIlluminazione(GUID_UI As String)

        On Error Resume Next

        Dim numeroColonne As Integer = 15  'numero di colonne per arrivare alla colonna successiva alla tabella "Ill su suolo pubblico"
        Dim lettera As String = Chr(64 + numeroColonne)

        Dim TotaleQillM(11) As Double

        For Each ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In istanzaIlluminazione.AmbientiIlluminazione

            If ambiente.GUID_UI = GUID_UI Then

                nCol = 1
                sheet.InsertRow(nRiga, 1)
                sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = ambiente.Nome
                nCol += 1

                nCol += 1
                Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = ambiente.SUtile
                nCol += 1

                'Riga che lascio libera
                For k As Integer = 0 To 11

                    Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
                    Dim Q As Double = 0.0

                    Q += ambiente.outILL_Interna.Qill_int(k)


                    ' For example, internal 5 and external 1.5 give 6.5, which is also added to
                    ' the total row.
                    Q += ambiente.outILL_Esterna.Qill_est_m(k)

                    sheet.Range(Cella).Number = Q
                    TotaleQillM(k) += Q
                    nCol += 1

                Next

                nRiga += 1

            End If

        Next

        'RIGA "TOTALE"
        '**************************************
        nCol = 1
        sheet.InsertRow(nRiga, 1)
        sheet.Range("A" & nRiga & ":" & lettera & nRiga).CellStyle = workbook.Styles("rigaBIANCABoldStyle")

        Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
        sheet.Range(Cella).Text = "Totale"
        nCol += 3

        For k As Integer = 0 To 11

            Cella = StampaGenerica.XLS_AggiornaCella(nCol, nRiga)
            ' Each column of the total row is the sum over all environments of the unit at that
            ' index.
            sheet.Range(Cella).Number = TotaleQillM(k)
            nCol += 1

        Next

        nRiga += 1

        'linea di separazione
        sheet.InsertRow(nRiga, 1)
        ' Final position of the cursor; nothing in this class reads nRiga after the last total
        ' table.
        nRiga += 1

    End Sub

End Class

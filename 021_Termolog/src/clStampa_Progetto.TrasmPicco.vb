' Builds the peak-transmission chapter of a project printout as a Word file in the temp folder and
' returns its path, or an empty string when the template is missing or nothing was saved.
' Stampa_TrasmPicco fills the chapter template loaded into txText by walking its application
' fields, keyed by the upper-cased first parameter: the building name, one inserted sub-document
' per heated zone for peak losses and another for peak powers, the per-zone section written by
' SostituisciCampi_TrasmPicco_ZR, and six totals. The two CreaStampa functions build per-zone
' sub-documents on a second text control. For every room with at least one loss entry they append
' a fresh copy of their section template at the selection, fill only that copy's fields, and grow
' its table to one row per loss entry. They then move the selection to the copy's "fine" field, so
' the next room is appended there. Zone loops stop on the Annulla flag and report progress through
' AvanzaProgress.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Media
Imports TERMOLOG.Strumenti.AllineaTesto_Paragrafo
Imports TERMOLOG.Archivi.Edificio


Partial Public Class clStampa_Progetto
    Inherits TERMOLOG.Strumenti.Stampe.clStampaCapitoli

#Region "CAMPI PRIVATI"

#End Region

#Region "PARAMETRI RALLENTAMENTO STAMPA"

#End Region

#Region "CREA STAMPA"

    Private Function Stampa_TrasmPicco() As String
        ' Progress is reported before the template check, so this step advances even when the
        ' chapter is skipped.
        AvanzaProgress("Trasmissione di picco")

        Dim template = Me.nomeTemplate_03_TrasmPicco
        ' A missing template skips the whole chapter; the caller gets an empty string, the same
        ' value returned when saving fails.
        If Not System.IO.File.Exists(template) Then Return String.Empty

        ' 11) SOSTITUZIONE VARIABILI NEL FILE

        Dim OutputFile As String
        ' Fixed file name in the temp folder, so every run writes to the same path; it is cleared
        ' before saving below.
        OutputFile = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Out_P04_TrasmissionePicco.doc")

        ' The chapter template goes into the txText control; the field loop below works on its
        ' ApplicationFields.
        Me.TxText_CaricaTemplateCapitolo(template)

        ' Running totals for the six totals fields. As Doubles they start at zero, and they are
        ' only handed to SostituisciCampi_TrasmPicco_ZR in the Zona branch. Each totals field
        ' therefore prints whatever value its variable holds when the loop reaches it.
        Dim Hd_LocaleTot As Double, Hu_LocaleTot As Double, Ha_LocaleTot As Double, Hg_LocaleTot As Double, H_TrLocaleTot As Double, FItLocaleTot As Double
        Dim StampaPotenzePicco As String
        Dim StampaDispersioniPicco As String

        For Each attribute As TXTextControl.ApplicationField In txText.ApplicationFields
            ' Both sides are upper-cased, so template field names are matched without regard to
            ' case.
            Dim parameter As String = attribute.Parameters(0).ToUpper

            If parameter = "nomeEdificio".ToUpper Then
                attribute.Text = Edificio.Descrizione

            ElseIf parameter = "tabellaDispersioniPicco".ToUpper Then
                ' The placeholder is emptied and a zero-length selection is set at its start, so
                ' each zone's file is loaded at that point. Length is zeroed again after every
                ' load, so the next zone is inserted rather than replacing a selected range.
                attribute.Text = ""
                txText.Selection.Start = attribute.Start
                txText.Selection.Length = 0
                ' contatoreZone restarts for each zone loop, so the progress text counts from one;
                ' the second of five zones shows "Dispersioni di picco [2/5]".
                contatoreZone = 0
                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                    ' Cancelling stops adding zones, but the field loop carries on, so the chapter
                    ' is still saved with the zones inserted so far.
                    If Me.Annulla = True Then Exit For
                    contatoreZone += 1
                    AvanzaProgress(String.Format("Dispersioni di picco [{0}/{1}]", contatoreZone, nrZone))
                    StampaDispersioniPicco = Me.StampaDispersioniPicco(zona.GUID)
                    ' A zone whose sub-document file does not exist is skipped silently; an
                    ' inserted file is deleted from disk right after it is loaded.
                    If System.IO.File.Exists(StampaDispersioniPicco) Then
                        ' The per-zone file is always read as MSWord, whatever its extension.
                        txText.Selection.Load(StampaDispersioniPicco, TXTextControl.StreamType.MSWord, ls)
                        txText.Selection.Length = 0
                        System.IO.File.Delete(StampaDispersioniPicco)
                    End If
                Next

            ElseIf parameter = "tabellaPotenzePicco".ToUpper Then
                ' Same insertion scheme as the losses table, using each zone's peak-power file.
                attribute.Text = ""
                txText.Selection.Start = attribute.Start
                txText.Selection.Length = 0
                contatoreZone = 0
                For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                    If Me.Annulla = True Then Exit For
                    contatoreZone += 1
                    AvanzaProgress(String.Format("Potenze di picco [{0}/{1}]", contatoreZone, nrZone))
                    StampaPotenzePicco = Me.StampaPotenzePicco(zona.GUID)
                    If System.IO.File.Exists(StampaPotenzePicco) Then
                        txText.Selection.Load(StampaPotenzePicco, TXTextControl.StreamType.MSWord, ls)
                        txText.Selection.Length = 0
                        System.IO.File.Delete(StampaPotenzePicco)
                    End If
                Next

            ElseIf parameter = "Zona".ToUpper Then
                attribute.Text = ""
                ' Here the input position, not the selection, is placed at the emptied field.
                ' SostituisciCampi_TrasmPicco_ZR writes each zone from there and receives the six
                ' total variables.
                txText.InputPosition = New TXTextControl.InputPosition(attribute.Start)
                contatoreZone = 0
                For Each Zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                    If Me.Annulla = True Then Exit For
                    contatoreZone += 1
                    AvanzaProgress(String.Format("Trasmissione di picco: Zona [{0}/{1}]", contatoreZone, nrZone))
                    SostituisciCampi_TrasmPicco_ZR(txText, Zona, Hd_LocaleTot, Hu_LocaleTot, Ha_LocaleTot, Hg_LocaleTot, H_TrLocaleTot, FItLocaleTot)
                Next
            ElseIf parameter = "totale_HdLocale".ToUpper Then
                ' Totals print with three decimals and thousands grouping, so 1234.5 becomes
                ' 1,234.500 (separators follow the current culture).
                attribute.Text = Format(Hd_LocaleTot, "#,##0.000")
            ElseIf parameter = "totale_HuLocale".ToUpper Then
                attribute.Text = Format(Hu_LocaleTot, "#,##0.000")
            ElseIf parameter = "totale_HaLocale".ToUpper Then
                attribute.Text = Format(Ha_LocaleTot, "#,##0.000")
            ElseIf parameter = "totale_HgLocale".ToUpper Then
                attribute.Text = Format(Hg_LocaleTot, "#,##0.000")
            ElseIf parameter = "totale_HtrLocale".ToUpper Then
                attribute.Text = Format(H_TrLocaleTot, "#,##0.000")
            ElseIf parameter = "totale_FItLocale".ToUpper Then
                attribute.Text = Format(FItLocaleTot, "#,##0.000")
            End If
        Next

        ' A previous output at the fixed path is removed first, so the existence check after
        ' saving only succeeds for a file written by this call.
        If System.IO.File.Exists(OutputFile) Then
            System.IO.File.Delete(OutputFile)
        End If
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, OutputFile)
        If System.IO.File.Exists(OutputFile) Then
            Return OutputFile
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds one zone's peak-losses sub-document in txtText2 and returns its temp path, or an
    ''' empty string when the template is missing or no file was written.
    ''' </summary>
    Private Function CreaStampa_DispersioniPicco_ZR(ByVal txtText2 As TXTextControl.TextControl, ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) As String
        ' With On Error Resume Next, a failing statement is skipped and execution continues. The
        ' function still reaches the save and may return a partly filled document.
        On Error Resume Next

        Dim template As String = Me.nomeTemplate_03_TrasmPicco_Dispersioni
        If Not System.IO.File.Exists(template) Then Return String.Empty

        Dim OutputFile As String
        ' The zone GUID in the name keeps each zone's file distinct. A leftover file with that
        ' name is deleted, so the final existence check reflects this save only.
        OutputFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "DispersioniPicco_" & ZR.GUID & ".doc")
        If System.IO.File.Exists(OutputFile) Then System.IO.File.Delete(OutputFile)

        ' The control starts empty so the document holds only this zone's rooms; the reset and
        ' each template load are bracketed by Semaforo_Wait and Semaforo_Release.
        Me.Semaforo_Wait()
        txtText2.ResetContents()
        Me.Semaforo_Release()

        Dim tbStrutture As TXTextControl.Table
        Dim rowCorrente As Integer

        For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
            ' Rooms without loss entries get no section at all; if no room has any, an empty
            ' document is still saved.
            If locale.collDispersioni.Count > 0 Then
                Dim StartPosSectionCaricata As Integer
                ' Start of the copy about to be loaded. Fields before this point belong to rooms
                ' already filled, and the filter below skips them.
                StartPosSectionCaricata = txtText2.Selection.Start

                Me.Semaforo_Wait()
                ' Templates ending in .docx are read as WordprocessingML; any other name is read
                ' as MSWord.
                If template.ToLower.EndsWith(".docx") Then
                    txtText2.Selection.Load(template, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txtText2.Selection.Load(template, TXTextControl.StreamType.MSWord, ls)
                End If
                Me.Semaforo_Release()

                ' Net-area sum for this room only, reset for each section.
                Dim totale_An As Double = 0

                For Each currentField As TXTextControl.ApplicationField In txtText2.ApplicationFields
                    ' Only fields at or after the section start are handled. Earlier rooms' fields
                    ' are still listed in ApplicationFields but must not be overwritten.
                    If currentField.Start >= StartPosSectionCaricata Then

                        Select Case currentField.Parameters(0).ToUpper
                            Case "NomeZona".ToUpper
                                currentField.Text = ZR.Descrizione

                            Case "NomeLocale".ToUpper
                                currentField.Text = locale.Descrizione

                            Case "Dispersione".ToUpper
                                currentField.Text = ""
                                ' The input position is moved into the emptied field before
                                ' GetItem and Rows.Add, which pick the table and row from where
                                ' the input position sits. The field therefore has to lie inside
                                ' the template's table row.
                                txtText2.InputPosition = New TXTextControl.InputPosition(currentField.Start)

                                tbStrutture = txtText2.Tables.GetItem ' Prende la pimra tabella disponibile in basso
                                ' Rows 1 and 2 are left to the template's header; data starts at
                                ' row 3.
                                rowCorrente = 3

                                ' The template holds one data row, so count minus one rows are
                                ' added after it: with 4 loss entries, 3 rows are added and rows 3
                                ' to 6 are filled.
                                Dim rowEnd As Integer = locale.collDispersioni.Count
                                If rowEnd > 1 Then
                                    tbStrutture.Rows.Add(TXTextControl.TableAddPosition.After, rowEnd - 1)
                                End If

                                If rowEnd > 0 Then
                                    Dim EP_Struttura As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing
                                    For Each disp As TERMOLOG.Archivi.Edificio.clDispersione_11300 In locale.collDispersioni
                                        ' Each column is written with ScriviCella_TabelleVariabili
                                        ' and then aligned: codes and directions centred, text
                                        ' left, numbers right.
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 1, disp.Codice)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 2, disp.Elemento_Disperdente)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        ' The structure record is looked up by type and ID here
                                        ' only to print its type description in column 3.
                                        EP_Struttura = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 3, TERMOLOG.Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(EP_Struttura))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 4, disp.Verso)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 5, disp.Direzione)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 6, Format(disp.AreaLorda, "#,##0.00"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Se AreaLorda e AreaNetta sono coincidenti la colonna resta vuota
                                        If (disp.AreaLorda - disp.AreaNetta > 0) Then
                                            ' Gross minus net area; gross 12.50 and net 10.30
                                            ' print 2.20, while a zero or negative difference
                                            ' takes the Else branch and prints "-".
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 7, Format(disp.AreaLorda - disp.AreaNetta, "#,##0.00"))
                                        Else
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 7, "-")
                                        End If

                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Mixed walls show "-" as net area and are left out of
                                        ' totale_An; every other type adds its net area to the
                                        ' room sum.
                                        If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Pareti_Miste Then
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 8, "-")
                                        Else
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 8, Format(disp.AreaNetta, "#,##0.00"))
                                            totale_An += disp.AreaNetta
                                        End If
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Windows print Uw from their structure record, fetched
                                        ' with the same type and ID as above; all other elements
                                        ' print the entry's own U, both with three decimals.
                                        If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                            Dim win As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                                            win = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 9, Format(win.Uw, "#,##0.000"))
                                        Else
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 9, Format(disp.U, "#,##0.000"))
                                        End If
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 10, disp.Gruppo)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 11, disp.Note)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        ' Moves to the next row, which Rows.Add created in
                                        ' advance.
                                        rowCorrente += 1
                                    Next
                                    EP_Struttura = Nothing
                                End If

                            Case "totale_An".ToUpper
                                ' Prints the sum accumulated so far, so it covers every row only
                                ' if this field is reached after the Dispersione field.
                                currentField.Text = Format(totale_An, "#,##0.00")

                            Case "fine".ToUpper
                                ' The emptied end marker becomes the zero-length selection where
                                ' the next room's template copy is loaded. That position is also
                                ' the next section's start.
                                currentField.Text = ""
                                txtText2.Selection.Start = currentField.Start
                                txtText2.Selection.Length = 0
                        End Select
                    End If
                Next
            End If

        Next

        ' The document is saved even after a partial fill; its path is returned only if the file
        ' exists afterwards.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txtText2, OutputFile)
        If System.IO.File.Exists(OutputFile) Then
            Return OutputFile
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds one zone's peak-power sub-document the same way: one section per room that has loss
    ''' entries, each with a 16-column table of per-element results.
    ''' </summary>
    Private Function CreaStampa_PotenzePicco(ByVal txtText2 As TXTextControl.TextControl, ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300) As String
        ' As in the losses function, a failing statement is skipped and the function goes on to
        ' the save.
        On Error Resume Next

        Dim template As String = Me.nomeTemplate_03_TrasmPicco_Potenze
        If Not System.IO.File.Exists(template) Then Return String.Empty

        Dim OutputFile As String
        ' File named PotenzePicco_ plus the zone GUID; it is cleared first so the closing
        ' existence check reflects this save.
        OutputFile = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "PotenzePicco_" & ZR.GUID & ".doc")
        If System.IO.File.Exists(OutputFile) Then System.IO.File.Delete(OutputFile)

        Me.Semaforo_Wait()
        ' Starts from an empty control; the Semaforo calls bracket the reset as in the losses
        ' function.
        txtText2.ResetContents()
        Me.Semaforo_Release()

        Dim tbStrutture As TXTextControl.Table
        Dim rowCorrente As Integer

        For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
            ' Sections are created only for rooms with loss entries, the same filter as the losses
            ' table.
            If locale.collDispersioni.Count > 0 Then
                Dim StartPosSectionCaricata As Integer
                ' Section start that limits the field loop to the newly loaded copy.
                StartPosSectionCaricata = txtText2.Selection.Start

                Me.Semaforo_Wait()
                If template.ToLower.EndsWith(".docx") Then
                    txtText2.Selection.Load(template, TXTextControl.StreamType.WordprocessingML, ls)
                Else
                    txtText2.Selection.Load(template, TXTextControl.StreamType.MSWord, ls)
                End If
                Me.Semaforo_Release()

                For Each currentField As TXTextControl.ApplicationField In txtText2.ApplicationFields
                    If currentField.Start >= StartPosSectionCaricata Then
                        Select Case currentField.Parameters(0).ToUpper
                            Case "NomeZona".ToUpper
                                currentField.Text = ZR.Descrizione

                            Case "NomeLocale".ToUpper
                                currentField.Text = locale.Descrizione

                            Case "DTProgetto".ToUpper
                                ' The room's temperature difference from its outPRO_H results,
                                ' printed with one decimal.
                                currentField.Text = Format(locale.outPRO_H.deltaTeta, "#,##0.0")

                            Case "Dispersione".ToUpper
                                currentField.Text = ""
                                ' The input position is moved into the field so GetItem and
                                ' Rows.Add act on this section's table.
                                txtText2.InputPosition = New TXTextControl.InputPosition(currentField.Start)

                                tbStrutture = txtText2.Tables.GetItem ' Prende la pimra tabella disponibile in basso
                                rowCorrente = 3

                                ' One template row plus count minus one added rows; 2 entries add
                                ' 1 row and fill rows 3 and 4.
                                Dim rowEnd As Integer = locale.collDispersioni.Count
                                If rowEnd > 1 Then
                                    tbStrutture.Rows.Add(TXTextControl.TableAddPosition.After, rowEnd - 1)
                                End If

                                If rowEnd > 0 Then
                                    Dim EP_Struttura As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing

                                    For Each disp As TERMOLOG.Archivi.Edificio.clDispersione_11300 In locale.collDispersioni
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 1, disp.Codice)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 2, disp.Elemento_Disperdente)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        EP_Struttura = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 3, TERMOLOG.Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(EP_Struttura))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 4, disp.Verso)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 5, disp.Direzione)
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                        ' Column 6 holds the entry's e value and column 7 its net
                                        ' area, both with two decimals.
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 6, Format(disp.e, "#,##0.00"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 7, Format(disp.AreaNetta, "#,##0.00"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Windows use Uw from their structure record and other
                                        ' elements their own U. Column 9 passes that same value to
                                        ' Hix, so columns 8 and 9 of a row rest on one
                                        ' transmittance.
                                        If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                            Dim win As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                                            win = Me.progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 8, Format(win.Uw, "#,##0.000"))
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 9, Format(disp.Hix(win.Uw), "#,##0.000"))
                                        Else
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 8, Format(disp.U, "#,##0.000"))
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 9, Format(disp.Hix(disp.U), "#,##0.000"))
                                        End If
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Columns 10 to 14 copy the entry's outPRO_H results: btrx
                                        ' with two decimals, then Hd, Hu, Ha and Hg with three.
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 10, Format(disp.outPRO_H.btrx, "#,##0.00"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 11, Format(disp.outPRO_H.Hd, "#,##0.000"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 12, Format(disp.outPRO_H.Hu, "#,##0.000"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 13, Format(disp.outPRO_H.Ha, "#,##0.000"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 14, Format(disp.outPRO_H.Hg, "#,##0.000"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Column 15 reads Fiw for windows and Fi for every other
                                        ' element.
                                        If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 15, Format(disp.outPRO_H.Fiw, "#,##0.000"))
                                        Else
                                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 15, Format(disp.outPRO_H.Fi, "#,##0.000"))
                                        End If
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Equivalent temperature difference, printed with one
                                        ' decimal.
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txtText2, tbStrutture, rowCorrente, 16, Format(disp.outPRO_H.DeltaTetaEquivalente, "#,##0.0"))
                                        txtText2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        rowCorrente += 1
                                    Next
                                    EP_Struttura = Nothing
                                End If

                            ' Totals come straight from the room's own outPRO_H values, not from
                            ' summing the rows written above; totale_FIt prints the room's Fiw.
                            Case "totale_Hd".ToUpper
                                currentField.Text = Format(locale.outPRO_H.Hd, "#,##0.000")
                            Case "totale_Hu".ToUpper
                                currentField.Text = Format(locale.outPRO_H.Hu, "#,##0.000")
                            Case "totale_Ha".ToUpper
                                currentField.Text = Format(locale.outPRO_H.Ha, "#,##0.000")
                            Case "totale_Hg".ToUpper
                                currentField.Text = Format(locale.outPRO_H.Hg, "#,##0.000")
                            Case "totale_FIt".ToUpper
                                currentField.Text = Format(locale.outPRO_H.Fiw, "#,##0.000")
                            Case "fine".ToUpper
                                ' The end marker becomes the insertion point for the next room's
                                ' template copy.
                                currentField.Text = ""
                                txtText2.Selection.Start = currentField.Start
                                txtText2.Selection.Length = 0
                        End Select
                    End If
                Next
            End If
        Next

        ' Saved even if some steps failed; the path is returned only when the file exists.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txtText2, OutputFile)
        If System.IO.File.Exists(OutputFile) Then
            Return OutputFile
        End If
        Return String.Empty
    End Function

#End Region

End Class

' Builds the report chapter on heat transmission toward unheated and neighbouring zones by filling
' word-processor templates through TX Text Control application fields. Stampa_TrasmZNR loads the
' chapter template into the shared txText control and handles each table marker. For each zone it
' builds a fragment in a scratch TextControl, saves it to a temporary .doc, loads it at the marker
' and deletes the file. The SostituisciCampi_* routines follow one pattern: they remember the
' selection start, load a sub-template there, fill only the fields from that point on, and grow a
' template table from row 3 to one row per item.
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Stampe
Imports TXTextControl

Partial Public Class clStampa_Progetto
    Inherits clStampaCapitoli

#Region "GESTIONE TEMPLATE"
    'TEMPLATE CAPITOLO 03
    '----------------------------------------------------------------

    'TEMPLATE CAPITOLO 04
#End Region

    ''' <summary>
    ''' Inserts the peak-transmission sub-template at the current selection of txText and fills it
    ''' for one heated zone, one table row per room. The six ByRef totals are only added to, never
    ''' reset, so the caller must zero them first if it wants per-zone sums rather than a running
    ''' total over several zones.
    ''' </summary>
    Private Sub SostituisciCampi_TrasmPicco_ZR(ByVal txText As TextControl, ByVal ZR As clZonaRiscaldata_11300, ByRef totaleHd As Double, ByRef totaleHu As Double, ByRef totaleHa As Double, ByRef totaleHg As Double, ByRef totaleHtr As Double, ByRef totaleFIt As Double)
        ' Any runtime error below is skipped and execution resumes at the next statement, so a
        ' failing cell write leaves that cell as it was and the loop goes on.
        On Error Resume Next

        '----------------------------------------------------------------------
        'carico il template della pagina generica
        '----------------------------------------------------------------------
        Dim template As String = nomeTemplate_03_TrasmPicco_ZR
        ' Without a template nothing is inserted and the totals are left unchanged.
        If Not System.IO.File.Exists(template) Then Exit Sub
        ' Fields that existed before the load sit before this position, so the field loop below
        ' skips them and only touches the fields just inserted.
        Dim start As Integer = txText.Selection.Start
        ' The stream type follows the extension: ".docx" is read as WordprocessingML, anything
        ' else as the older binary Word format.
        If template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(template, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(template, StreamType.MSWord, ls)
        End If

        For Each txField As ApplicationField In txText.ApplicationFields
            ' This filter lets the routine be called repeatedly on the same control without
            ' refilling fields from earlier inserts.
            If txField.Start >= start Then
                '------------------------------------------------
                Select Case txField.Parameters(0).ToUpper
                    '------------------------------------------------
                    Case "NomeZona".ToUpper
                        txField.Text = ZR.Descrizione

                    Case "Locale".ToUpper
                        txField.Text = ""
                        ' Moving the input position onto the cleared marker makes Tables.GetItem
                        ' return the table that contains it, and Rows.Add insert after the
                        ' marker's row.
                        txText.InputPosition = New InputPosition(txField.Start)
                        Dim tab As Table = txText.Tables.GetItem
                        ' Data starts at row 3, the row holding the "Locale" marker. With 4 rooms,
                        ' 3 rows are added after it and rows 3 to 6 get filled. With one room
                        ' nothing is added, and with none row 3 stays as in the template.
                        Dim riga As Integer = 3

                        Dim nrLocali As Integer = ZR.collLocali.Count
                        'aggiungo eventuali righe
                        If nrLocali > 1 Then tab.Rows.Add(TableAddPosition.After, nrLocali - 1)

                        If nrLocali > 0 Then
                            For Each locale As clLocale_11300 In ZR.collLocali
                                ' Each write is followed by an alignment change that acts on the
                                ' paragraph where ScriviCella_TabelleVariabili leaves the
                                ' selection.
                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 1, locale.Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                ' Temperature difference with one decimal. The "#,##0.0" pattern
                                ' also adds group separators, so 1234.56 prints as 1,234.6 under a
                                ' culture using commas.
                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 2, Format(locale.outPRO_H.deltaTeta, "#,##0.0"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                ' Each H component is printed to three decimals and added,
                                ' unrounded, to its matching running total, so totals can differ
                                ' slightly from the sum of the printed values.
                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 3, Format(locale.outPRO_H.Hd, "#,##0.000")) 'Hd
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                totaleHd = totaleHd + locale.outPRO_H.Hd

                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 4, Format(locale.outPRO_H.Hu, "#,##0.000")) 'Hu
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                totaleHu = totaleHu + locale.outPRO_H.Hu

                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 5, Format(locale.outPRO_H.Ha, "#,##0.000")) 'Ha
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                totaleHa = totaleHa + locale.outPRO_H.Ha

                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 6, Format(locale.outPRO_H.Hg, "#,##0.000")) 'Hg
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                totaleHg = totaleHg + locale.outPRO_H.Hg

                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 7, Format(locale.outPRO_H.H, "#,##0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                ' The row's total coefficient H feeds totaleHtr.
                                totaleHtr = totaleHtr + locale.outPRO_H.H

                                Call ScriviCella_TabelleVariabili(txText, tab, riga, 8, Format(locale.outPRO_H.Fi, "#,##0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                ' The row's Fi value feeds totaleFIt, the last of the six totals.
                                totaleFIt = totaleFIt + locale.outPRO_H.Fi
                                '-------------------------------------------------------------------------------------
                                riga += 1
                            Next
                        End If

                    ' The end marker is removed and the caret collapsed onto its place, so
                    ' anything the caller loads next into this control starts where the marker
                    ' was.
                    Case "fine".ToUpper
                        txField.Text = ""
                        txText.Selection.Start = txField.Start
                        txText.Selection.Length = 0
                        '------------------------------------------------
                    Case Else
                        'non successede nulla 

                End Select

            End If
        Next

    End Sub

    ''' <summary>
    ''' Produces the whole chapter as a temporary .doc and returns its path, or an empty string if
    ''' the template is missing or the save produced no file.
    ''' </summary>
    Private Function Stampa_TrasmZNR() As String

        ' Reports the chapter start before any work, so progress moves even when the template is
        ' absent and the method returns early.
        AvanzaProgress("Trasmissione ZNR")

        '----------------------------------------------------------------------
        'carico il template della pagina generica
        '----------------------------------------------------------------------

        Dim template As String = nomeTemplate_04_TrasmZNR
        ' A missing template yields String.Empty, which callers can read as "no chapter".
        If Not System.IO.File.Exists(template) Then
            Return String.Empty
        End If
        '---------------------------------------------------------------------------------------
        Dim strOutput As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Out_P05_Trasmissione_ZNR.doc")
        '---------------------------------------------------------------------------------------

        TxText_CaricaTemplateCapitolo(template)
        ' Path of the last fragment file written by a SostituisciCampi_* call, checked for
        ' existence before it is loaded.
        Dim out As String
        'Esegue le modifiche a tutti i campi e copia in stream in txText
        For Each txField As ApplicationField In txText.ApplicationFields
            ' Unlike the fill routines, this loop has no start filter because the whole control
            ' holds only the chapter template.
            Select Case txField.Parameters(0).ToUpper
                Case "nomeEdificio".ToUpper
                    txField.Text = Edificio.Descrizione

                ' Table of each heated zone's elements facing unheated zones or sunspaces, one
                ' fragment per zone, stacked at the marker in zone order.
                Case "TabellaTrasm_vs_ZNR".ToUpper

                    txField.Text = ""
                    ' A zero-length selection at the marker's start makes each later
                    ' Selection.Load insert there instead of replacing text.
                    txText.Selection.Start = txField.Start
                    txText.Selection.Length = 0
                    Dim txStampa As New TextControl
                    ' CreateControl gives the scratch control a window handle so it can load, edit
                    ' and save without being placed on a form.
                    txStampa.CreateControl()

                    ' contatoreZone is reset for each table so every progress message counts from
                    ' 1 up to nrZone.
                    contatoreZone = 0
                    For Each ZR As clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                        ' Cancelling stops only this loop. Zones already loaded stay in the
                        ' document and the other markers are still processed.
                        If Annulla Then Exit For
                        contatoreZone += 1
                        AvanzaProgress(String.Format("Trasmissione verso ZNR [{0}/{1}]", contatoreZone, nrZone))
                        ' The scratch control is emptied per zone, so the fill routine's start is
                        ' 0 and it sees only the current zone's fields.
                        txStampa.ResetContents()
                        out = SostituisciCampi_Trasm_vs_ZNR(txStampa, ZR)
                        If System.IO.File.Exists(out) Then
                            txText.Selection.Load(out, StreamType.MSWord, ls)
                            ' Collapsing the selection after each load keeps the next zone's
                            ' fragment from overwriting the one just inserted.
                            txText.Selection.Length = 0
                            ' The fragment file is named after the zone GUID, and deleting it
                            ' right away keeps the temp folder from filling.
                            System.IO.File.Delete(out)
                        End If

                    Next


                    ' The scratch control is released once the marker is handled. The other
                    ' markers each create their own.
                    txStampa.Dispose()

                ' Same stacking as above, but with the per-zone summary of Htiu, Hviu and Hiu
                ' toward each adjacent zone.
                Case "TabellaTrasm_vs_ZConf".ToUpper
                    txField.Text = ""
                    txText.Selection.Start = txField.Start
                    txText.Selection.Length = 0
                    Dim txStampa As New TextControl
                    txStampa.CreateControl()

                    contatoreZone = 0
                    For Each ZR As clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                        If Annulla Then Exit For
                        contatoreZone += 1
                        AvanzaProgress(String.Format("Trasmissione verso Zona confinante [{0}/{1}]", contatoreZone, nrZone))
                        txStampa.ResetContents()
                        out = SostituisciCampi_Trasm_vs_ZConf(txStampa, ZR)
                        If System.IO.File.Exists(out) Then
                            txText.Selection.Load(out, StreamType.MSWord, ls)
                            txText.Selection.Length = 0
                            System.IO.File.Delete(out)
                        End If
                    Next

                    txStampa.Dispose()

                ' One fragment per unheated zone from ZoneNON_SerreSolari, against the nrZoneNON
                ' count.
                Case "tabellaTrasmZNR".ToUpper
                    txField.Text = ""
                    txText.Selection.Start = txField.Start
                    txText.Selection.Length = 0
                    Dim txStampa As New TextControl
                    txStampa.CreateControl()
                    contatoreZone = 0

                    For Each zoneNonC As clZonaConfinante In IstanzaProgetto.ZoneNON_SerreSolari
                        If Annulla Then Exit For
                        contatoreZone += 1
                        AvanzaProgress(String.Format("Trasmissione ZNR [{0}/{1}]", contatoreZone, nrZoneNON))

                        ' Zones without heat-loss elements get no fragment but still count for
                        ' progress. With 3 zones and the second empty, progress shows 1/3, 2/3,
                        ' 3/3 while only two tables are added.
                        If zoneNonC.collDispersioni.Count > 0 Then
                            txStampa.ResetContents()
                            out = SostituisciCampi_TrasmZNR(txStampa, zoneNonC)
                            If System.IO.File.Exists(out) Then
                                txText.Selection.Load(out, StreamType.MSWord, ls)
                                txText.Selection.Length = 0
                                System.IO.File.Delete(out)
                            End If
                        End If

                    Next

                    txStampa.Dispose()

                ' A single fragment built from the zone-free overload of
                ' SostituisciCampi_TrasmZNR, so no per-zone loop or cancellation check applies.
                Case "tabellaZNR".ToUpper
                    AvanzaProgress("Trasmissione ZNR")
                    txField.Text = ""
                    txText.Selection.Start = txField.Start
                    txText.Selection.Length = 0
                    Dim txStampa As New TextControl
                    txStampa.CreateControl()

                    out = SostituisciCampi_TrasmZNR(txStampa)
                    If System.IO.File.Exists(out) Then
                        txText.Selection.Load(out, StreamType.MSWord, ls)
                        txText.Selection.Length = 0
                        System.IO.File.Delete(out)
                    End If
                    txStampa.Dispose()

            End Select
        Next
        ' The fixed output name is reused on every run, so a file left from an earlier run is
        ' deleted before saving.
        If System.IO.File.Exists(strOutput) Then
            System.IO.File.Delete(strOutput)
        End If
        GestoreTxtControl.SalvaFile(txText, strOutput)
        ' The return value depends only on whether the file exists after the save, not on what
        ' SalvaFile reports.
        If System.IO.File.Exists(strOutput) Then
            Return strOutput
        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    ''' Builds, in the given control, the table of one heated zone's heat-loss elements facing an
    ''' unheated zone or sunspace, saves it to a temp .doc named after the zone GUID, and returns
    ''' that path or an empty string.
    ''' </summary>
    Private Function SostituisciCampi_Trasm_vs_ZNR(ByVal txText As TextControl, ByVal ZR As clZonaRiscaldata_11300) As String
        ' Errors are skipped statement by statement. Even a partial fill still reaches the save,
        ' and the path comes back if a file was written.
        On Error Resume Next

        '----------------------------------------------------------------------
        'carico il template della pagina generica
        '----------------------------------------------------------------------

        Dim template As String = nomeTemplate_04_Trasm_vs_ZNR
        If Not System.IO.File.Exists(template) Then Return String.Empty

        '---------------------------------------------------------------------------------------
        Dim strOutput As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, String.Concat(ZR.GUID, ".doc"))
        ' A leftover file with the same GUID name is removed, so the existence check after saving
        ' reflects only this run.
        If System.IO.File.Exists(strOutput) Then System.IO.File.Delete(strOutput)

        '================================================================================================
        Dim start As Integer = txText.Selection.Start
        If template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(template, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(template, StreamType.MSWord, ls)
        End If

        ' Only fields loaded after the remembered start are filled. Since the caller resets the
        ' control first, that is every field of this template.
        For Each txField As ApplicationField In txText.ApplicationFields
            If txField.Start >= start Then
                '------------------------------------------------
                Select Case txField.Parameters(0).ToUpper
                    '------------------------------------------------
                    Case "NomeZona".ToUpper
                        txField.Text = ZR.Descrizione

                    ' The "tab1" marker sits in row 3 of the table that receives one row per
                    ' matching element.
                    Case "tab1".ToUpper
                        txField.Text = ""
                        txText.InputPosition = New InputPosition(txField.Start)
                        Dim tab As Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        ' Rows are counted before any are written. Locale A with 2 matching
                        ' elements and locale B with 1 give nrDisp = 3, so 2 rows are added and
                        ' rows 3 to 5 filled.
                        Dim nrDisp As Integer = 0
                        For Each locale As clLocale_11300 In ZR.collLocali
                            nrDisp += (From x As clDispersione_11300 In locale.collDispersioni Where x.Verso_ZNR OrElse x.Verso_SerraSolare).Count
                        Next


                        'aggiungo eventuali righe
                        If nrDisp > 1 Then tab.Rows.Add(TableAddPosition.After, nrDisp - 1)

                        If nrDisp > 0 Then
                            Dim nome As String = ""
                            For Each locale As clLocale_11300 In ZR.collLocali
                                ' The filter is the same one used in the count, so the rows
                                ' written always equal the rows added.
                                For Each disp As clDispersione_11300 In (From x As clDispersione_11300 In locale.collDispersioni Where x.Verso_ZNR OrElse x.Verso_SerraSolare)
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 1, locale.Descrizione)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


                                    ' The name is cleared for each element, so one without a match
                                    ' gets a blank cell rather than the previous element's zone.
                                    nome = ""
                                    For Each zona As clZonaConfinante In IstanzaProgetto.ZoneNON_SerreSolari
                                        ' The match ignores case, and the first zone in the
                                        ' collection with that description wins. The cell shows
                                        ' the zone's own spelling, not disp.Verso.
                                        If disp.Verso.ToLower = zona.Descrizione.ToLower Then
                                            nome = zona.Descrizione
                                            Exit For
                                        End If
                                    Next

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 2, nome)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 3, disp.Codice)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center


                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 4, disp.Elemento_Disperdente)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                    ' The element's structure record is fetched by type and ID,
                                    ' and only its typology text goes into column 5.
                                    Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 5, clProprietaProgetto.Stringa_TipologiaStruttura(Struttura))
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 6, disp.Direzione)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 7, Format(disp.AreaNetta, "#,##0.00"))
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 8, Format(disp.U, "#,##0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    ' Htiu is printed with one decimal, unlike the three decimals
                                    ' used for U in column 8.
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 9, Format(disp.outPRO_H.Htiu, "#,##0.0"))
                                    '------------------------------------------------------------------------------
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                    riga += 1
                                Next
                            Next

                        End If

                    ' Removing the end marker and parking the caret there leaves no marker text in
                    ' the saved fragment.
                    Case "fine".ToUpper
                        txField.Text = ""
                        txText.Selection.Start = txField.Start
                        txText.Selection.Length = 0

                    Case Else
                        'non successede nulla 

                End Select

            End If
        Next

        '================================================================================================

        GestoreTxtControl.SalvaFile(txText, strOutput)
        If System.IO.File.Exists(strOutput) Then
            Return strOutput
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Builds, in the given control, one zone's summary of the transmission, ventilation and total
    ''' coefficients toward each adjacent zone, saves it to the zone's GUID temp file, and returns
    ''' the path or an empty string.
    ''' </summary>
    Private Function SostituisciCampi_Trasm_vs_ZConf(ByVal txText As TextControl, ByVal ZR As clZonaRiscaldata_11300) As String
        On Error Resume Next

        '----------------------------------------------------------------------
        'carico il template della pagina generica
        '----------------------------------------------------------------------

        Dim template As String = nomeTemplate_04_Trasm_vs_ZConf
        If Not System.IO.File.Exists(template) Then Return String.Empty

        '---------------------------------------------------------------------------------------
        Dim strOutput As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, String.Concat(ZR.GUID, ".doc"))
        ' This routine and SostituisciCampi_Trasm_vs_ZNR use the same GUID-based name, so each
        ' depends on the caller deleting the file before the other runs for the same zone.
        If System.IO.File.Exists(strOutput) Then System.IO.File.Delete(strOutput)


        '================================================================================================
        Dim start As Integer = txText.Selection.Start
        If template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(template, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(template, StreamType.MSWord, ls)
        End If

        For Each txField As ApplicationField In txText.ApplicationFields
            If txField.Start >= start Then
                '------------------------------------------------
                Select Case txField.Parameters(0).ToUpper
                    '------------------------------------------------
                    Case "NomeZona".ToUpper
                        txField.Text = ZR.Descrizione

                    ' The "tab2" marker sits in row 3 of the table to grow.
                    Case "tab2".ToUpper
                        txField.Text = ""
                        txText.InputPosition = New InputPosition(txField.Start)
                        Dim tab As Table = txText.Tables.GetItem
                        Dim riga As Integer = 3

                        'determino il nr. righe:
                        Dim nrRighe As Integer = 0
                        For Each locale As clLocale_11300 In ZR.collLocali
                            nrRighe += locale.coll_OUTPUT_PerOgniZNR_SerraSolare.Count
                        Next

                        'aggiungo eventuali righe
                        If nrRighe > 1 Then tab.Rows.Add(TableAddPosition.After, nrRighe - 1)

                        If nrRighe > 0 Then
                            For Each locale As clLocale_11300 In ZR.collLocali
                                For Each Out As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare In locale.coll_OUTPUT_PerOgniZNR_SerraSolare
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 1, locale.Descrizione)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                                    ' Column 2 always holds this heated zone's name, repeated on
                                    ' each row.
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 2, ZR.Descrizione)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 3, Out.DescrizioneZNR)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


                                    ' Zero values print as "-" instead of 0.00. IIf evaluates both
                                    ' branches, so Format runs even for zero, which is harmless
                                    ' here.
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 4, IIf(Out.Htiu = 0, "-", Format(Out.Htiu, "#,##0.00")))

                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    ' The ventilation and total coefficients follow the same rule:
                                    ' a dash for zero, otherwise two decimals.
                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 5, IIf(Out.Hviu_2012_Progetto = 0, "-", Format(Out.Hviu_2012_Progetto, "#,##0.00")))
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    Call ScriviCella_TabelleVariabili(txText, tab, riga, 6, IIf(Out.Hiu_2012_Progetto = 0, "-", Format(Out.Hiu_2012_Progetto, "#,##0.00")))
                                    '------------------------------------------------------------------------------
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                                    ' The row index only advances inside the inner loop, so rooms
                                    ' without records add no empty rows.
                                    riga += 1
                                Next
                            Next
                        End If

                    Case "fine".ToUpper
                        txField.Text = ""
                        txText.Selection.Start = txField.Start
                        txText.Selection.Length = 0
                        '------------------------------------------------
                    Case Else
                        'non successede nulla 

                End Select

            End If
        Next

        '================================================================================================

        GestoreTxtControl.SalvaFile(txText, strOutput)
        ' Success is judged by the file existing after the save, as in the other fill routine.
        If System.IO.File.Exists(strOutput) Then
            Return strOutput
        Else
            Return String.Empty
        End If

    End Function

End Class

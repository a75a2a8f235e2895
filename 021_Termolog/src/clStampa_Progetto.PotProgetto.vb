' Builds the ventilation and design-power chapters of the project report by loading document
' templates into a TX Text Control and replacing their application fields, and runs the background
' work that computes the project and prepares per-zone peak reports. Stampa_PotProgetto loads the
' chapter template and, at its PotProgetto_ZR field, inserts one zone template per heated zone
' through SostituisciCampi_PotenzaProgetto_ZR. That routine fills one table row per room and adds
' each room's values into totals passed ByRef, which the chapter then writes into its total fields
' before saving to a temp file. The ventilation routine follows the same insert-and-fill pattern.
' The thread routines each use their own control, check Annulla between zones and set a completion
' flag when they end.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Grafici
Imports TERMOLOG.Strumenti.Stampe

Partial Public Class clStampa_Progetto
    Inherits clStampaCapitoli

#Region "05. Verifica ventilazione"


    'Qui possiamo sostituire i campi seguenti: Vprimo
    Private Sub SostituisciCampi_Ventilazione_ZR(ByVal txText As TXTextControl.TextControl, ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByRef totale_VPrimoI As Double, ByRef totale_Hv As Double, ByRef totale_FIv As Double, ByRef totale_Su As Double, ByRef totale_FIrh As Double)
        ' With On Error Resume Next a failing step is skipped and the routine carries on, so a
        ' zone block can be left partly filled while totals already added stay added.
        On Error Resume Next
        Dim TemplateFile As String = Me.nomeTemplate_05_Ventilazione_ZR
        If Not IO.File.Exists(TemplateFile) Then Exit Sub
        ' The zone template is inserted at this caret position, so only fields from here on belong
        ' to this zone.
        Dim posizioneCorrente As Integer = txText.Selection.Start
        ' A .docx template is read as WordprocessingML; any other extension is read in the
        ' control's internal Unicode format.
        If TemplateFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(TemplateFile, TXTextControl.StreamType.WordprocessingML)
        Else
            txText.Selection.Load(TemplateFile, TXTextControl.StreamType.InternalUnicodeFormat)
        End If
        For Each appField As TXTextControl.ApplicationField In txText.ApplicationFields ' cliccato dx sulla x in alto nella barra apri solo quelli; cr, quello di automapping
            ' Fields of zones inserted earlier lie before posizioneCorrente and are skipped, so
            ' they keep their own zone's values.
            If appField.Start >= posizioneCorrente Then 'solo quelli che inizio in corrispondaneza dell'inserimento template
                Select Case appField.Parameters(0).ToUpper
                    Case "NomeZona".ToUpper
                        appField.Text = ZR.Descrizione

                    Case "Frh".ToUpper
                        appField.Text = Format(ZR.fRH, "#,##0.0")

                    Case "Vent".ToUpper
                        appField.Text = "" ' posizionatore di inserimento nella tabella
                        txText.InputPosition = New TXTextControl.InputPosition(appField.Start)
                        ' GetItem with no argument returns the table at the current input
                        ' position, which was just moved onto the Vent marker.
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        ' Room rows start at table row 3; the rows above are left as the template
                        ' has them.
                        Dim riga As Integer = 3
                        Dim nroRighe As Integer = ZR.collLocali.Count
                        ' The template supplies one room row, so only count-1 rows are added: 4
                        ' rooms add 3 rows and fill rows 3 to 6. With 1 room nothing is added;
                        ' with 0 rooms nothing is added or written.
                        If nroRighe > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, nroRighe - 1)
                        For Each locale As clLocale_11300 In ZR.collLocali
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, locale.Descrizione)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(locale.outPRO_H.Vprimo, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            ' Totals are only added to, never reset here, so they sum over every
                            ' zone the caller passes with the same variables.
                            totale_VPrimoI = totale_VPrimoI + locale.outPRO_H.Vprimo
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(locale.outPRO_H.Hv, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_Hv = totale_Hv + locale.outPRO_H.Hv
                            ' deltaTeta is printed but has no running total.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(locale.outPRO_H.deltaTeta, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, Format(locale.outPRO_H.Fi_v, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIv = totale_FIv + locale.outPRO_H.Fi_v
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 6, Format(locale.SUtile, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_Su = totale_Su + locale.SUtile
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 7, Format(locale.outPRO_H.Fi_rh, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIrh = totale_FIrh + locale.outPRO_H.Fi_rh
                            riga = riga + 1
                        Next
                    ' Leaves a zero-length selection at the end marker, so the next zone template
                    ' loaded by the caller goes in here and its fields start after this zone's.
                    Case "fineVent".ToUpper
                        appField.Text = ""
                        txText.Selection.Start = appField.Start
                        txText.Selection.Length = 0

                End Select
            End If
        Next


    End Sub
#End Region

#Region "06. Potenze di progetto"


    ''' <summary>
    ''' Returns the path of the saved chapter file, or an empty string when the template is missing
    ''' or the file was not written.
    ''' </summary>
    Private Function Stampa_PotProgetto() As String
        AvanzaProgress("Potenze di progetto")
        Dim TemplateFile As String = Me.nomeTemplate_06_PotProgetto
        If Not IO.File.Exists(TemplateFile) Then Return String.Empty


        ' The chapter is written to a fixed file name in the user's temp folder, replacing any
        ' earlier copy.
        Dim Out_P06_PotenzeProgetto As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Out_P07_PotenzeProgetto.doc")

        TxText_CaricaTemplateCapitolo(TemplateFile)

        ' All four totals start at 0 and are filled only through the ByRef arguments of the
        ' per-zone calls.
        Dim totale_FIt As Double, totale_FIv As Double, Totale_FIrh As Double, totale_Fihl As Double
        For Each appField As TXTextControl.ApplicationField In txText.ApplicationFields
            Select Case appField.Parameters(0).ToUpper
                Case "nomeEdificio".ToUpper
                    appField.Text = Me.Edificio.Descrizione

                Case "PotProgetto_ZR".ToUpper
                    appField.Text = ""
                    txText.InputPosition = New TXTextControl.InputPosition(appField.Start)
                    ' Zones are inserted one after another, each at the caret the previous zone
                    ' left at its end marker.
                    For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.IstanzaProgetto.ZoneRiscaldate
                        SostituisciCampi_PotenzaProgetto_ZR(txText, ZR, totale_FIt, totale_FIv, Totale_FIrh, totale_Fihl)
                    Next

                ' The total fields are written when the loop reaches them, so they show the full
                ' sums only if they come after the PotProgetto_ZR field in the loop; otherwise
                ' they show 0.0.
                Case "totale_FIt".ToUpper
                    appField.Text = Format(totale_FIt, "#,##0.0")
                Case "totale_FIv".ToUpper
                    appField.Text = Format(totale_FIv, "#,##0.0")
                Case "totale_FIrh".ToUpper
                    appField.Text = Format(Totale_FIrh, "#,##0.0")
                Case "totale_FIhl".ToUpper
                    appField.Text = Format(totale_Fihl, "#,##0.0")
            End Select
        Next


        ' The old file is deleted first, so the existence check after saving reflects this save
        ' only.
        If IO.File.Exists(Out_P06_PotenzeProgetto) Then IO.File.Delete(Out_P06_PotenzeProgetto)
        GestoreTxtControl.SalvaFile(txText, Out_P06_PotenzeProgetto)

        If IO.File.Exists(Out_P06_PotenzeProgetto) Then
            Return Out_P06_PotenzeProgetto
        Else
            Return String.Empty
        End If

    End Function

    Private Sub SostituisciCampi_PotenzaProgetto_ZR(ByVal txText As TXTextControl.TextControl, ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByRef totale_FIt As Double, ByRef totale_FIv As Double, ByRef totale_FIrh As Double, ByRef totale_FIhl As Double)
        ' Same flow as the ventilation routine, with a five-column table and its own end marker.
        On Error Resume Next
        Dim TemplateFile As String = Me.nomeTemplate_06_PotProgetto_ZR
        If Not IO.File.Exists(TemplateFile) Then Exit Sub
        Dim posizioneCorrente As Integer = txText.Selection.Start
        If TemplateFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(TemplateFile, TXTextControl.StreamType.WordprocessingML)
        Else
            txText.Selection.Load(TemplateFile, TXTextControl.StreamType.InternalUnicodeFormat)
        End If
        For Each appField As TXTextControl.ApplicationField In txText.ApplicationFields ' cliccato dx sulla x in alto nella barra apri solo quelli; cr, quello di automapping
            If appField.Start >= posizioneCorrente Then 'solo quelli che inizio in corrispondaneza dell'inserimento template
                Select Case appField.Parameters(0).ToUpper
                    Case "NomeZona".ToUpper
                        appField.Text = ZR.Descrizione
                    Case "Riga".ToUpper
                        appField.Text = "" ' posizionatore di inserimento nella tabella
                        txText.InputPosition = New TXTextControl.InputPosition(appField.Start)
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        Dim riga As Integer = 3
                        Dim nroRighe As Integer = ZR.collLocali.Count
                        ' One room row comes from the template, so 3 rooms add 2 rows and fill
                        ' rows 3 to 5.
                        If nroRighe > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, nroRighe - 1)
                        For Each locale As clLocale_11300 In ZR.collLocali
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, locale.Descrizione)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(locale.outPRO_H.Fi, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIt = totale_FIt + locale.outPRO_H.Fi
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(locale.outPRO_H.Fi_v, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIv = totale_FIv + locale.outPRO_H.Fi_v
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(locale.outPRO_H.Fi_rh, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIrh = totale_FIrh + locale.outPRO_H.Fi_rh
                            ' Column 5 is the room's Fi + Fi_v + Fi_rh, e.g. 1200.0 + 300.0 +
                            ' 150.0 = 1650.0, and the same sum goes into totale_FIhl.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 5, Format(locale.outPRO_H.Fi + locale.outPRO_H.Fi_v + locale.outPRO_H.Fi_rh, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            totale_FIhl = totale_FIhl + (locale.outPRO_H.Fi + locale.outPRO_H.Fi_v + locale.outPRO_H.Fi_rh)
                            riga = riga + 1
                        Next
                    ' Parks the caret at the end marker so the next zone template is loaded after
                    ' this one.
                    Case "fine".ToUpper
                        appField.Text = ""
                        txText.Selection.Start = appField.Start
                        txText.Selection.Length = 0

                End Select
            End If
        Next

    End Sub
#End Region

#Region "Thread"

    Private Sub Calcola_istanzaProgetto_Thread()
        On Error Resume Next
        ' Turns off mostraStato before Calcola runs on this thread.
        _istanzaProgetto.mostraStato = False
        _istanzaProgetto.Calcola()
        ' Because of On Error Resume Next this flag is set even if Calcola raises an error, so it
        ' marks the end of the run rather than its success.
        istanzaProgetto_Calcolate = True

    End Sub


#Region "DispersioniPicco"

    Private Sub Stampa_DispersioniPicco_Thread()
        On Error Resume Next
        contatoreZoneDispersioniPicco = 0
        Dim sw As New Stopwatch
        ' Each thread builds its own control, created between Semaforo_Wait and Semaforo_Release,
        ' and reuses it for every zone.
        Dim txText As New TXTextControl.TextControl : Semaforo_Wait() : txText.CreateControl() : Semaforo_Release()
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.IstanzaProgetto.ZoneRiscaldate
            ' Cancellation is checked only between zones; a zone already started is finished.
            If Annulla Then Exit For
            contatoreZoneDispersioniPicco += 1
            ' The stopwatch is never reset, so ElapsedMilliseconds is cumulative and dividing by
            ' the counter gives the mean per zone: zones taking 300 and 500 ms give 800 / 2 = 400.
            sw.Start()
            ' Each zone's result is stored under its GUID.
            _stampeDispersioniPicco.Add(ZR.GUID, CreaStampa_DispersioniPicco_ZR(txText, ZR))
            sw.Stop()
            TempoMedioDispersioniPicco = sw.ElapsedMilliseconds / contatoreZoneDispersioniPicco
        Next
        ' Reached after a normal end or a cancel, so the flag is set in both cases and the map may
        ' hold only some zones.
        txText.Dispose()
        sw = Nothing
        Me.DispersioniPicco_Calcolate = True
    End Sub
#End Region

#Region "PotenzePicco"

    Private Sub Stampa_PotenzePicco_Thread()
        On Error Resume Next
        contatoreZonePotenzePicco = 0
        Dim sw As New Stopwatch
        ' Same pattern as the peak-dispersion thread, with its own counter, mean time, result map
        ' and flag.
        Dim txText As New TXTextControl.TextControl : Semaforo_Wait() : txText.CreateControl() : Semaforo_Release()
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.IstanzaProgetto.ZoneRiscaldate
            If Annulla Then Exit For
            contatoreZonePotenzePicco += 1
            sw.Start()
            ' Each zone's result is stored under its GUID, reusing this thread's control.
            _stampePotenzePicco.Add(ZR.GUID, CreaStampa_PotenzePicco(txText, ZR))
            sw.Stop()
            TempoMedioPotenzePicco = sw.ElapsedMilliseconds / contatoreZonePotenzePicco
        Next
        ' The control is disposed and the flag set even when the loop stopped on Annulla.
        txText.Dispose()
        sw = Nothing
        Me.PotenzePicco_Calcolate = True
    End Sub

#End Region
#End Region

End Class

' Builds the project report's ventilation chapter and the transmission tables for unheated zones
' by loading Word templates into a TX Text Control document and replacing named application fields
' with project data. Each sub-template is inserted at the current selection start, and only fields
' at or after that point are filled. A field such as "fine" or "finePortateAria" moves the
' selection to where the next insertion must begin. Table blocks grow one row per item. The filled
' document is saved to a file in the temp folder, and its path, or an empty string, is returned.
' Running totals are gathered while the rows are written and printed by total fields met later in
' the field scan.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class clStampa_Progetto
    Inherits TERMOLOG.Strumenti.Stampe.clStampaCapitoli

    ''' <summary>
    ''' Fills the unheated-zone transmission template for one zone: a row per dispersion, then
    ''' net-area and Htue totals. The result is saved as "&lt;zone GUID&gt;.doc" in the temp folder,
    ''' so each zone gets its own file.
    ''' </summary>
    Private Function SostituisciCampi_TrasmZNR(txText As TXTextControl.TextControl, ByVal ZNR As TERMOLOG.Archivi.Edificio.clZonaConfinante) As String
        ' With Resume Next, any failing step is skipped and the next one runs. A failed load or
        ' save ends up as a missing output file, and the method returns an empty string.
        On Error Resume Next

        ' When the template file is missing, nothing is loaded and the caller gets an empty string
        ' rather than a path.
        Dim nomeTemplate As String = nomeTemplate_04_Trasm_ZNR

        If Not IO.File.Exists(nomeTemplate) Then
            Return String.Empty
        End If

        ' Creo un file provvisorio
        Dim nomeFileDestinazione As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, String.Concat(ZNR.GUID, ".doc"))

        ' Verifico se esiste
        If IO.File.Exists(nomeFileDestinazione) Then
            ' Cancello il file
            System.IO.File.Delete(nomeFileDestinazione)
        End If

        ' Carico il template
        Dim posizioneIniziale As Integer = txText.Selection.Start

        ' The extension picks the stream type: ".docx" loads as WordprocessingML, and anything
        ' else, such as ".doc", loads as binary MS Word.
        If nomeTemplate.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.MSWord, ls)
        End If

        ' Esamino l'area dei campi
        Dim c As TXTextControl.ApplicationField

        ' Both totals start at 0 and grow only inside the Dispersione branch. They reach the
        ' totale_An and totale_Htue fields only if those fields are enumerated after the
        ' Dispersione field; otherwise they print 0.
        Dim totale_AreaNetta As Double
        Dim totale_HtueTot As Double

        For Each c In (txText.ApplicationFields)
            ' Fields before the insertion point belong to content already processed, so they are
            ' left alone.
            If c.Start >= posizioneIniziale Then
                ' Both sides are upper-cased, so field names match regardless of case; for
                ' example, a template field "NOMEZNR" still hits the first case.
                Select Case c.Parameters(0).ToUpper
                    Case "nomeZNR".ToUpper
                        c.Text = ZNR.Descrizione

                    Case "Dispersione".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Preparo le coordinate di inserimento
                        txText.InputPosition = New TXTextControl.InputPosition(c.Start)

                        ' Recupero il primo elemento
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        ' Rows 1 and 2 are the template's header rows, and row 3 is its single
                        ' pre-built data row, so writing starts there.
                        Dim rigaCorrente As Integer = 3

                        ' Aggiungo le righe
                        Dim righeAdd As Integer = ZNR.collDispersioni.Count
                        ' The template already has one data row, so only the extra rows are added.
                        ' For 4 dispersions, 3 rows are inserted and rows 3 to 6 are filled. For
                        ' 1, nothing is added. For 0, the loop below is skipped and row 3 keeps
                        ' its template content.
                        If righeAdd > 1 Then
                            tabella.Rows.Add(TXTextControl.TableAddPosition.After, righeAdd - 1)
                        End If

                        If righeAdd > 0 Then
                            For Each dis In ZNR.collDispersioni
                                ' Each dispersion fills columns 1 to 11 of rigaCorrente. Every
                                ' alignment line applies to the selection left by the write just
                                ' before it.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 1, dis.Codice)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 2, dis.Elemento_Disperdente)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                ' Recupero la tipologia della struttura
                                Dim Tariffa As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(dis.tipoStrutt, dis.IDStruttura)
                                ' The structure record is looked up by the dispersion's structure
                                ' type and ID, and column 3 shows its typology as text.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 3, clProprietaProgetto.Stringa_TipologiaStruttura(Tariffa))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 4, dis.Direzione)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                ' "#,##0.00" gives grouping and two decimals in the current
                                ' culture; for example, 1234.5 prints as "1,234.50" under an
                                ' English culture.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 5, Format(dis.AreaLorda, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 6 is gross minus net area, for example 12.5 - 10.0 =
                                ' "2.50". When the two are equal, or net exceeds gross, a dash is
                                ' written instead of zero or a negative number.
                                If dis.AreaLorda - dis.AreaNetta > 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 6, Format(dis.AreaLorda - dis.AreaNetta, "#,##0.00"))
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 6, "-")
                                End If
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 7, Format(dis.AreaNetta, "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                ' Net area is added to the total unrounded, so the printed total
                                ' can differ in the last digit from the sum of the rounded cells.
                                totale_AreaNetta = totale_AreaNetta + dis.AreaNetta

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 8, Format(dis.U, "#,##0.000"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 9, Format(dis.outPRO_H.Htue, "#,##0.000"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                totale_HtueTot = totale_HtueTot + dis.outPRO_H.Htue

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 10, dis.Gruppo)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 11, dis.Note)

                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                ' Moves to the next pre-allocated row; the count added above
                                ' guarantees there is one for every dispersion.
                                rigaCorrente = rigaCorrente + 1
                            Next
                        End If

                    Case "totale_An".ToUpper
                        ' The totals print with three decimals, while the area cells use two.
                        c.Text = Format(totale_AreaNetta, "#,##0.000")

                    Case "totale_Htue".ToUpper
                        c.Text = Format(totale_HtueTot, "#,##0.000")

                    ' Collapsing the selection onto this field makes the next Selection.Load, run
                    ' by whoever prints next, insert right after this block.
                    Case "fine".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Proseguo la stampa dopo il blocco dati
                        txText.Selection.Start = c.Start
                        txText.Selection.Length = 0

                    Case Else
                        ' nulla
                End Select
            End If
        Next

        ' lo salvo in un file temporaneo
        GestoreTxtControl.SalvaFile(txText, nomeFileDestinazione)

        ' The file was deleted before filling, so its presence here means this run's save
        ' succeeded, not that an older copy is still there.
        If IO.File.Exists(nomeFileDestinazione) Then
            Return nomeFileDestinazione
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' Overload without a zone: builds one summary table with a row per zone in
    ''' ZoneNON_SerreSolari. Its output goes to the fixed temp name "TrasmZNR.doc", so each call
    ''' replaces the previous one.
    ''' </summary>
    Private Function SostituisciCampi_TrasmZNR(txText As TXTextControl.TextControl) As String
        On Error Resume Next

        ' Uses the summary-table template, not the per-zone template used by the overload above.
        Dim nomeTemplate As String = nomeTemplate_04_TrasmTabellaZNR

        If Not IO.File.Exists(nomeTemplate) Then
            Return String.Empty
        End If

        ' Creo un file provvisorio
        Dim nomeFileDestinazione As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "TrasmZNR.doc")

        ' Verifico se esiste
        If IO.File.Exists(nomeFileDestinazione) Then
            ' Cancello il file
            System.IO.File.Delete(nomeFileDestinazione)
        End If

        ' Carico il template
        Dim posizioneIniziale As Integer = txText.Selection.Start

        If nomeTemplate.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.MSWord, ls)
        End If

        ' Esamino l'area dei campi
        Dim c As TXTextControl.ApplicationField

        For Each c In (txText.ApplicationFields)
            If c.Start >= posizioneIniziale Then
                Select Case c.Parameters(0).ToUpper
                    Case "Tab3".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Preparo le coordinate di inserimento
                        txText.InputPosition = New TXTextControl.InputPosition(c.Start)

                        ' Recupero il primo elemento
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        ' Same table layout as the per-zone version: two header rows, then data
                        ' from row 3, with the template supplying the first data row.
                        Dim rigaCorrente As Integer = 3

                        ' Aggiungo le righe
                        Dim righeAdd As Integer = IstanzaProgetto.ZoneNON_SerreSolari.Count
                        ' For 3 zones, 2 rows are added after the template row and rows 3 to 5 are
                        ' filled.
                        If righeAdd > 1 Then
                            tabella.Rows.Add(TXTextControl.TableAddPosition.After, righeAdd - 1)
                        End If

                        If righeAdd > 0 Then
                            For Each ZNR In IstanzaProgetto.ZoneNON_SerreSolari
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 1, ZNR.Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

                                ' IIf evaluates both branches, so Format runs even for zero
                                ' values, and the result is an Object passed on as the cell text.
                                ' A value of exactly 0 shows "-"; for example, 3.456 shows "3.46".
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 2, IIf(ZNR.outPRO_H_ZNR_Serra.Htiu = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Htiu, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 3, IIf(ZNR.outPRO_H_ZNR_Serra.Hviu = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Hviu, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 4, IIf(ZNR.outPRO_H_ZNR_Serra.Hiu = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Hiu, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 5, IIf(ZNR.outPRO_H_ZNR_Serra.Htue = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Htue, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 6, IIf(ZNR.outPRO_H_ZNR_Serra.Hvue = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Hvue, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 7, IIf(ZNR.outPRO_H_ZNR_Serra.Hue = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.Hue, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 8 shows bu with the same dash-for-zero rule as the H
                                ' columns.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 8, IIf(ZNR.outPRO_H_ZNR_Serra.bu = 0, "-", Format(ZNR.outPRO_H_ZNR_Serra.bu, "#,##0.00")))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                rigaCorrente = rigaCorrente + 1
                            Next
                        Else
                            ' With no zones, the template's data row is kept and only "Assenti" is
                            ' written into its first column.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 1, "Assenti")
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        End If

                    Case "fine".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Proseguo la stampa dopo il blocco dati
                        txText.Selection.Start = c.Start
                        ' Collapsed selection at the "fine" field, so later content loads after
                        ' this table.
                        txText.Selection.Length = 0
                    Case Else
                        ' nulla
                End Select
            End If
        Next

        ' lo salvo in un file temporaneo
        GestoreTxtControl.SalvaFile(txText, nomeFileDestinazione)

        ' Returns a path only when the save produced the file; otherwise the caller gets an empty
        ' string.
        If IO.File.Exists(nomeFileDestinazione) Then
            Return nomeFileDestinazione
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' Fills the ventilation chapter. It loads the chapter template, prints building-wide flow
    ''' totals and net volume, and expands a flow table and a ventilation section per heated zone.
    ''' It then prints the totals gathered by those expansions and saves to a fixed temp file. It
    ''' has no Resume Next, so errors propagate to the caller.
    ''' </summary>
    Private Function Stampa_Ventilazione() As String
        AvanzaProgress("Ventilazione")

        ' Preparo il template
        Dim nomeTemplate As String = nomeTemplate_05_Ventilazione

        ' Without the chapter template, no progress beyond the label above is made and an empty
        ' string is returned.
        If Not IO.File.Exists(nomeTemplate) Then
            Return String.Empty
        End If

        ' Creo un file provvisorio
        Dim nomeFileDestinazione As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Out_P06_VentilazioneRipresaPicco.doc")

        ' Calcolo
        Dim totale_VPrimoInf As Double
        Dim totale_VPrimoEx As Double
        Dim totale_VPrimoSu As Double

        ' Building totals are summed over every room of every heated zone before any field is
        ' touched. totale_VPrimoInf holds the sum of Vprimo_ex, totale_VPrimoEx the sum of
        ' Vprimo_su, and totale_VPrimoSu the sum of outPRO_H.Vprimo_mec_inf. Each one feeds the
        ' EdVexTot, EdVsuTot and EdVmechTot fields respectively.
        For Each ZR In IstanzaProgetto.ZoneRiscaldate
            ' Each room is cast to clLocale_11300, so collLocali must hold only that type or the
            ' loop throws.
            For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                totale_VPrimoInf = totale_VPrimoInf + loc.Vprimo_ex
                totale_VPrimoEx = totale_VPrimoEx + loc.Vprimo_su
                totale_VPrimoSu = totale_VPrimoSu + loc.outPRO_H.Vprimo_mec_inf
            Next
        Next

        ' Carico il template
        TxText_CaricaTemplateCapitolo(nomeTemplate)

        ' Totali delle portate d'aria
        Dim totale_VPrimoInf_ As Double
        Dim totale_VPrimoEx_ As Double
        Dim totale_VPrimoSu_ As Double
        Dim totale_Vn As Double
        Dim totale_Vprimo_mech_inf As Double

        ' Totali della ventilazione
        Dim totale_VPrimoInf__ As Double
        Dim totale_VPrimoEx__ As Double
        Dim totale_Vn_ As Double
        Dim totale_fRH As Double
        Dim totale_fIrh As Double
        Dim totale_fIv As Double

        ' Sostituisco i valori
        Dim c As TXTextControl.ApplicationField

        ' No start-position filter is used here: every field in txText is scanned, and the one-off
        ' fields are expected once in the chapter template. Fields added by the sub-templates use
        ' names that fall outside these cases.
        For Each c In (txText.ApplicationFields)
            Select Case c.Parameters(0).ToUpper
                Case "nomeEdificio".ToUpper
                    c.Text = Edificio.Descrizione
                Case "EdVexTot".ToUpper
                    c.Text = Format(totale_VPrimoInf, "#,##0.0")
                Case "EdVsuTot".ToUpper
                    c.Text = Format(totale_VPrimoEx, "#,##0.0")
                Case "EdVmechTot".ToUpper
                    c.Text = Format(totale_VPrimoSu, "#,##0.0")
                Case "EdVnetto".ToUpper
                    ' RICALCOLO IL VOLUME NETTO DEL FABBRICATO IN MODO COERENTE CON IL QUADRO RIEPILOGATIVO
                    Dim VolNettoEd As Double = progettoCorrente.IstanzaProprieta.Calcola_VolumeNetto(Cosa_S_V, IstanzaProgetto.GUID, Edificio)
                    ' Net volume is formatted with one decimal, like every value in this chapter.
                    c.Text = Format(VolNettoEd, "#,##0.0")
                ' PORTATE ARIA
                Case "PortateAria_ZR".ToUpper ' SEGNALIBRO CHE INDICA IL PUNTO DOVE AVVVIARE LA STAMPA DELLA TABELLA CON LE PORTATE D'ARIA
                    ' The zone tables are inserted in the order of ZoneRiscaldate. Each call loads
                    ' its template at the selection start, and its finePortateAria field moves the
                    ' selection so the next zone follows it.
                    AvanzaProgress("Portate d'aria")

                    ' svuoto il carattere di scrittura
                    c.Text = ""

                    ' Preparo le coordinate di inserimento
                    txText.InputPosition = New TXTextControl.InputPosition(c.Start)

                    For Each ZR In IstanzaProgetto.ZoneRiscaldate
                        ' These five totals are passed ByRef and never reset between zones, so
                        ' they add up across all zones. For example, zones with room inflows of
                        ' 100 and 50 leave totale_VPrimoInf_ at 150.
                        SostituisciCampi_PortateAria_ZR(txText, ZR, totale_VPrimoInf_, totale_VPrimoEx_, totale_VPrimoSu_, totale_Vn, totale_Vprimo_mech_inf)
                    Next
                ' These totals are meaningful only if their fields come after PortateAria_ZR in
                ' the scan; otherwise they print the initial 0.
                Case "totale_VPrimoInf".ToUpper
                    c.Text = Format(totale_VPrimoInf_, "#,##0.0")
                Case "totale_VPrimoEx".ToUpper
                    c.Text = Format(totale_VPrimoEx_, "#,##0.0")
                Case "totale_VPrimoSu".ToUpper
                    c.Text = Format(totale_VPrimoSu_, "#,##0.0")
                Case "totale_Vn".ToUpper
                    c.Text = Format(totale_Vn, "#,##0.0")
                Case "totale_VPrimoMechInf".ToUpper
                    c.Text = Format(totale_Vprimo_mech_inf, "#,##0.0")
                ' VENTILAZIONE
                Case "Vent_ZR".ToUpper
                    AvanzaProgress("Potenza di ripresa")

                    ' svuoto il carattere di scrittura
                    c.Text = ""

                    ' Preparo le coordinate di inserimento
                    txText.InputPosition = New TXTextControl.InputPosition(c.Start)
                    ' Each zone's ventilation block is filled by SostituisciCampi_Ventilazione_ZR.
                    ' The fields below print whatever that call leaves in the variables passed in
                    ' each position.
                    For Each ZR In IstanzaProgetto.ZoneRiscaldate
                        SostituisciCampi_Ventilazione_ZR(txText, ZR, totale_VPrimoInf__, totale_VPrimoEx__, totale_fIv, totale_Vn_, totale_fIrh)
                        ' fRH is the only ventilation total summed here rather than inside the
                        ' per-zone call.
                        totale_fRH += ZR.fRH
                    Next
                ' OUTPUT VENTILAZIONE
                Case "totale_VPrimoI".ToUpper
                    ' The field names do not match the variable names: totale_VPrimoI prints
                    ' totale_VPrimoInf__, totale_Hv prints totale_VPrimoEx__, and totale_Su prints
                    ' totale_Vn_.
                    c.Text = Format(totale_VPrimoInf__, "#,##0.0")
                Case "totale_Hv".ToUpper
                    c.Text = Format(totale_VPrimoEx__, "#,##0.0")
                Case "totale_FIv".ToUpper
                    c.Text = Format(totale_fIv, "#,##0.0")
                Case "totale_frh".ToUpper
                    c.Text = Format(totale_fRH, "#,##0.0")
                Case "totale_Su".ToUpper
                    c.Text = Format(totale_Vn_, "#,##0.0")
                Case "totale_FIrh".ToUpper
                    c.Text = Format(totale_fIrh, "#,##0.0")
                    ' FINE VENTILAZIONE
            End Select
        Next

        ' lo salvo in un file temporaneo
        If IO.File.Exists(nomeFileDestinazione) Then System.IO.File.Delete(nomeFileDestinazione)

        ' The output file was deleted just above, so a failed save leaves no file and the check
        ' below returns an empty string.
        GestoreTxtControl.SalvaFile(txText, nomeFileDestinazione)

        If IO.File.Exists(nomeFileDestinazione) Then
            Return nomeFileDestinazione
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Inserts one heated zone's flow table at the current selection start, with one row per room.
    ''' It adds the room values to the caller's five ByRef totals, which it reads and extends but
    ''' never resets.
    ''' </summary>
    Private Sub SostituisciCampi_PortateAria_ZR(ByVal txText As TXTextControl.TextControl, ByVal ZR As clZonaRiscaldata_11300, ByRef totale_VPrimoInf As Double _
                        , ByRef totale_VPrimoEx As Double, ByRef totale_VPrimoSu As Double, ByRef totale_Vn As Double, ByRef totale_VPrimoMechInf As Double)
        ' Errors are skipped, so a failing cell write leaves that cell empty and the rest still
        ' run. The caller's totals may then miss some values.
        On Error Resume Next

        ' A missing template adds nothing to the document or the totals, and the caller's loop
        ' goes on to the next zone.
        Dim nomeTemplate As String = nomeTemplate_05_Ventilazione_Portate_ZR

        If Not IO.File.Exists(nomeTemplate) Then
            Return
        End If
        ' Carico il template
        Dim posizioneIniziale As Integer = txText.Selection.Start

        ' Same stream-type choice by extension as the other template loads.
        If nomeTemplate.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomeTemplate, TXTextControl.StreamType.MSWord, ls)
        End If


        ' Esamino l'area dei campi
        Dim c As TXTextControl.ApplicationField
        For Each c In (txText.ApplicationFields)
            ' Only fields in this zone's freshly loaded block, or later, are considered. Earlier
            ' zones' blocks lie before posizioneIniziale and are not rewritten.
            If c.Start >= posizioneIniziale Then
                Select Case c.Parameters(0).ToUpper

                    Case "NomeZona".ToUpper
                        c.Text = ZR.Descrizione


                    Case "PortateAria".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Preparo le coordinate di inserimento
                        txText.InputPosition = New TXTextControl.InputPosition(c.Start)

                        ' Recupero il primo elemento
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        ' Data starts at row 3, below the two header rows of the template table.
                        Dim rigaCorrente As Integer = 3

                        ' Aggiungo le righe
                        Dim righeAdd As Integer = ZR.collLocali.Count
                        ' For 5 rooms, 4 rows are added after the template row.
                        If righeAdd > 1 Then
                            tabella.Rows.Add(TXTextControl.TableAddPosition.After, righeAdd - 1)
                        End If

                        ' There is no zero-count guard here; with no rooms, the loop does not run
                        ' and the template row stays unfilled.
                        For Each Loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 1, Loc.Descrizione)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 2, Format(Loc.Vprimo_min, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 3, Format(Loc.Vprimo_inf, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            ' Only inflow, exhaust, supply, net volume and mechanical infiltration
                            ' are totalled. The min flow (column 2), fv (column 6) and Vprimo
                            ' (column 9) are printed only.
                            totale_VPrimoInf = totale_VPrimoInf + Loc.Vprimo_inf

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 4, Format(Loc.Vprimo_ex, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            totale_VPrimoEx = totale_VPrimoEx + Loc.Vprimo_ex

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 5, Format(Loc.Vprimo_su, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            totale_VPrimoSu = totale_VPrimoSu + Loc.Vprimo_su

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 6, Format(Loc.outPRO_H.fv, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 7, Format(Loc.VolumeNetto, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            totale_Vn = totale_Vn + Loc.VolumeNetto

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 8, Format(Loc.outPRO_H.Vprimo_mec_inf, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            totale_VPrimoMechInf = totale_VPrimoMechInf + Loc.outPRO_H.Vprimo_mec_inf

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCorrente, 9, Format(Loc.outPRO_H.Vprimo, "#,##0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            rigaCorrente = rigaCorrente + 1
                        Next

                    ' Collapsing the selection at this field is what lets the next zone's call, or
                    ' the caller's later fields, continue after this table.
                    Case "finePortateAria".ToUpper
                        ' svuoto il carattere di scrittura
                        c.Text = ""

                        ' Proseguo la stampa dopo il blocco dati
                        txText.Selection.Start = c.Start
                        txText.Selection.Length = 0

                    Case Else
                        ' nulla
                End Select
            End If
        Next
    End Sub

End Class

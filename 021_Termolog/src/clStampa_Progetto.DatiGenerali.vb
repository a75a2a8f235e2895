' Builds the general-data chapter for one heated zone. It loads a Word template into a TX Text
' Control and walks the document's application fields. Each field is filled with a zone value, or,
' for a table-marker field, its table is grown to one row per room and the rows are written by the
' row helpers below. Running totals are summed while the rows are written and printed by later
' total fields, so each total field must come after its row marker in the template. The filled
' document is saved to a temporary file and that path is returned, or an empty string.
Imports Termolog.Strumenti
Imports Termolog.Archivi

Partial Public Class clStampa_Progetto
    Inherits TERMOLOG.Strumenti.Stampe.clStampaCapitoli


#Region "Stampa Capitolo 2_11300 - Dati Generali "

    ''' <summary>
    ''' Takes the shared text control and the zone to print. The returned path is the saved
    ''' temporary document, or an empty string when the template is missing or the save leaves no
    ''' file. Under On Error Resume Next, a runtime error moves on to the next statement, so a
    ''' failing field or row leaves that part unfilled and the document is still saved.
    ''' </summary>
    Private Function SostituisciCampi_DatiGenerali_ZR(ByVal txtText2 As TXTextControl.TextControl, ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300) As String
        ' VISUALIZZA Zone riscaldate AI SENSI EN 11300 PRIMA PARTE
        On Error Resume Next


        Dim testoCap As String = Me.nomeTemplate_01_DatiGenerali_ZR
        ' With no template on disk, the method stops here, before touching the temporary file or
        ' the control.
        If System.IO.File.Exists(testoCap) = False Then
            Return String.Empty
        End If
        ' The temporary name comes from the zone GUID, so each zone gets its own file. A leftover
        ' file is deleted first; otherwise the existence check at the end could return an old
        ' document if this save fails.
        Dim NomeFileTemp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, ZR.GUID & ".doc")
        If IO.File.Exists(NomeFileTemp) Then IO.File.Delete(NomeFileTemp)

        ' Clearing the control and taking the selection start marks where the loaded template
        ' begins; fields before that position are skipped in the loop.
        txtText2.ResetContents()
        Dim inizioCursore As Integer = txtText2.Selection.Start
        ' The extension is lower-cased before the test, so ".DOCX" also loads as WordprocessingML;
        ' any other extension is read as the binary Word format.
        If testoCap.ToLower.EndsWith(".docx") Then
            txtText2.Selection.Load(testoCap, TXTextControl.StreamType.WordprocessingML)
        Else
            txtText2.Selection.Load(testoCap, TXTextControl.StreamType.MSWord)

        End If

        ' The totals start at zero and grow only while row markers are processed. A total field
        ' met before its row marker prints 0.0.
        Dim totaleSdProg As Double
        Dim totaleSuProg As Double
        Dim totaleVNettoProg As Double

        Dim totaleVprimo_inf As Double

        Dim totaleVprimo_ex As Double
        Dim totaleVprimo_su As Double

        Dim tabella As TXTextControl.Table

        ' Shared by all table cases and reset to 3 by each one, so each table's rows are counted
        ' on their own.
        Dim nRiga As Integer
        For Each campoApplString As TXTextControl.ApplicationField In txtText2.ApplicationFields
            If campoApplString.Start < inizioCursore Then Continue For


            ' The first field parameter and every case literal are both upper-cased, so template
            ' tags match whatever their case.
            Select Case campoApplString.Parameters(0).ToUpper
                ' DATI GENERALI ZR

                Case "NomeZona".ToUpper
                    campoApplString.Text = ZR.Descrizione

                Case "clScherm".ToUpper
                    ' These lookups turn the zone's stored combo-box indices into printable text.
                    campoApplString.Text = Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.ClasseDiSchermatura(ZR.cmbClasseSchermatura)

                Case "tipoCostr".ToUpper
                    campoApplString.Text = Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.TipoCostruzione(ZR.cmbTipoCostruzione)

                Case "massaEd".ToUpper
                    campoApplString.Text = Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.MassaEdificio(ZR.cmbMassaEdificio)

                Case "cadTemp".ToUpper
                    campoApplString.Text = Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.CadutaTempAttenuazione(ZR.Classificazione, ZR.cmbCadutaTempAttenuazione)

                Case "TempRip".ToUpper
                    campoApplString.Text = Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.TempoRipresa(ZR.cmbTempoRipresa)


                Case "FattRip".ToUpper
                    ' The "#,##0.0" pattern gives one decimal with grouping in the current
                    ' culture; for example 1234.56 prints as 1,234.6 with English separators.
                    campoApplString.Text = Format(ZR.fRH, "#,##0.0")


                Case "RigaPortataMinima".ToUpper

                    ' The marker text is cleared and the input position is moved to the field, so
                    ' that Tables.GetItem() returns the template table holding the marker.
                    campoApplString.Text = ""
                    txtText2.InputPosition = New TXTextControl.InputPosition(campoApplString.Start)
                    tabella = txtText2.Tables.GetItem()


                    ' Writing starts at row 3, the template's single data row. Adding count minus
                    ' one rows after it gives exactly one row per room. For example, with 4 rooms,
                    ' 3 rows are added and rows 3 to 6 are written. With 0 rooms, nothing is added
                    ' or written.
                    nRiga = 3
                    Dim numLocali As Integer = ZR.collLocali.Count

                    If numLocali > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, numLocali - 1)
                    If numLocali > 0 Then
                        Dim supDisp As Double
                        For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                            ' The gross dispersing surface is worked out for this single room. The
                            ' same value goes into the table cell and into the zone total, so the
                            ' printed total equals the sum of the column.
                            supDisp = clDati.SVAUTO_CalcolaSuperficieLordaDisperdente(clDati.E_CalcolaSLordaDisperdente.SingoloLOCALE, Me.Edificio, locale.Id.ToString, Me.FolderTemp, Me.progettoCorrente, Nothing)

                            PortataMin_AggiungiRiga(txtText2, tabella, nRiga, locale, supDisp)
                            totaleSdProg += supDisp
                            ' Useful surface and net volume are summed per room, in step with the
                            ' row just written.
                            totaleSuProg += locale.SUtile

                            totaleVNettoProg += locale.VolumeNetto
                            nRiga += 1
                        Next

                    End If


                Case "totale_Sd".ToUpper
                    campoApplString.Text = Format(totaleSdProg, "#,##0.0")
                Case "totale_Su".ToUpper
                    campoApplString.Text = Format(totaleSuProg, "#,##0.0")
                Case "totale_Vnetto".ToUpper
                    campoApplString.Text = Format(totaleVNettoProg, "#,##0.0")


                    ' DATI INFILTRAZIONE

                Case "RigaPortataInfiltrazione".ToUpper

                    campoApplString.Text = ""
                    txtText2.InputPosition = New TXTextControl.InputPosition(campoApplString.Start)
                    tabella = txtText2.Tables.GetItem()


                    ' Same row-growing scheme as the minimum-flow table, with one row per room and
                    ' the infiltration flow summed for its total field.
                    nRiga = 3
                    Dim numLocali As Integer = ZR.collLocali.Count

                    If numLocali > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, numLocali - 1)
                    If numLocali > 0 Then

                        For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                            PortataInfiltrazione_AggiungiRiga(txtText2, tabella, nRiga, locale)
                            totaleVprimo_inf += locale.Vprimo_inf
                            nRiga += 1
                        Next

                    End If

                Case "totale_Vprimoinf".ToUpper
                    campoApplString.Text = Format(totaleVprimo_inf, "#,##0.0")


                Case "RigaVentMecc".ToUpper

                    campoApplString.Text = ""
                    txtText2.InputPosition = New TXTextControl.InputPosition(campoApplString.Start)
                    tabella = txtText2.Tables.GetItem()


                    nRiga = 3
                    ' Only rooms whose VentNaturale flag is False are counted. The loop below uses
                    ' the same filter, so the rows added match the rows written.
                    Dim numLocali As Integer = (From x In ZR.collLocali Where x.VentNaturale = False).Count

                    If numLocali > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, numLocali - 1)
                    If numLocali > 0 Then

                        For Each locale As Archivi.Edificio.clLocale_11300 In (From x In ZR.collLocali Where x.VentNaturale = False)

                            VentilazioneMecc_AggiungiRiga(txtText2, tabella, nRiga, locale)
                            ' Extract and supply flows are summed only over the filtered rooms,
                            ' matching the rows printed.
                            totaleVprimo_ex += locale.Vprimo_ex
                            totaleVprimo_su += locale.Vprimo_su
                            nRiga += 1
                        Next

                    End If


                Case "totale_Vprimoex".ToUpper
                    campoApplString.Text = Format(totaleVprimo_ex, "#,##0.0")
                Case "totale_Vprimosu".ToUpper
                    campoApplString.Text = Format(totaleVprimo_su, "#,##0.0")


                Case "RigaVentNat".ToUpper

                    campoApplString.Text = ""
                    txtText2.InputPosition = New TXTextControl.InputPosition(campoApplString.Start)
                    tabella = txtText2.Tables.GetItem()


                    nRiga = 3
                    ' A row is counted for each combination of room, output entry for that room,
                    ' and one of the six neighbour slots whose id equals the entry's IDZNR. For
                    ' example, if slots 0 and 3 of a room both hold the same IDZNR, that room
                    ' gives two rows.
                    Dim numVN As Integer = 0
                    For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                        For Each SZNR As Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare In locale.coll_OUTPUT_PerOgniZNR_SerraSolare
                            For a As Short = 0 To 5
                                If locale.Id_AmbienteConfinante(a) = SZNR.IDZNR Then
                                    numVN += 1
                                End If

                            Next
                        Next
                    Next
                    If numVN > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, numVN - 1)

                    If numVN > 0 Then

                        ' This second pass repeats the counting loops exactly, so the number of
                        ' rows written equals numVN and matches the rows added.
                        For Each locale As Archivi.Edificio.clLocale_11300 In ZR.collLocali

                            For Each SZNR As Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare In locale.coll_OUTPUT_PerOgniZNR_SerraSolare
                                For a As Short = 0 To 5
                                    If locale.Id_AmbienteConfinante(a) = SZNR.IDZNR Then
                                        ' The slot index and the matching entry are passed on, so
                                        ' the row shows the data for that specific neighbour.
                                        VentilazioneNat_AggiungiRiga(txtText2, tabella, nRiga, locale, a, SZNR)
                                        nRiga += 1
                                    End If

                                Next
                            Next

                        Next

                    End If


                Case "fine".ToUpper

                    ' The end marker is cleared, and the selection is collapsed to zero length at
                    ' its position, leaving the cursor there.
                    campoApplString.Text = ""

                    txtText2.Selection.Start = campoApplString.Start
                    txtText2.Selection.Length = 0

            End Select
        Next


        ' Only a file that exists after saving is reported. Because any earlier copy was deleted
        ' at the start, an existing file here comes from this save.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txtText2, NomeFileTemp)
        If IO.File.Exists(NomeFileTemp) = True Then
            Return NomeFileTemp
        Else
            Return String.Empty
        End If

    End Function


#Region "Tabelle  Variabili"
    'Stampa 

    Private Sub DatiGeneraliZNR_AggiungiRiga(ByVal txText As TXTextControl.TextControl, _
                                  ByVal tabella As TXTextControl.Table, _
                                  ByVal nRiga As Integer, _
                                  ByVal ZNR As clProprietaProgetto.TIPO_ZONE)

        ' Writes one row for a zone in five columns: name, net volume, N, volume times N, and 0.34
        ' times volume times N. For example, VNetto 200 and N 0.5 give 100.0 and 34.0. Errors are
        ' passed over, so one bad cell does not stop the rest of the row.
        On Error Resume Next

        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, ZNR.Nome)
        ' Each alignment line comes after a cell write and applies to the selection that write
        ' leaves. The name column is centred and the numeric columns are right-aligned.
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Format(ZNR.VNetto, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(ZNR.N, "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(ZNR.VNetto * ZNR.N, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(0.34 * ZNR.VNetto * ZNR.N, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

    End Sub

    Private Sub DatiGeneraliZConf_AggiungiRiga(ByVal txText As TXTextControl.TextControl, _
                                    ByVal tabella As TXTextControl.Table, _
                                    ByVal nRiga As Integer, _
                                    ByVal ZNR As clProprietaProgetto.TIPO_ZONE)

        ' Writes one row for a bordering zone in seven columns, using the same pattern of writing
        ' a cell and then aligning it.
        On Error Resume Next


        With ZNR


            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, .Nome)
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            ' IIf evaluates both texts and returns an Object. The Boolean flag picks which text is
            ' printed: same building or other building, and continuous or occasional occupancy.
            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, IIf(.StessoFabbricatoZConf, "Appartentente ad altra u.i. dello stesso fabbricato", "Appartentente ad altro fabbricato"))
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, IIf(.OccupContinuaZConf, "prevalentemente continua", "saltuaria "))
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

            'Valori interni zona confinante
            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(.UimZConf, "#,##0.00"))
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(.UemZConf, "#,##0.00"))
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

            Dim PerVetrate As String = ""
            ' PZConf values 0 to 9 map to ten-percent glazing bands. Any other value matches no
            ' case and leaves the cell empty.
            Select Case .PZConf
                Case 0 : PerVetrate = "fino a 10%"
                Case 1 : PerVetrate = "da 10 a 20 %"
                Case 2 : PerVetrate = "da 20 a 30 %"
                Case 3 : PerVetrate = "da 30 a 40 %"
                Case 4 : PerVetrate = "da 40 a 50 %"
                Case 5 : PerVetrate = "da 50 a 60 %"
                Case 6 : PerVetrate = "da 60 a 70 %"
                Case 7 : PerVetrate = "da 70 a 80 %"
                Case 8 : PerVetrate = "da 80 a 90 %"
                Case 9 : PerVetrate = "oltre 90 %"

            End Select
            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, PerVetrate)
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center


            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(.baZConf, "#,##0.00"))
            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


        End With

    End Sub

    Private Sub PortataMin_AggiungiRiga(ByVal txText As TXTextControl.TextControl, _
                                  ByVal tabella As TXTextControl.Table, _
                                  ByVal nRiga As Integer, _
                                  ByVal locale As Archivi.Edificio.clLocale_11300, ByVal supDisp As Double)

        ' Fills one row of the minimum-flow table in eight columns. The dispersing surface is
        ' passed in by the caller, which adds the same value to its total. The other values are
        ' read from the room, and volume and flow are printed with one decimal while NMin is
        ' printed with two.
        On Error Resume Next

        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, locale.Descrizione)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Format(locale.TProgetto_H, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(supDisp, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(locale.SUtile, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(locale.HNetta, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format(locale.VolumeNetto, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(locale.NMin, "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 8, Format(locale.Vprimo_min, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

    End Sub

    Private Sub PortataInfiltrazione_AggiungiRiga(ByVal txText As TXTextControl.TextControl, _
                                  ByVal tabella As TXTextControl.Table, _
                                  ByVal nRiga As Integer, _
                                 ByVal locale As Archivi.Edificio.clLocale_11300)

        ' Fills one row of the infiltration table in eight columns. The exposed openings, window
        ' airtightness and height above ground are stored as combo indices and turned into text by
        ' the print lookups. n50, e, epsilon and the infiltration flow are printed from the room
        ' directly.
        On Error Resume Next

        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, locale.Descrizione)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.ApertureEsposte_Locale(locale.cmbApertureEsposte))
        ' The openings description is justified, unlike the centred or right-aligned columns
        ' around it.
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Justify
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(locale.n50, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.GradoTenutaSerramenti_Locale(locale.cmbGradiTenutaAria))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format(locale.e, "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Archivi.Edificio.clZonaRiscaldata_11300_PerStampa.HLocaleSopraTerreno_Locale(locale.cmbHLocaleSopraTerreno))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format(locale.epsilon, "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 8, Format(locale.Vprimo_inf, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

    End Sub

    Private Sub VentilazioneMecc_AggiungiRiga(ByVal txText As TXTextControl.TextControl, _
                                ByVal tabella As TXTextControl.Table, _
                                ByVal nRiga As Integer, _
                               ByVal locale As Archivi.Edificio.clLocale_11300)

        ' Fills one row of the mechanical ventilation table: the room name, extract flow, supply
        ' flow and tetasu, each number printed with one decimal. The caller passes only rooms not
        ' marked as naturally ventilated.
        On Error Resume Next

        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, locale.Descrizione)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, Format(locale.Vprimo_ex, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format(locale.Vprimo_su, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format(locale.tetasu, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

    End Sub


#End Region

#End Region

End Class

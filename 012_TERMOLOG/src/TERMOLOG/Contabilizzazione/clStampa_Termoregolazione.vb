' Builds a thermoregulation report inside a TX Text Control editor by loading Word templates and
' filling their application fields. Compila_Tutto chooses the parts from a list of flags: index 0
' for the cover and index 1 for the chapter. Between the two it moves the insertion point to the
' end of the text. Each fill method records the selection start before loading its template and
' only touches fields that begin at or after that position, so content already in the editor is
' left alone. The chapter builder first counts the rows it needs, then grows the template's table
' and fills it by walking the same buildings, risers and terminals in the same order. Every method
' runs under On Error Resume Next, so a failing statement is skipped and the next one runs.
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Has only shared methods and no fields, so its methods share data only through the editor's
''' content and the chapter counter passed by reference.
''' </summary>
Public Class clStampa_Termoregolazione
    Public Shared Sub Compila_Tutto(ByVal txText As TXTextControl.TextControl, ByVal condo As Condominio, ByVal compila As List(Of Boolean))
        On Error Resume Next
        ' Chapter number passed by reference to the chapter builder, which raises it once for each
        ' CODICECAPITOLO field it fills.
        Dim v As Integer = 1
        If compila(0) Then
            Compila_Copertina(txText, condo)
        End If
        ' Puts the insertion point after all existing text, so the chapter template loads after
        ' the cover, or after whatever the editor already holds if the cover is skipped.
        txText.InputPosition = New TXTextControl.InputPosition(txText.Text.Length)
        If compila(1) Then
            Compila_termoregolazione(txText, v, condo)
        End If
    End Sub
    ''' <summary>
    ''' Loads the cover template at the current selection and fills its condominium, studio and date
    ''' fields.
    ''' </summary>
    Public Shared Sub Compila_Copertina(ByVal txText As TXTextControl.TextControl, ByVal condo As Condominio)
        On Error Resume Next
        Dim psFilenome As String = IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_copertina_termo.doc")
        ' Taking the start before loading limits the loop to fields from this template. For
        ' example, if the editor already holds 500 characters, only fields starting at 500 or
        ' later are filled.
        Dim nStart As Integer = txText.Selection.Start
        Dim load_settings As New TXTextControl.LoadSettings
        ' Reads merge fields of these three formats from the template as application fields, which
        ' the loop below then fills.
        load_settings.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.HighEdit Or ApplicationFieldFormat.MSWordTXFormFields
        txText.Selection.Load(psFilenome, TXTextControl.StreamType.WordprocessingML, load_settings)
        ' Studio data is loaded once before the loop because every field is offered to
        ' StampaStudio.
        AnagraficaStudio.CaricaDati()
        ' Each field is offered to both helpers and then to the local Select, so it gets filled by
        ' whichever one recognises its upper-cased first parameter.
        For Each tfField As TXTextControl.ApplicationField In txText.ApplicationFields
            If tfField.Start >= nStart Then
                HelperStampa.StampaCondominio(txText, tfField, condo)
                HelperStampa.StampaStudio(txText, tfField, AnagraficaStudio.Studio)
                Select Case tfField.Parameters(0).ToUpper
                    Case "DATACOMPILAZIONE"
                        ' Long date format of the current thread culture.
                        tfField.Text = Now.ToLongDateString
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds a landscape section, loads the chapter template into it, numbers the chapter and builds
    ''' the table of terminals at the CALCOLO field. numcap is passed by reference, so the caller
    ''' sees each increment.
    ''' </summary>
    Private Shared Sub Compila_termoregolazione(ByVal txText As TXTextControl.TextControl, ByRef numcap As Integer, ByVal condo As Condominio)
        ' Row counter for the table. It starts at zero and is never reset inside the loop.
        Dim Righe As Integer
        On Error Resume Next
        Dim psFilenome As String = IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_termoregolazione.doc")
        ' Taken before the section is added, so the new section break and the loaded template both
        ' fall at or after nStart.
        Dim nStart As Integer = txText.Selection.Start
        ' The chapter starts on a new page, and the last section, which is the one just added, is
        ' switched to landscape.
        txText.Sections.Add(SectionBreakKind.BeginAtNewPage)
        txText.Sections.Item(txText.Sections.Count).Format.Landscape = True

        Dim load_settings As New TXTextControl.LoadSettings
        load_settings.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.HighEdit Or ApplicationFieldFormat.MSWordTXFormFields
        txText.Selection.Load(psFilenome, TXTextControl.StreamType.WordprocessingML, load_settings)
        For Each tfField As TXTextControl.ApplicationField In txText.ApplicationFields
            If tfField.Start >= nStart Then
                Select Case tfField.Parameters(0).ToUpper
                    ' Writes the current chapter number and advances it, so a later numbered field
                    ' gets the next value.
                    Case "CODICECAPITOLO"
                        tfField.Text = numcap.ToString
                        numcap += 1
                    ' Marks where the table is: the field is emptied and the input position placed
                    ' on it, so the table lookup below finds the table that holds it.
                    Case "CALCOLO"
                        tfField.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tfField.Start)
                        Dim dizRad As New Dictionary(Of String, TERMOLOG.Archivi.Contabilizzazione.Radiatore)
                        Dim dizTipoRad As New Dictionary(Of String, Integer)
                        Dim stringaTipologie As String = ""
                        ' Counting pass over Globale.ilCondo, not the condo argument: one row per
                        ' building, one per riser that has terminals, and one per left or right
                        ' side that has a radiator GUID. Example: one building with one riser
                        ' whose two terminals have a left radiator on both and a right radiator on
                        ' one gives 1+1+2+1 = 5 rows.
                        For Each Edificio As TERMOLOG.Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                            Righe += 1
                            For Each Distribuzione As TERMOLOG.Archivi.Contabilizzazione.Distribuzione In Edificio.distribuzioni
                                For Each Montante As TERMOLOG.Archivi.Contabilizzazione.Montante In Distribuzione.Montanti
                                    ' Risers without terminals get no heading row. The writing
                                    ' pass skips them with the same test, which keeps the count
                                    ' and the writes in step.
                                    If Montante.Terminali.Count = 0 Then Continue For
                                    Righe += 1
                                    For i = Montante.Terminali.Count - 1 To 0 Step -1
                                        If Montante.Terminali(i).TerminaleSX And Montante.Terminali(i).GUIDRadSx <> "" Then
                                            Righe += 1
                                        End If
                                    Next
                                    For i = Montante.Terminali.Count - 1 To 0 Step -1
                                        If Montante.Terminali(i).TerminaleDX And Montante.Terminali(i).GUIDRadDx <> "" Then
                                            Righe += 1
                                        End If
                                    Next
                                Next
                            Next
                        Next
                        tfField.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tfField.Start)
                        ' Table at the current input position, which is the table containing the
                        ' CALCOLO field.
                        Dim tabella As TXTextControl.Table = txText.Tables.GetItem
                        ' Adds Righe - 1 rows after the current row, so the table gains Righe - 1
                        ' rows in total and nothing is added when Righe is 1 or less. With the
                        ' 5-row example above, 4 rows are added.
                        If Righe > 1 Then
                            tabella.Rows.Add(TXTextControl.TableAddPosition.After, Righe - 1)
                        End If
                        ' Writing starts at table row 3 and moves down one row for each heading or
                        ' terminal side, matching the counting pass above.
                        Dim n As Integer = 3
                        For Each E As TERMOLOG.Archivi.Contabilizzazione.Edificio In Globale.ilCondo.Edifici
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 1, E.Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            ' The selection runs from one character before cell 1 through the end
                            ' of cell 11. For example, if cell 1 starts at 100 and cell 11 starts
                            ' at 180 with length 5, the selection starts at 99 with length
                            ' 180-100+5+1 = 86. MergeCells then joins columns 1 to 11 into one
                            ' building heading.
                            txText.Selection.Start = tabella.Cells.GetItem(n, 1).Start - 1
                            txText.Selection.Length = tabella.Cells.GetItem(n, 11).Start - tabella.Cells.GetItem(n, 1).Start + tabella.Cells.GetItem(n, 11).Length + 1
                            tabella.MergeCells()
                            n += 1
                            For Each D As TERMOLOG.Archivi.Contabilizzazione.Distribuzione In E.distribuzioni
                                For Each M As TERMOLOG.Archivi.Contabilizzazione.Montante In D.Montanti
                                    If M.Terminali.Count = 0 Then Continue For
                                    ' Riser heading reads "distribution / riser". It is merged
                                    ' from column 2 through 11, so column 1 stays empty on riser
                                    ' and terminal rows.
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 2, D.Nome & " / " & M.Nome)
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    txText.Selection.Start = tabella.Cells.GetItem(n, 2).Start - 1
                                    txText.Selection.Length = tabella.Cells.GetItem(n, 11).Start - tabella.Cells.GetItem(n, 2).Start + tabella.Cells.GetItem(n, 11).Length + 1
                                    tabella.MergeCells()

                                    n += 1
                                    ' Terminals are read from last to first, and every left side
                                    ' is written before any right side of the same riser, the same
                                    ' order the counting pass used.
                                    For i = M.Terminali.Count - 1 To 0 Step -1
                                        If M.Terminali(i).TerminaleSX And M.Terminali(i).GUIDRadSx <> "" Then
                                            ' Radiator label is the part before the first "|" in
                                            ' the radiator dictionary entry for the left GUID. If
                                            ' the GUID is missing from the dictionary, the
                                            ' statement fails and the cell stays unwritten.
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 2, Globale.ilCondo.DizionarioRadiatori(M.Terminali(i).GUIDRadSx).Split("|"c)(0))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 3, M.Terminali(i).WSx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 4, M.Terminali(i).DeltaHDisp.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 5, M.Terminali(i).Diametro)
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            ' Length divided by 1000 with two decimals. For
                                            ' example, 1250 becomes 1.25, with the decimal
                                            ' separator of the current culture.
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 6, (M.Terminali(i).LunghezzaTuboSx / 1000).ToString("N2"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 7, M.Terminali(i).GSx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 8, M.Terminali(i).DeltaHcircSx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 9, M.Terminali(i).DeltaHValvSx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 10, M.Terminali(i).PreregolazioneSx)
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            ' When the left presetting is empty, column 10 gets
                                            ' "-" and column 11 gets the description of the entry
                                            ' in Errori found by the terminal GUID plus "SX". If
                                            ' Find returns nothing, that write fails and is
                                            ' skipped.
                                            If M.Terminali(i).PreregolazioneSx = "" Then
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 10, "-")
                                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 11, Globale.ilCondo.Errori.Find(M.Terminali(i).GUID & "SX").Descrizione)
                                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            End If
                                            n += 1
                                        End If
                                    Next
                                    ' Right-side pass, with the same columns as the left but using
                                    ' the Dx values and radiator GUID.
                                    For i = M.Terminali.Count - 1 To 0 Step -1
                                        If M.Terminali(i).TerminaleDX And M.Terminali(i).GUIDRadDx <> "" Then
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 2, Globale.ilCondo.DizionarioRadiatori(M.Terminali(i).GUIDRadDx).Split("|"c)(0))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 3, M.Terminali(i).WDx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 4, M.Terminali(i).DeltaHDisp.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 5, M.Terminali(i).Diametro)
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            ' Right pipe length, scaled by 1000 and formatted with
                                            ' two decimals as on the left side.
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 6, (M.Terminali(i).LunghezzaTuboDx / 1000).ToString("N2"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 7, M.Terminali(i).GDx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 8, M.Terminali(i).DeltaHcircDx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 9, M.Terminali(i).DeltaHValvDx.ToString("N0"))
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 10, M.Terminali(i).PreregolazioneDx)
                                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            ' Missing right presetting is reported through the
                                            ' error entry keyed by the terminal GUID plus "DX".
                                            If M.Terminali(i).PreregolazioneDx = "" Then
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 10, "-")
                                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, n, 11, Globale.ilCondo.Errori.Find(M.Terminali(i).GUID & "DX").Descrizione)
                                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            End If
                                            ' Advances only for sides that were written, matching
                                            ' the count for each right side with a radiator GUID.
                                            n += 1
                                        End If
                                    Next
                                Next
                            Next
                        Next

                End Select
            End If
        Next
    End Sub
End Class
End Namespace

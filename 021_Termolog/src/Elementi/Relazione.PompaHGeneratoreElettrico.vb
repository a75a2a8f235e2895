' Fills the heat-pump and electric-generator sections of a report held in the txText control. Each
' routine picks a Word template by StampaGenerica.RelazioneTecnica_Legge90_Schema2, notes the
' caret position, and loads the template there. It then passes that position to
' SostituisciCampi_Generatore_Generico_2014 and walks every application field, filling only those
' at or after the noted position by matching their first parameter. A closing marker field
' ("finePompa" or "fineCaldaia") is emptied and the caret is parked on it, so the next section
' lands where this template ended. Both routines run under On Error Resume Next, so a failing
' statement is skipped and the field keeps its previous text.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TXTextControl

Namespace Elementi

Partial Public Class Relazione


    ''' <summary>
    ''' Inserts the heat-pump template at the caret and fills it from gen. boolRISC selects the
    ''' service passed to the shared generator routine: True gives H, False gives W. The cold-source
    ''' temperatures in gen.TFredda set the row count of the two variable tables, and the hot-sink
    ''' temperatures in gen.TCalda fill up to eight columns.
    ''' </summary>
    Private Sub SostituisciCampi_POMPA_H_W(boolRISC As Boolean, GUID_EdificioImpianto_2012 As String, _
                                           ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, _
                                           gen As clPompaDiCalore, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)
        ' Any runtime error skips only the failing statement, so one bad value leaves that field
        ' unchanged and the rest of the template is still processed.
        On Error Resume Next

        Dim strProspetto As String

        strProspetto = ""

        ' The flag chooses between the two template layouts. Both names end in ".doc", so the
        ' MSWord branch of the load below is the one these names reach.
        If StampaGenerica.RelazioneTecnica_Legge90_Schema2 Then
            strProspetto = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Relazione_energetica_90_PdC_A.doc")
        Else
            strProspetto = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Relazione_energetica_90_PdC.doc")
        End If


        Dim posPartenza As Integer

        ' Saved before loading, because the load inserts the template at this point. Every field
        ' already in the document lies before it and is skipped in the loop below.
        posPartenza = txText.Selection.Start

        Dim ls As New LoadSettings
        ' Makes the load recognise Word merge fields, Heiler fields and Word form fields as
        ' ApplicationField objects, which the loop below relies on to find placeholders by name.
        ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields

        ' Picks the stream type from the extension; only a ".docx" path is read as
        ' WordprocessingML.
        If strProspetto.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(strProspetto, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(strProspetto, StreamType.MSWord, ls)
        End If

        ' The generic generator fields are filled first, with the same start position, so this
        ' routine only handles the placeholders specific to heat pumps.
        If boolRISC Then
            SostituisciCampi_Generatore_Generico_2014(posPartenza, Archivi.clDati.E_SINGOLO_SERVIZIO.H, risultati_2013, gen, gen_CALCOLO_2013)
        Else
            SostituisciCampi_Generatore_Generico_2014(posPartenza, Archivi.clDati.E_SINGOLO_SERVIZIO.W, risultati_2013, gen, gen_CALCOLO_2013)
        End If

        Dim [enum] As TextFieldCollectionBase.TextFieldEnumerator
        [enum] = txText.ApplicationFields.GetEnumerator

        ' The enumerator covers every application field in the whole document, including sections
        ' inserted by earlier calls that reuse the same placeholder names.
        While [enum].MoveNext
            Dim appField As ApplicationField = CType([enum].Current, ApplicationField)
            ' Fields before posPartenza belong to earlier sections and are left alone. Without
            ' this check, a second heat pump would overwrite the first one's values.
            If appField.Start < posPartenza Then

            Else
                ' Matching is case-insensitive because both the parameter and each label are
                ' upper-cased. A field whose name matches no case keeps its template text.
                Select Case appField.Parameters(0).ToUpper
                    Case "SorgFr".ToUpper
                        appField.Text = gen.Stampa_SorgenteFredda
                    Case "PozCal".ToUpper
                        appField.Text = gen.Stampa_PozzoCaldo
                    Case "FunzionGen".ToUpper
                        appField.Text = gen.Stampa_FunzionamentoPompa
                    Case "TCutOff".ToUpper
                        ' Custom .NET format with one decimal, e.g. -7.25 becomes "-7.3" (the
                        ' decimal separator follows the current culture).
                        appField.Text = gen.ThetaCutOff.ToString("0.0")
                    Case "TlimFunz".ToUpper
                        appField.Text = gen.ThetaHCutOffMin.ToString("0.0")
                    Case "MinModul".ToUpper
                        appField.Text = gen.CaricoMinimoModulazione.ToString("0.00")
                    Case "fpnren_EnEl_Off".ToUpper
                        ' VB Format with thousands grouping and exactly three decimals, e.g.
                        ' 1234.5 prints as 1,234.500 in an English culture.
                        appField.Text = Format(progettoCorrente.fpnren_EnEl_Off, "#,##0.000")
                    Case "PDCcomp".ToUpper
                        appField.Text = ""
                        ' PDCcomp and PDCass are complementary check boxes. Exactly one gets "X"
                        ' and the other "-", depending on GeneratoreElettrico_o_PompaElettrica.
                        ' The empty assignment before it is always overwritten.
                        If gen.GeneratoreElettrico_o_PompaElettrica Then
                            appField.Text = "X"
                        Else
                            appField.Text = "-"
                        End If
                    Case "PDCass".ToUpper
                        appField.Text = ""
                        If Not gen.GeneratoreElettrico_o_PompaElettrica Then
                            appField.Text = "X"
                        Else
                            appField.Text = "-"
                        End If
                    Case "AusiliarePDC".ToUpper
                        appField.Text = Format(gen.PotenzaAusiliariElettrici, "#,##0.00")
                    ' Each pair of names maps to one index of gen.TCalda, from PozC1 to index 0
                    ' through PozC8 to index 7. When the list is shorter than the index needs, the
                    ' field shows "-" instead of failing, e.g. with three hot temperatures, PozC4
                    ' to PozC8 print "-".
                    Case "TPozC1".ToUpper, "PozC1".ToUpper
                        If gen.TCalda.Count > 0 Then
                            appField.Text = gen.TCalda(0).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC2".ToUpper, "PozC2".ToUpper
                        If gen.TCalda.Count > 1 Then
                            appField.Text = gen.TCalda(1).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC3".ToUpper, "PozC3".ToUpper
                        If gen.TCalda.Count > 2 Then
                            appField.Text = gen.TCalda(2).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC4".ToUpper, "PozC4".ToUpper
                        If gen.TCalda.Count > 3 Then
                            appField.Text = gen.TCalda(3).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC5".ToUpper, "PozC5".ToUpper
                        If gen.TCalda.Count > 4 Then
                            appField.Text = gen.TCalda(4).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC6".ToUpper, "PozC6".ToUpper
                        If gen.TCalda.Count > 5 Then
                            appField.Text = gen.TCalda(5).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC7".ToUpper, "PozC7".ToUpper
                        If gen.TCalda.Count > 6 Then
                            appField.Text = gen.TCalda(6).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    Case "TPozC8".ToUpper, "PozC8".ToUpper
                        If gen.TCalda.Count > 7 Then
                            appField.Text = gen.TCalda(7).ToString("0.00")
                        Else
                            appField.Text = "-"
                        End If
                    ' Uses the placeholder only as an anchor inside a table. Once emptied, it
                    ' fills a grid with cold temperatures down the rows and one COP/GUE column per
                    ' hot temperature.
                    Case "COPGUE".ToUpper
                        appField.Text = ""

                        ' Moving the input position onto the field makes Tables.GetItem() return
                        ' the table that contains the placeholder.
                        txText.InputPosition = New InputPosition(appField.Start)
                        Dim myTable As Table
                        myTable = txText.Tables.GetItem()

                        Dim iRiga As Integer
                        ' Data starts on table row 3. Rows 1 and 2 of the template are not
                        ' written.
                        iRiga = 3

                        Dim [iN] As Integer

                        [iN] = gen.TFredda.Count

                        ' The template provides one data row, so only iN - 1 are added. For
                        ' example, 4 cold temperatures add 3 rows, and rows 3 to 6 are then
                        ' written.
                        If [iN] > 1 Then
                            myTable.Rows.Add(TableAddPosition.After, [iN] - 1)
                        End If

                        ' With no cold temperatures, nothing is written and the template rows stay
                        ' as they are.
                        If [iN] > 0 Then
                            For i1 As Integer = 0 To gen.TFredda.Count - 1
                                ' Column 1 holds the cold temperature. Columns 2 to 9 hold
                                ' CopGue(i1, j) for hot index j = 0..7, and any column beyond
                                ' TCalda.Count gets "-".
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 1, gen.TFredda(i1).ToString("0.0"))
                                ' The alignment is applied to whatever the selection is after the
                                ' helper returns, so it depends on the helper leaving the
                                ' selection on the cell it just wrote.
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                ' The guard tests TCalda.Count, not the size of CopGue, so CopGue
                                ' must have at least as many columns as there are hot
                                ' temperatures. An out-of-range read is skipped by On Error Resume
                                ' Next and the cell keeps its text.
                                If gen.TCalda.Count > 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 2, gen.CopGue(i1, 0).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 2, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 1 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 3, gen.CopGue(i1, 1).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 3, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 2 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 4, gen.CopGue(i1, 2).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 4, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 3 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 5, gen.CopGue(i1, 3).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 5, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 4 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 6, gen.CopGue(i1, 4).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 6, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 5 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 7, gen.CopGue(i1, 5).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 7, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 6 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 8, gen.CopGue(i1, 6).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 8, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 7 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 9, gen.CopGue(i1, 7).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 9, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                iRiga += 1
                            Next
                        End If

                    ' Same table layout and row-growing logic as COPGUE, but the cells hold
                    ' PUtile(i1, j) with three decimals.
                    Case "PotPompa".ToUpper
                        appField.Text = ""

                        txText.InputPosition = New InputPosition(appField.Start)
                        Dim myTable As Table
                        myTable = txText.Tables.GetItem()

                        Dim iRiga As Integer
                        iRiga = 3

                        Dim [iN] As Integer

                        [iN] = gen.TFredda.Count

                        If [iN] > 1 Then
                            myTable.Rows.Add(TableAddPosition.After, [iN] - 1)
                        End If

                        If [iN] > 0 Then
                            For i1 As Integer = 0 To gen.TFredda.Count - 1
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 1, gen.TFredda(i1).ToString("0.0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                If gen.TCalda.Count > 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 2, gen.PUtile(i1, 0).ToString("0.000"))
                                    ' Numeric cells are right-aligned here, while "-" placeholders
                                    ' stay centred. In the COPGUE table every cell is centred.
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 2, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 1 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 3, gen.PUtile(i1, 1).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 3, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 2 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 4, gen.PUtile(i1, 2).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 4, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 3 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 5, gen.PUtile(i1, 3).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 5, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 4 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 6, gen.PUtile(i1, 4).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 6, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 5 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 7, gen.PUtile(i1, 5).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 7, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 6 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 8, gen.PUtile(i1, 6).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 8, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                If gen.TCalda.Count > 7 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 9, gen.PUtile(i1, 7).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, myTable, iRiga, 9, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                iRiga += 1
                            Next
                        End If

                    ' The limit is printed only when md_VerificheDiLegge says the check applies.
                    ' It is computed from gen and gen.Pn(False, False), and otherwise shows "-".
                    Case "Pompa_Limite_EER_GUE".ToUpper
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC Then
                            appField.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(gen, gen.Pn(False, False)), "#,##0.00")
                        Else
                            appField.Text = "-"
                        End If

                    ' End marker of the template. After it is emptied, the caret is set on it with
                    ' zero length, so the next Selection.Load by the caller inserts here rather
                    ' than at the template start.
                    Case "finePompa".ToUpper
                        appField.Text = ""
                        ' Later fields in the enumeration are still processed after this; only the
                        ' caret position changes.
                        txText.Selection.Start = appField.Start
                        txText.Selection.Length = 0
                End Select
            End If
        End While

    End Sub


    ''' <summary>
    ''' Inserts the "Prospetto 31" generator-characteristics template at the caret and fills it from
    ''' an electric generator. singoloServizio drives both the shared generic fill and the fluid
    ''' lookup through the thermal plant identified by GUID_CT_2013. All trailing parameters are
    ''' optional and default to Nothing.
    ''' </summary>
    Private Sub SostituisciCampi_GENERATORE_ELETTRICO(ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, GUID_EdificioImpianto_2012 As String, Optional risultati_2013 As Archivi.clCertificazione_OUTPUT = Nothing,
                                                      Optional gen As Archivi.clGeneratore_EnergiaElettrica = Nothing, Optional gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013 = Nothing, Optional GUID_CT_2013 As String = Nothing)
        ' As in the heat-pump routine, a failing statement is skipped. If gen is Nothing, every
        ' field that reads it keeps its template text.
        On Error Resume Next

        Dim strProspetto As String

        '   Prospetto 31 - Caratteristiche dei generatori 
        If StampaGenerica.RelazioneTecnica_Legge90_Schema2 Then
            ' Both template names end in ".doc", so the MSWord load branch below is the one
            ' reached.
            strProspetto = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Relazione_energetica_Prospetto31_A.doc")
        Else
            strProspetto = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Relazione_energetica_Prospetto31.doc")
        End If

        Dim posPartenza As Integer

        ' The template is inserted here. Only fields from this position onward are replaced, which
        ' protects sections written earlier.
        posPartenza = txText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields

        If strProspetto.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(strProspetto, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(strProspetto, StreamType.MSWord, ls)
        End If

        ' The common generator fields are filled before the generator-specific ones below.
        SostituisciCampi_Generatore_Generico_2014(posPartenza, singoloServizio, risultati_2013, gen, gen_CALCOLO_2013)

        Dim [enum] As TextFieldCollectionBase.TextFieldEnumerator
        [enum] = txText.ApplicationFields.GetEnumerator
        While [enum].MoveNext
            Dim appField As ApplicationField = CType([enum].Current, ApplicationField)
            ' Skips fields of earlier sections that share the same placeholder names.
            If appField.Start < posPartenza Then

            Else
                Select Case appField.Parameters(0).ToUpper
                    Case "Rend30".ToUpper
                        ' Efficiencies are stored as fractions and printed as percentages with one
                        ' decimal, e.g. Eta30 = 0.925 prints 92.5.
                        appField.Text = Format(gen.Eta30 * 100, "#,##0.0")
                    Case "MaterialeGen".ToUpper
                        appField.Text = gen.Materiale
                    Case "PesoGen".ToUpper
                        ' The unit is appended here, so the template must not already carry "kg"
                        ' after this field.
                        appField.Text = Format(gen.Peso, "#,##0.0") & " kg"
                    Case "Rend100".ToUpper
                        appField.Text = Format(gen.Eta100 * 100, "#,##0.0")
                    ' The fluid is taken from the distribution system linked to the plant for the
                    ' current service, not from the generator itself.
                    Case "fluidoGen".ToUpper
                        appField.Text = ""

                        Dim tipoSI As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

                        ' Each branch looks up the plant by GUID_CT_2013, takes its system GUID
                        ' for H, W or C, then reads that system's Tipologia. If any step raises an
                        ' error, the assignment is skipped and tipoSI keeps its default value. The
                        ' same happens for any other service.
                        Select Case singoloServizio
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H : tipoSI = Edificio.SistemiImpiantistici_H.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W : tipoSI = Edificio.SistemiImpiantistici_W.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
                            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C : tipoSI = Edificio.SistemiImpiantistici_C.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
                        End Select

                        ' Hydronic systems print "Acqua", air systems "Aria", and direct systems
                        ' "-". Any other value leaves the field empty from the assignment above.
                        Select Case tipoSI
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : appField.Text = "Acqua"
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : appField.Text = "Aria"
                            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : appField.Text = "-"
                        End Select
                    ' End marker of Prospetto 31. It is emptied and the caret is parked on it with
                    ' zero length, so the next inserted section follows this one.
                    Case "fineCaldaia".ToUpper
                        appField.Text = ""
                        txText.Selection.Start = appField.Start
                        txText.Selection.Length = 0
                End Select
            End If
        End While
    End Sub

End Class

End Namespace

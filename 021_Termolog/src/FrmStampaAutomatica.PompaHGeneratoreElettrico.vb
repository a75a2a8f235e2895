' Builds printable generator sections of an automatic report by loading a Word template at the
' current selection of txText and replacing its application fields with values taken from a
' generator object. Both routines follow the same sequence: choose the template from
' p_prog.Decreto, record the selection start in cur, load the template into the selection, and
' walk every application field, filling only those at or after cur. Each routine ends on an
' end-marker field that it empties and turns into a collapsed selection, so whatever is loaded
' next at the selection is inserted at that point. The heat pump routine first passes the same cur
' to SostituisciCampi_Generatore_Generico_2014 for the shared fields, then fills its own scalar
' fields and two tables that grow with the data. The electric generator routine fills
' efficiencies, material, weight and a fluid label found through the building's thermal station
' and system lists.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports RensaTra
Imports TXTextControl

Partial Public Class FrmStampaAutomatica
    Inherits LogicalForm

#Region " VARIABILI LOCALI "

#End Region



#Region " GENERATORI "

#Region " POMPA_H_W "
    ''' <summary>
    ''' Prints one heat pump block. boolRISC selects the service passed to the shared routine: True
    ''' gives H, False gives W. The same generator, results and calculation objects feed both the
    ''' shared routine and the pump-specific fields below.
    ''' </summary>
    Private Sub SostituisciCampi_POMPA_H_W(boolRISC As Boolean,
                                           risultati_2013 As clCertificazione_OUTPUT,
                                           gen As clPompaDiCalore,
                                           gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)
        'On Error Resume Next
        Dim str_Template As String = ""
        ' Lombardia and Emilia-Romagna each have their own template file, and every other decree
        ' uses the generic one. The field names matched below therefore have to exist in all three
        ' files.
        Select Case p_prog.Decreto
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA    'EMILIA ROMAGNA - 2015
                str_Template = IO.Path.Combine(Programma.Folder_Templates, "Generatori_PdC_RL.DOC")
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA       'EMILIA ROMAGNA 2021
                str_Template = IO.Path.Combine(Programma.Folder_Templates, "Generatori_PdC_ER.DOC")
            Case Else
                str_Template = Path.Combine(Programma.Folder_Templates, "Generatori_PdC.DOC")
        End Select
        ' The start is captured before loading. Fields from blocks printed earlier lie before cur
        ' and are skipped by the Start >= cur test, so fields with the same name in an older block
        ' are not overwritten.
        Dim cur As Integer = txText.Selection.Start
        ' TXApplicationFields makes the template's fields appear in txText.ApplicationFields, and
        ' each one's first parameter carries the name that the Select Case below matches.
        Dim _LoadSettings As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = ApplicationFieldFormat.TXApplicationFields}
        ' The extension test is case-insensitive because of ToLower. The file names chosen above
        ' all end in .DOC, so the MSWord branch is the one taken here. A .docx template would be
        ' read as WordprocessingML.
        If str_Template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(str_Template, StreamType.WordprocessingML, _LoadSettings)
        Else
            txText.Selection.Load(str_Template, StreamType.MSWord, _LoadSettings)
        End If

        ' The shared routine runs before the loop below and works from the same cur, so it acts on
        ' the same freshly loaded block. Fields it fills and fields this routine fills coexist in
        ' one template.
        If boolRISC Then
            SostituisciCampi_Generatore_Generico_2014(cur, clDati.E_SINGOLO_SERVIZIO.H, risultati_2013, gen, gen_CALCOLO_2013)
        Else
            SostituisciCampi_Generatore_Generico_2014(cur, clDati.E_SINGOLO_SERVIZIO.W, risultati_2013, gen, gen_CALCOLO_2013)
        End If

        '
        ' SOSTITUISCO I CAMPI
        '
        Dim tfe As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator
        ' Every application field in the whole document is enumerated, not only the new block,
        ' which is why the position filter is needed.
        Do While tfe.MoveNext()
            Dim af As ApplicationField = tfe.Current
            ' replace fields occuring after previous document positions
            If tfe.Current.Start >= cur Then
                ' Names are compared in upper case on both sides, so template field names match
                ' regardless of case. A name that matches no Case is left untouched by Case Else.
                Select Case af.Parameters(0).ToUpper
                    Case "SorgFr".ToUpper
                        tfe.Current.Text = gen.Stampa_SorgenteFredda()

                    Case "PozCal".ToUpper
                        tfe.Current.Text = gen.Stampa_PozzoCaldo()

                    Case "FunzionGen".ToUpper
                        tfe.Current.Text = gen.Stampa_FunzionamentoPompa()

                    Case "TCutOff".ToUpper
                        ' Both cut-off temperatures print with one decimal using the current
                        ' culture, for example -7 becomes -7.0.
                        tfe.Current.Text = gen.ThetaCutOff.ToString("0.0")

                    Case "TlimFunz".ToUpper
                        tfe.Current.Text = gen.ThetaHCutOffMin.ToString("0.0")

                    Case "MinModul".ToUpper
                        ' The minimum modulation load prints with two decimals, for example 0.3
                        ' becomes 0.30.
                        tfe.Current.Text = gen.CaricoMinimoModulazione.ToString("0.00")

                    Case "fpnren_EnEl_Off".ToUpper
                        ' This value comes from the project p_prog, not from the generator. The
                        ' format gives thousands grouping and three decimals: 1234.5 prints as
                        ' 1,234.500 or 1.234,500 depending on the culture.
                        tfe.Current.Text = Format(p_prog.fpnren_EnEl_Off, "#,##0.000")

                    ' PDCcomp and PDCass are complementary check marks driven by the same flag.
                    ' When the flag is True, PDCcomp shows X and PDCass shows -, and the reverse
                    ' when it is False, so exactly one of the pair is marked. The empty assignment
                    ' before each one is overwritten at once.
                    Case "PDCcomp".ToUpper
                        tfe.Current.Text = ""
                        If gen.GeneratoreElettrico_o_PompaElettrica = True Then
                            tfe.Current.Text = "X"
                        Else
                            tfe.Current.Text = "-"
                        End If
                    Case "LatoEsterno".ToUpper
                        tfe.Current.Text = ""
                        tfe.Current.Text = gen.LatoEsterno
                    Case "PDCass".ToUpper
                        tfe.Current.Text = ""
                        If gen.GeneratoreElettrico_o_PompaElettrica = False Then
                            tfe.Current.Text = "X"
                        Else
                            tfe.Current.Text = "-"
                        End If
                    Case "AusiliarePDC".ToUpper
                        ' The power of the electrical auxiliaries prints with grouping and two
                        ' decimals.
                        tfe.Current.Text = Format(gen.PotenzaAusiliariElettrici, "#,##0.00")
                    ' Each TPozCn or PozCn pair is a pair of aliases for TCalda entry n-1, and an
                    ' entry that does not exist prints as -. For example, with three TCalda
                    ' values, fields 1 to 3 show numbers with two decimals and fields 4 to 8 show
                    ' -.
                    Case "TPozC1".ToUpper, "PozC1".ToUpper
                        If gen.TCalda.Count > 0 Then tfe.Current.Text = gen.TCalda(0).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC2".ToUpper, "PozC2".ToUpper
                        If gen.TCalda.Count > 1 Then tfe.Current.Text = gen.TCalda(1).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC3".ToUpper, "PozC3".ToUpper
                        If gen.TCalda.Count > 2 Then tfe.Current.Text = gen.TCalda(2).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC4".ToUpper, "PozC4".ToUpper
                        If gen.TCalda.Count > 3 Then tfe.Current.Text = gen.TCalda(3).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC5".ToUpper, "PozC5".ToUpper
                        If gen.TCalda.Count > 4 Then tfe.Current.Text = gen.TCalda(4).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC6".ToUpper, "PozC6".ToUpper
                        If gen.TCalda.Count > 5 Then tfe.Current.Text = gen.TCalda(5).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC7".ToUpper, "PozC7".ToUpper
                        If gen.TCalda.Count > 6 Then tfe.Current.Text = gen.TCalda(6).ToString("0.00") Else tfe.Current.Text = "-"
                    Case "TPozC8".ToUpper, "PozC8".ToUpper
                        If gen.TCalda.Count > 7 Then tfe.Current.Text = gen.TCalda(7).ToString("0.00") Else tfe.Current.Text = "-"
                    ' The COPGUE field is a marker placed inside a table. Its text is cleared and
                    ' the caret is moved to its start so that Tables.GetItem with no argument
                    ' returns the table that holds the caret. The table is then filled from row 3
                    ' downward.
                    Case "COPGUE".ToUpper
                        tfe.Current.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tfe.Current.Start)
                        Dim tb As Table = txText.Tables.GetItem

                        ' Writing starts at row 3, so rows 1 and 2 keep the template's content.
                        ' The template supplies one data row, so only TFredda.Count - 1 rows are
                        ' added after it.
                        Dim riga As Integer = 3
                        Dim Num_Righe_Da_Aggiungere As Integer = gen.TFredda.Count
                        ' Example: four TFredda values add three rows, and rows 3 to 6 are
                        ' written. With one value nothing is added. With zero values no row is
                        ' added or written, and row 3 stays as the template has it.
                        If Num_Righe_Da_Aggiungere > 1 Then
                            tb.Rows.Add(TableAddPosition.After, Num_Righe_Da_Aggiungere - 1)
                        End If

                        If Num_Righe_Da_Aggiungere > 0 Then
                            ' Each cold-side value TFredda(i) gets one row. Column 1 holds that
                            ' temperature with one decimal. Columns 2 to 9 hold CopGue(i, j) for
                            ' hot-side index j = 0 to 7, read only when TCalda has more than j
                            ' entries, so the grid is indexed by cold row and hot column.
                            For i = 0 To gen.TFredda.Count - 1
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 1, gen.TFredda(i).ToString("0.0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                If gen.TCalda.Count > 0 Then
                                    ' Example: with 3 TFredda and 2 TCalda values, rows 3 to 5 get
                                    ' three-decimal COP values in columns 2 and 3 and a dash in
                                    ' columns 4 to 9. At most eight hot-side columns can be shown
                                    ' because the column numbers are fixed.
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 2, gen.CopGue(i, 0).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 2, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 1 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 3, gen.CopGue(i, 1).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 3, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 2 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 4, gen.CopGue(i, 2).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 4, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 3 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 5, gen.CopGue(i, 3).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 5, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 4 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 6, gen.CopGue(i, 4).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 6, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 5 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 7, gen.CopGue(i, 5).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 7, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 6 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 8, gen.CopGue(i, 6).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 8, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 7 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 9, gen.CopGue(i, 7).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 9, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If

                                ' The row counter moves in step with i, so row 3 + i always holds
                                ' TFredda(i).
                                riga += 1
                            Next
                        End If

                    ' PotPompa repeats the COPGUE layout, with the same row growth from row 3 and
                    ' the same column test on TCalda.Count, but it prints PUtile(i, j) instead of
                    ' CopGue. Numeric cells are right-aligned and dash cells stay centred.
                    Case "PotPompa".ToUpper
                        tfe.Current.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(tfe.Current.Start)
                        Dim tb As Table = txText.Tables.GetItem

                        Dim riga As Integer = 3
                        Dim Num_Righe_Da_Aggiungere As Integer = gen.TFredda.Count
                        If Num_Righe_Da_Aggiungere > 1 Then
                            tb.Rows.Add(TableAddPosition.After, Num_Righe_Da_Aggiungere - 1)
                        End If

                        ' When TFredda is empty the loop is skipped, so the template row is left
                        ' as it is and no PUtile value is read.
                        If Num_Righe_Da_Aggiungere > 0 Then
                            For i = 0 To gen.TFredda.Count - 1
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 1, gen.TFredda(i).ToString("0.0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                ' Column j + 2 is filled only when a hot-side temperature with
                                ' index j exists, which keeps PUtile from being read beyond the
                                ' hot-side values that were entered.
                                If gen.TCalda.Count > 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 2, gen.PUtile(i, 0).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 2, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 1 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 3, gen.PUtile(i, 1).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 3, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 2 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 4, gen.PUtile(i, 2).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 4, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 3 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 5, gen.PUtile(i, 3).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 5, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 4 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 6, gen.PUtile(i, 4).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 6, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 5 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 7, gen.PUtile(i, 5).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 7, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 6 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 8, gen.PUtile(i, 6).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 8, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                If gen.TCalda.Count > 7 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 9, gen.PUtile(i, 7).ToString("0.000"))
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tb, riga, 9, "-")
                                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                End If
                                riga += 1
                            Next
                        End If

                    ' The limit is printed only when the legal check is required. In that case it
                    ' is computed for this generator from gen.Pn(False, False) and printed with
                    ' grouping and two decimals. Otherwise the field shows -.
                    Case "Pompa_Limite_EER_GUE".ToUpper

                        ' SEZIONE ENERGIA EERGUE
                        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC = True Then
                            tfe.Current.Text = Format(TERMOLOG.Archivi.md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(gen, gen.Pn(False, False)), "#,##0.00")
                        Else
                            tfe.Current.Text = "-"
                        End If
                    ' finePompa marks the end of the block. Its text is cleared and the selection
                    ' collapses onto its start with length 0, so a later Selection.Load inserts at
                    ' that point instead of replacing selected text.
                    Case "finePompa".ToUpper
                        tfe.Current.Text = ""
                        txText.Selection.Start = tfe.Current.Start
                        txText.Selection.Length = 0
                    Case Else
                End Select
            End If
        Loop


    End Sub
#End Region


#Region " GENERATORI_ELETTRICO "
    ''' <summary>
    ''' Allegato IX -  4Medie stagionali di rendimento utile 2U   e   indice prestaevlarix energetico 2IPE
    ''' </summary>
    Private Sub SostituisciCampi_GENERATORE_ELETTRICO(singoloServizio As clDati.E_SINGOLO_SERVIZIO,
                                                      risultati_2013 As clCertificazione_OUTPUT,
                                                      gen As clGeneratore_EnergiaElettrica,
                                                      gen_CALCOLO_2013 As clGeneratore_Calcolo_2013,
                                                      GUID_CT_2013 As String)
        'On Error Resume Next

        Dim str_Template As String
        ' Template selection follows the same three-way rule on the decree as the heat pump block,
        ' using the Prospetto31 files, and the loading and filtering below work the same way.
        Select Case p_prog.Decreto
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA    'EMILIA ROMAGNA - 2015
                str_Template = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31_RL.DOC")
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA       'EMILIA ROMAGNA 2021
                str_Template = IO.Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31_ER.DOC")
            Case Else
                str_Template = Path.Combine(Programma.Folder_Templates, "Generatori_Prospetto31.DOC")
        End Select

        ' As above, cur separates this block's fields from fields that belong to blocks already
        ' printed.
        Dim cur As Integer = txText.Selection.Start
        Dim _LoadSettings As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.TXApplicationFields}

        If str_Template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(str_Template, StreamType.WordprocessingML, _LoadSettings)
        Else
            txText.Selection.Load(str_Template, StreamType.MSWord, _LoadSettings)
        End If


        ' Each field's first parameter, in upper case, chooses how the field is filled. Fields
        ' before cur or with an unknown name are left untouched.
        Dim tfe As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator
        Do While tfe.MoveNext()

            Dim af As ApplicationField = tfe.Current

            ' replace fields occuring after previous document positions
            If tfe.Current.Start >= cur Then

                Select Case af.Parameters(0).ToUpper


                    Case Is = "Rend30".ToUpper
                        ' Eta30 and Eta100 are used as fractions and multiplied by 100 to print a
                        ' percentage with one decimal, for example 0.925 prints as 92.5.
                        tfe.Current.Text = Format(gen.Eta30 * 100, "#,##0.0")
                    Case Is = "MaterialeGen".ToUpper
                        tfe.Current.Text = gen.Materiale
                    Case Is = "PesoGen".ToUpper
                        ' The weight prints with grouping, one decimal and a kg suffix, for
                        ' example 1250 becomes 1,250.0 kg.
                        tfe.Current.Text = Format(gen.Peso, "#,##0.0") & " kg"
                    Case Is = "Rend100".ToUpper
                        tfe.Current.Text = Format(gen.Eta100 * 100, "#,##0.0")
                    ' The fluid label is looked up through a chain. The thermal station is found
                    ' by GUID_CT_2013, its system GUID for the requested service (H, W or C) is
                    ' read, that system is found in the matching list, and its Tipologia decides
                    ' the text.
                    Case Is = "fluidoGen".ToUpper
                        ' The field is cleared first, so a Tipologia other than the three handled
                        ' below leaves the field empty instead of keeping the template's text.
                        tfe.Current.Text = ""
                        Dim tipologia As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
                        Select Case singoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                tipologia = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                tipologia = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
                            Case clDati.E_SINGOLO_SERVIZIO.C
                                tipologia = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
                        End Select
                        ' Idronico prints Acqua, Aeraulico prints Aria and Diretto prints -. If
                        ' singoloServizio is none of H, W or C, tipologia keeps its default enum
                        ' value and the same mapping is applied to it.
                        Select Case tipologia
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                tfe.Current.Text = "Acqua"
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                tfe.Current.Text = "Aria"
                            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                tfe.Current.Text = "-"
                        End Select

                    ' fineCaldaia is this template's end marker. It is emptied and turned into a
                    ' collapsed selection at its start, so the next block is inserted where it
                    ' stood.
                    Case Is = "fineCaldaia".ToUpper
                        tfe.Current.Text = ""
                        txText.Selection.Start = tfe.Current.Start
                        txText.Selection.Length = 0
                    Case Else
                End Select
            End If

        Loop

    End Sub
#End Region

#End Region

End Class

' Fills the cooling-service (C) heat pump block of an automatic print. A Word-field template,
' chosen by the project's decree, is loaded at the current selection of txText. Every application
' field from that point onward is then filled from the clPompaDiCalore passed in. The method
' records the selection start and loads the template. It hands that position to
' SostituisciCampi_Generatore_Generico_2014 with service C, then walks the field collection
' itself. Scalar fields get formatted text or "-", and the COPGUE and PotPompa fields grow a table
' with one row per cold-side temperature. The finePompa field leaves the selection collapsed at
' its own position, so a later load at the selection, like the one this method begins with, lands
' there.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports RensaTra


Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' PompaC supplies every value written here, while risultati_2013 and gen_CALCOLO_2013 are only
    ''' forwarded to SostituisciCampi_Generatore_Generico_2014.
    ''' </summary>
    Private Sub SostituisciCampi_POMPA_C(ByVal risultati_2013 As clCertificazione_OUTPUT, PompaC As clPompaDiCalore, gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)

        ' With this in effect, a statement that raises a runtime error is skipped and execution
        ' carries on with the next one. A field whose value cannot be computed therefore keeps the
        ' text it had, and the remaining fields are still processed.
        On Error Resume Next

        Dim nome_file_template As String
        Dim pos_ultimo_campo As Integer

        ' Legge90_LOMBARDIA and Legge90_EMILIA_ROMAGNA each have their own template file. Every
        ' other decree falls through to the common one, so nome_file_template is always assigned
        ' before it is used.
        Select Case p_prog.Decreto

            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                nome_file_template = System.IO.Path.Combine(Programma.Folder_Templates, "Generatori_PdC_serv C_RL.doc")

            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                nome_file_template = System.IO.Path.Combine(Programma.Folder_Templates, "Generatori_PdC_serv C_ER.doc")
            Case Else
                nome_file_template = System.IO.Path.Combine(Programma.Folder_Templates, "Generatori_PdC_serv C.doc")

        End Select

        ' Read before the load, so it marks where the inserted template begins. Fields with a
        ' smaller Start belong to content already in the document and are skipped in the loop
        ' below.
        pos_ultimo_campo = txText.Selection.Start

        Dim loadSettings As LoadSettings = New LoadSettings()
        ' MSWord field format makes the Word fields in the template arrive as ApplicationFields,
        ' whose first parameter is the name matched in the Select Case further down.
        loadSettings.ApplicationFieldFormat = ApplicationFieldFormat.MSWord

        ' The stream type is picked only from the file extension, compared in lower case so
        ' ".DOCX" also counts as WordprocessingML. With the three names above, the extension is
        ' ".doc" and the else branch is taken.
        If nome_file_template.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nome_file_template, StreamType.WordprocessingML, loadSettings)
        Else
            txText.Selection.Load(nome_file_template, StreamType.InternalUnicodeFormat, loadSettings)
        End If


        ' Runs after the template is in place and before the loop below, receiving the same start
        ' position and service C.
        SostituisciCampi_Generatore_Generico_2014(pos_ultimo_campo, clDati.E_SINGOLO_SERVIZIO.C, risultati_2013, PompaC, gen_CALCOLO_2013)

        Dim campo As ApplicationField
        ' The enumerator covers every application field in the whole document, not just the block
        ' just loaded, which is why each field's position is checked first.
        Dim ic As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator


        While ic.MoveNext

            campo = ic.Current

            ' Example: if the selection started at 1200, a field at 800 from an earlier block is
            ' skipped and one at 1250 is processed. Without this test, fields left over from
            ' earlier sections would be overwritten with this pump's data.
            If campo.Start < pos_ultimo_campo Then
                Continue While
            End If

            ' Both the field's first parameter and each label are upper-cased, so the match
            ' ignores case: a template field named "sorgfr" still hits the SorgFr branch.
            Select Case campo.Parameters(0).ToUpper

                Case "SorgFr".ToUpper
                    campo.Text = PompaC.Stampa_SorgenteFredda()

                ' PDCcomp and PDCass read the same flag with opposite meanings, so exactly one of
                ' the two shows "X" and the other "-".
                Case "PDCcomp".ToUpper
                    campo.Text = ""

                    If PompaC.GeneratoreElettrico_o_PompaElettrica Then
                        campo.Text = "X"
                    Else
                        campo.Text = "-"
                    End If

                Case "LatoEsterno".ToUpper
                    campo.Text = ""
                    campo.Text = PompaC.LatoEsterno

                Case "PDCass".ToUpper
                    campo.Text = ""

                    If PompaC.GeneratoreElettrico_o_PompaElettrica = False Then
                        campo.Text = "X"
                    Else
                        campo.Text = "-"
                    End If

                Case "AusiliarePDC".ToUpper
                    ' Format uses the current culture for separators and always shows two
                    ' decimals. For example, 1234.5 becomes 1,234.50 under an English culture or
                    ' 1.234,50 under an Italian one.
                    campo.Text = Format(PompaC.PotenzaAusiliariElettrici(), "#,##0.00")


                Case "PozCal".ToUpper
                    campo.Text = PompaC.Stampa_PozzoCaldo

                Case "FunzionGen".ToUpper
                    campo.Text = PompaC.Stampa_FunzionamentoPompa

                ' The EER fields map to RAFF_EER in reverse order: 25 reads index 3, 50 reads 2,
                ' 75 reads 1 and 100 reads 0. For any category other than
                ' POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, no branch matches and the field keeps
                ' its template text.
                Case "PompaC_EER_25".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = PompaC.RAFF_EER(3)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = "-"
                    End Select

                Case "PompaC_EER_50".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = PompaC.RAFF_EER(2)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = "-"
                    End Select

                Case "PompaC_EER_75".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = PompaC.RAFF_EER(1)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = "-"
                    End Select

                Case "PompaC_EER_100".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = PompaC.RAFF_EER(0)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = "-"
                    End Select

                Case "PompaC_Label_TEsterna".ToUpper
                    campo.Text = PompaC.RAFF_Stampa_Label_TEsterna

                Case "PompaC_Label_TInterna".ToUpper
                    campo.Text = PompaC.RAFF_Stampa_Label_TInterna

                ' Both temperatures are printed with two decimals and culture-dependent
                ' separators, like the other "#,##0.00" values in this method.
                Case "PompaC_TEsterna".ToUpper
                    campo.Text = Format(PompaC.RAFF_Test, "#,##0.00")

                Case "PompaC_TInterna".ToUpper
                    campo.Text = Format(PompaC.RAFF_Tint, "#,##0.00")

                ' Like the EER fields, GUE is written only when the category matches the first
                ' branch; otherwise the field is left as loaded.
                Case "PompaC_GUE".ToUpper

                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = Format(PompaC.RAFF_GUE, "#,##0.00")
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            campo.Text = "-"
                    End Select

                Case "PompaHC_Waux".ToUpper
                    campo.Text = Format(PompaC.AusiliariElettrici_H_C, "#,##0.00")

                ' Both limit fields depend on the same md_VerificheDiLegge flag and show "-" when
                ' that check is not required. This one passes PompaC together with
                ' PompaC.Pn(False, False) to the COP limit function.
                Case "Pompa_Limite_EER_GUE".ToUpper

                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC Then
                        campo.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(PompaC, PompaC.Pn(False, False)), "#,##0.00")
                    Else
                        campo.Text = "-"
                    End If

                ' Same flag as the field above, but this one prints the EER limit computed from
                ' PompaC alone.
                Case "PompaC_Limite_EER_GUE".ToUpper
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC Then
                        campo.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_EER_PompeCaloreC(PompaC), "#,##0.00")
                    Else
                        campo.Text = "-"
                    End If

                ' The eight TPozC/PozC pairs read TCalda at index number minus one and print "-"
                ' when the list is too short. For example, with three hot-side temperatures,
                ' fields 1 to 3 show values and 4 to 8 show "-". Entries past the eighth are never
                ' printed.
                Case "TPozC1".ToUpper, "PozC1".ToUpper

                    If PompaC.TCalda.Count > 0 Then
                        campo.Text = PompaC.TCalda(0).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                Case "TPozC2".ToUpper, "PozC2".ToUpper
                    If PompaC.TCalda.Count > 1 Then
                        campo.Text = PompaC.TCalda(1).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                Case "TPozC3".ToUpper, "PozC3".ToUpper
                    If PompaC.TCalda.Count > 2 Then
                        campo.Text = PompaC.TCalda(2).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                Case "TPozC4".ToUpper, "PozC4".ToUpper
                    If PompaC.TCalda.Count > 3 Then
                        campo.Text = PompaC.TCalda(3).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                Case "TPozC5".ToUpper, "PozC5".ToUpper
                    If PompaC.TCalda.Count > 4 Then
                        campo.Text = PompaC.TCalda(4).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If


                Case "TPozC6".ToUpper, "PozC6".ToUpper
                    If PompaC.TCalda.Count > 5 Then
                        campo.Text = PompaC.TCalda(5).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                Case "TPozC7".ToUpper, "PozC7".ToUpper
                    If PompaC.TCalda.Count > 6 Then
                        campo.Text = PompaC.TCalda(6).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If


                Case "TPozC8".ToUpper, "PozC8".ToUpper
                    If PompaC.TCalda.Count > 7 Then
                        campo.Text = PompaC.TCalda(7).ToString("0.00")
                    Else
                        campo.Text = "-"
                    End If

                ' The field only marks where the table sits. Its text is cleared, and the table
                ' around it is filled with one row per TFredda entry and one column per TCalda
                ' entry, up to eight.
                Case "COPGUE".ToUpper

                    Dim tabellaCopGue As TXTextControl.Table
                    Dim riga As Integer
                    Dim nRowsCopGue As Integer

                    campo.Text = ""
                    ' Moving the input position to the field's start lets Tables.GetItem with no
                    ' argument return the table that contains the field.
                    txText.InputPosition = New InputPosition(campo.Start)
                    tabellaCopGue = txText.Tables.GetItem

                    ' Data rows start at row 3 of the template table, so the table must already
                    ' have at least three rows for the first write to land.
                    riga = 3
                    nRowsCopGue = PompaC.TFredda.Count

                    ' The template supplies one data row, so count minus one rows are added after
                    ' it. Example: four cold-side temperatures add three rows, and rows 3 to 6 are
                    ' written. With zero or one entry, nothing is added.
                    If nRowsCopGue > 1 Then
                        tabellaCopGue.Rows.Add(TableAddPosition.After, nRowsCopGue - 1)
                    End If

                    If nRowsCopGue > 0 Then

                        ' Row i holds TFredda(i) in column 1, with one decimal, and CopGue(i, j)
                        ' in column j + 2 with three decimals. A column whose hot-side temperature
                        ' does not exist gets "-".
                        For i As Integer = 0 To PompaC.TFredda.Count - 1

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 1, PompaC.TFredda(i).ToString("0.0"))
                            ' Each alignment line centres the paragraph at the selection left by
                            ' the preceding ScriviCella_TabelleVariabili call, so it must stay
                            ' right after its write.
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                            ' The TCalda count guards each column, so CopGue is only read for
                            ' hot-side indexes that exist. This check is repeated for columns 2 to
                            ' 9.
                            If PompaC.TCalda.Count > 0 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 2, PompaC.CopGue(i, 0).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 2, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 1 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 3, PompaC.CopGue(i, 1).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 3, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 2 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 4, PompaC.CopGue(i, 2).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 4, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If


                            If PompaC.TCalda.Count > 3 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 5, PompaC.CopGue(i, 3).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 5, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If


                            If PompaC.TCalda.Count > 4 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 6, PompaC.CopGue(i, 4).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 6, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If


                            If PompaC.TCalda.Count > 5 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 7, PompaC.CopGue(i, 5).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 7, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 6 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 8, PompaC.CopGue(i, 6).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 8, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 7 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 9, PompaC.CopGue(i, 7).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaCopGue, riga, 9, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If
                            ' Advances to the next table row, kept in step with i so that TFredda
                            ' entry i is always written on row 3 + i.
                            riga += 1

                        Next
                    End If

                Case "NomeGeneratore".ToUpper
                    campo.Text = PompaC.NomeGeneratore


                ' Same layout and row-adding rule as COPGUE, with PUtile(i, j) in place of CopGue.
                ' Here numbers are right-aligned while the temperature column and "-" placeholders
                ' are centred.
                Case "PotPompa".ToUpper 'POTENZE UTILI COP GUE
                    Dim tabellaPUtile As TXTextControl.Table
                    Dim riga As Integer
                    Dim nRowsPUtile As Integer

                    ' The same clear, reposition and GetItem sequence as COPGUE, so the table
                    ' found is the one holding this field.
                    campo.Text = ""
                    txText.InputPosition = New InputPosition(campo.Start)
                    tabellaPUtile = txText.Tables.GetItem


                    riga = 3
                    nRowsPUtile = PompaC.TFredda.Count

                    ' As with COPGUE, count minus one rows are appended after the template's
                    ' single data row.
                    If nRowsPUtile > 1 Then
                        tabellaPUtile.Rows.Add(TableAddPosition.After, nRowsPUtile - 1)
                    End If

                    If nRowsPUtile > 0 Then
                        For i As Integer = 0 To PompaC.TFredda.Count - 1

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 1, PompaC.TFredda(i).ToString("0.0"))
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                            If PompaC.TCalda.Count > 0 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 2, PompaC.PUtile(i, 0).ToString("0.000"))
                                ' Numeric power values are right-aligned, unlike the centred
                                ' COP/GUE values, while missing columns below stay centred.
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 2, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 1 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 3, PompaC.PUtile(i, 1).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 3, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 2 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 4, PompaC.PUtile(i, 2).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 4, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If
                            If PompaC.TCalda.Count > 3 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 5, PompaC.PUtile(i, 3).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 5, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If
                            If PompaC.TCalda.Count > 4 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 6, PompaC.PUtile(i, 4).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 6, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If
                            If PompaC.TCalda.Count > 5 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 7, PompaC.PUtile(i, 5).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 7, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If
                            If PompaC.TCalda.Count > 6 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 8, PompaC.PUtile(i, 6).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 8, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 7 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 9, PompaC.PUtile(i, 7).ToString("0.000"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabellaPUtile, riga, 9, "-")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                            End If

                            ' Same row step as in the COPGUE table, one row per cold-side
                            ' temperature.
                            riga += 1

                        Next i

                    End If

                ' The end marker is emptied, and the selection is collapsed to its start with zero
                ' length. The next template loaded through txText.Selection is then inserted
                ' exactly where this block ends, and that insertion's own start position excludes
                ' this block's fields.
                Case "finePompa".ToUpper
                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0


                ' Any other field name is left unchanged by this loop.
                Case Else
            End Select

        End While

    End Sub
    End Class

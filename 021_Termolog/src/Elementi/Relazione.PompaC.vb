' Inserts the heat pump template for the cooling service at the caret of the TX Text Control
' document and fills its application fields from the given heat pump. The template file depends on
' the StampaGenerica.RelazioneTecnica_Legge90_Schema2 flag. After loading, the shared
' generic-generator routine runs with service C, and then a loop matches each field at or after
' the insertion point by its first parameter. Scalar fields get formatted values, the COPGUE and
' PotPompa fields grow their table by one row per cold temperature, and finePompa leaves the caret
' where the caller continues. The selection start captured before loading ties these steps
' together.
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Drawing.Bitmap
Imports System.Web
Imports System.IO.Compression
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Solare
Imports TERMOLOG.PontiTermiciFEM
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.clDatiGenerali
Imports TERMOLOG.IG
Imports TXTextControl

Namespace Elementi
Partial Public Class Relazione

    ''' <summary>
    ''' risultati_2013 and gen_CALCOLO_2013 are only passed on to the generic routine. PompaC
    ''' supplies every value written by the loop.
    ''' </summary>
    Private Sub SostituisciCampi_POMPA_C(risultati_2013 As clCertificazione_OUTPUT, PompaC As clPompaDiCalore, gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)

        ' With On Error Resume Next, a statement that raises a runtime error is skipped and
        ' execution goes on with the next one. A missing template, a missing field parameter or an
        ' index beyond the bounds of CopGue or PUtile therefore produces no exception, and the
        ' affected field or cell simply stays as it was.
        On Error Resume Next

        Dim templatePath As String = ""

        ' Only the template choice depends on the flag. Both candidate names end in .doc, and the
        ' field handling below is the same for either template.
        If StampaGenerica.RelazioneTecnica_Legge90_Schema2 Then
            templatePath = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_energetica_90_PdC_A.doc")
        Else
            templatePath = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_energetica_PdC_serv C.doc")
        End If

        ' Selection.Load inserts at the caret, so the inserted template starts at this position.
        ' It is the boundary used later to tell the new fields from fields that were already in
        ' the document.
        Dim selectionStart As Integer = txText.Selection.Start

        'insert template
        Dim loadSettings As New TXTextControl.LoadSettings
        ' The loop below finds template fields only through ApplicationFields, so the load must
        ' import the template's Word fields as application fields. This setting chooses the field
        ' format the loader imports them as.
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.UnprotectedText

        ' The extension picks the stream type: .docx is read as WordprocessingML and anything else
        ' as binary MS Word. With the two names chosen above, the MSWord branch is the one taken.
        If templatePath.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(templatePath, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            txText.Selection.Load(templatePath, TXTextControl.StreamType.MSWord, loadSettings)
        End If

        ' This must run after the load, because the fields it fills exist only once the template
        ' is in the document. It receives the same start position and the service C selector
        ' before the heat-pump-specific replacements below.
        SostituisciCampi_Generatore_Generico_2014(selectionStart, E_SINGOLO_SERVIZIO.C, risultati_2013, PompaC, gen_CALCOLO_2013)

        'replace field code
        For Each fld As ApplicationField In Me.txText.ApplicationFields

            ' Fields before the insertion point belong to content placed earlier, for example
            ' other generators' sections, and must not be overwritten. Fields after the template,
            ' if any text followed the caret, are still visited.
            If fld.Start < selectionStart Then Continue For

            ' Both sides are upper-cased, so a template field named "sorgfr" or "SORGFR" matches
            ' "SorgFr". A field whose name matches no case is left with its template text.
            Select Case fld.Parameters(0).ToUpper

                Case "SorgFr".ToUpper
                    ' Stampa_SorgenteFredda returns ready-made text, and it is written unchanged.
                    fld.Text = PompaC.Stampa_SorgenteFredda()

                ' PDCcomp and PDCass act as a pair of check marks: exactly one gets "X" and the
                ' other gets "-". For example, when GeneratoreElettrico_o_PompaElettrica is True,
                ' PDCcomp shows "X" and PDCass shows "-". The empty assignment is always
                ' overwritten immediately.
                Case "PDCcomp".ToUpper
                    fld.Text = ""
                    If PompaC.GeneratoreElettrico_o_PompaElettrica = True Then
                        fld.Text = "X"
                    Else
                        fld.Text = "-"
                    End If

                Case "PDCass".ToUpper
                    fld.Text = ""
                    ' "<> True" is the exact negation of the PDCcomp test, which keeps the two
                    ' fields mutually exclusive.
                    If PompaC.GeneratoreElettrico_o_PompaElettrica <> True Then
                        fld.Text = "X"
                    Else
                        fld.Text = "-"
                    End If

                Case "AusiliarePDC".ToUpper
                    ' Format with "#,##0.00" uses the current culture and gives grouped thousands
                    ' with two decimals. For example, 1234.5 becomes "1,234.50" under an English
                    ' culture and "1.234,50" under an Italian one.
                    fld.Text = Format(PompaC.PotenzaAusiliariElettrici, "#,##0.00")

                Case "PozCal".ToUpper
                    fld.Text = PompaC.Stampa_PozzoCaldo()

                Case "FunzionGen".ToUpper
                    fld.Text = PompaC.Stampa_FunzionamentoPompa()


                ' The EER fields map to RAFF_EER in reverse order: EER_25 reads index 3, EER_50
                ' index 2, EER_75 index 1 and EER_100 index 0. Index 0 therefore holds the
                ' full-load value. Compression pumps show the raw value converted to text with no
                ' format, absorption pumps show "-", and any other category leaves the field
                ' untouched.
                Case "PompaC_EER_25".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            fld.Text = PompaC.RAFF_EER(3)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            fld.Text = "-"

                    End Select

                Case "PompaC_EER_50".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            fld.Text = PompaC.RAFF_EER(2)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            fld.Text = "-"
                    End Select

                Case "PompaC_EER_75".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            fld.Text = PompaC.RAFF_EER(1)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            fld.Text = "-"
                    End Select

                Case "PompaC_EER_100".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            fld.Text = PompaC.RAFF_EER(0)
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            fld.Text = "-"
                    End Select

                ' The two label fields take their text directly from the heat pump, and the
                ' TEsterna and TInterna fields below hold the matching temperatures with two
                ' decimals.
                Case "PompaC_Label_TEsterna".ToUpper
                    fld.Text = PompaC.RAFF_Stampa_Label_TEsterna

                Case "PompaC_Label_TInterna".ToUpper
                    fld.Text = PompaC.RAFF_Stampa_Label_TInterna

                Case "PompaC_TEsterna".ToUpper
                    fld.Text = Format(PompaC.RAFF_Test, "#,##0.00")

                Case "PompaC_TInterna".ToUpper
                    fld.Text = Format(PompaC.RAFF_Tint, "#,##0.00")

                ' GUE is the mirror of the EER cases: only direct-fired absorption pumps show a
                ' value, compression pumps get "-", and other categories keep the template text.
                Case "PompaC_GUE".ToUpper
                    Select Case PompaC.categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            fld.Text = Format(PompaC.RAFF_GUE, "#,##0.00")
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                            fld.Text = "-"
                    End Select

                ' AusiliarePDC above and this field read different properties,
                ' PotenzaAusiliariElettrici and AusiliariElettrici_H_C, although both use the same
                ' number format.
                Case "PompaHC_Waux".ToUpper
                    fld.Text = Format(PompaC.AusiliariElettrici_H_C, "#,##0.00")

                ' When the legal check is not required, both limit fields show "-". This field
                ' writes the heating COP limit, computed from the pump and its Pn(False). The next
                ' field writes the cooling EER limit, which is computed from the pump alone.
                Case "Pompa_Limite_EER_GUE".ToUpper
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC Then
                        fld.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_COP_PompeCaloreH(PompaC, PompaC.Pn(False)), "#,##0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "PompaC_Limite_EER_GUE".ToUpper
                    If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC Then
                        fld.Text = Format(md_VerificheDiLegge.LIMITE_Legge90_EER_PompeCaloreC(PompaC), "#,##0.00")
                    Else
                        fld.Text = "-"
                    End If

                ' TPozCn and PozCn are aliases for the n-th hot-side temperature, from 1 to 8,
                ' shown with two decimals. When TCalda has fewer entries, the field shows "-". For
                ' example, with three temperatures, TPozC1 to TPozC3 show values and TPozC4 to
                ' TPozC8 show "-".
                Case "TPozC1".ToUpper, "PozC1".ToUpper
                    If PompaC.TCalda.Count > 0 Then
                        fld.Text = PompaC.TCalda(0).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC2".ToUpper, "PozC2".ToUpper
                    If PompaC.TCalda.Count > 1 Then
                        fld.Text = PompaC.TCalda(1).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC3".ToUpper, "PozC3".ToUpper
                    If PompaC.TCalda.Count > 2 Then
                        fld.Text = PompaC.TCalda(2).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC4".ToUpper, "PozC4".ToUpper
                    If PompaC.TCalda.Count > 3 Then
                        fld.Text = PompaC.TCalda(3).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC5".ToUpper, "PozC5".ToUpper
                    If PompaC.TCalda.Count > 4 Then
                        fld.Text = PompaC.TCalda(4).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC6".ToUpper, "PozC6".ToUpper
                    If PompaC.TCalda.Count > 5 Then
                        fld.Text = PompaC.TCalda(5).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                Case "TPozC7".ToUpper, "PozC7".ToUpper
                    If PompaC.TCalda.Count > 6 Then
                        fld.Text = PompaC.TCalda(6).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                ' Eight is the largest position handled. Further TCalda entries appear in no
                ' field, and likewise in no table column below.
                Case "TPozC8".ToUpper, "PozC8".ToUpper
                    If PompaC.TCalda.Count > 7 Then
                        fld.Text = PompaC.TCalda(7).ToString("0.00")
                    Else
                        fld.Text = "-"
                    End If

                ' The field text is cleared, and the caret is moved to the field so that
                ' Tables.GetItem returns the table containing it. The field must therefore sit
                ' inside the COP/GUE table.
                Case "COPGUE".ToUpper
                    fld.Text = ""
                    Me.txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                    Dim tabella As Table = Me.txText.Tables.GetItem

                    ' Rows 1 and 2 are taken as the template's headings. Filling starts at row 3,
                    ' and this matches the inserted rows only when the field is in row 3.
                    Dim rigaCategoria As Integer = 3 ' parte da 3 riga
                    ' The row count comes from the number of cold temperatures in TFredda. The
                    ' CopGue rows are indexed by the same count, and its columns by TCalda.
                    Dim quanteZone As Integer = PompaC.TFredda.Count
                    ' The new rows go after the caret's row, so together with it there are
                    ' quanteZone rows to fill. For example, three cold temperatures add two rows,
                    ' and rows 3, 4 and 5 are filled.
                    If quanteZone > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, quanteZone - 1)
                    ' With no cold temperatures, no rows are added and nothing is written. The
                    ' table keeps its single template row with the field cleared.
                    If quanteZone > 0 Then
                        ' Column 1 holds the cold temperature and columns 2 to 9 hold CopGue(iz,
                        ' 0) to CopGue(iz, 7). Column c gets a value only when TCalda.Count > c -
                        ' 2, so the grid has one row per cold temperature and one column per hot
                        ' temperature, up to eight columns. Other columns show "-".
                        For iz As Integer = 0 To PompaC.TFredda.Count - 1 ' zone di temperatura fredda
                            ' Each alignment line acts on the current selection, so it centres the
                            ' cell that ScriviCella_TabelleVariabili has just written. Cold
                            ' temperatures get one decimal, and COP/GUE values get three decimals.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 1, PompaC.TFredda(iz).ToString("0.0"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            If PompaC.TCalda.Count > 0 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 2, PompaC.CopGue(iz, 0).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 2, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 1 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 3, PompaC.CopGue(iz, 1).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 3, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 2 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 4, PompaC.CopGue(iz, 2).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 4, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 3 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 5, PompaC.CopGue(iz, 3).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 5, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 4 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 6, PompaC.CopGue(iz, 4).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 6, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 5 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 7, PompaC.CopGue(iz, 5).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 7, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 6 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 8, PompaC.CopGue(iz, 6).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 8, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 7 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 9, PompaC.CopGue(iz, 7).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaCategoria, 9, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            ' Moving to the next row keeps row iz + 3 paired with TFredda(iz) and
                            ' with row iz of CopGue.
                            rigaCategoria += 1
                        Next
                    End If

                ' This case builds the same grid as COPGUE, but fills it with PUtile. It finds the
                ' table the same way, starts at row 3 and adds rows in the same manner.
                Case "PotPompa".ToUpper
                    fld.Text = ""
                    Me.txText.InputPosition = New TXTextControl.InputPosition(fld.Start)
                    Dim tabella As Table = Me.txText.Tables.GetItem

                    Dim rigaPotenza As Integer = 3 ' parte da 3 riga per tabella a doppia entrata:  potenze *  temperature interne
                    Dim quanteZone As Integer = PompaC.TFredda.Count 'potenze
                    ' For example, with four cold temperatures, three rows are added after the
                    ' field's row, and rows 3 to 6 receive the power values.
                    If quanteZone > 1 Then tabella.Rows.Add(TXTextControl.TableAddPosition.After, quanteZone - 1)
                    If quanteZone > 0 Then
                        For iz As Integer = 0 To PompaC.TFredda.Count - 1 ' zone di temperatura fredda

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 1, PompaC.TFredda(iz).ToString("0.0"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            If PompaC.TCalda.Count > 0 Then
                                ' Power values are right-aligned with three decimals, while the
                                ' "-" placeholders and the temperature column stay centred. This
                                ' differs from the COP table, where every cell is centred.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 2, PompaC.PUtile(iz, 0).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 2, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 1 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 3, PompaC.PUtile(iz, 1).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 3, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 2 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 4, PompaC.PUtile(iz, 2).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 4, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 3 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 5, PompaC.PUtile(iz, 3).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 5, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 4 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 6, PompaC.PUtile(iz, 4).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 6, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 5 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 7, PompaC.PUtile(iz, 5).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 7, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 6 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 8, PompaC.PUtile(iz, 6).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 8, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            If PompaC.TCalda.Count > 7 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 9, PompaC.PUtile(iz, 7).ToString("0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rigaPotenza, 9, "-")
                                Me.txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            End If

                            ' Each cold temperature fills exactly one row. The row number and iz
                            ' stay in step, so PUtile(iz, n) always lands in row iz + 3.
                            rigaPotenza += 1
                        Next
                    End If

                ' finePompa marks where the template ends. Clearing it and collapsing the
                ' selection to its start places the caret there for whatever the caller inserts
                ' next. This also undoes the caret moves made by the table cases, although the
                ' loop still processes any fields that follow.
                Case "finePompa".ToUpper
                    fld.Text = ""
                    Me.txText.Selection.Start = fld.Start
                    Me.txText.Selection.Length = 0

            End Select
        Next


    End Sub

End Class

End Namespace

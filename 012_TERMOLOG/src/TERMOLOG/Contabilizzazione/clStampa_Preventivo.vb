' Produces the printed heating-cost estimate for a condominium by loading Word templates into the
' shared TextControl and filling their application fields with data from the Condominio passed to
' the constructor. The base class calls CompilaCapitolo for each chapter index and InitProgress
' beforehand; this class only decides which template each chapter uses and how its fields are
' filled. Every fill method follows one pattern: note the selection start, load a template at that
' point, then walk only the fields placed at or after it. Placeholder fields are emptied and used
' as insertion points for tables or nested templates. NumCapitolo and the progress bar are shared
' state advanced across all chapters.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TXTextControl

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Specialises clStampa_Base for the estimate: the chapter list, the estimate-specific templates
''' and the progress count come from here, while the document control, condominium data and chapter
''' flags are held by the base.
''' </summary>
Public Class clStampa_Preventivo
    Inherits clStampa_Base

    ''' <summary>
    ''' All arguments go unchanged to the base constructor; _compila is read later by index 0 to 4,
    ''' one flag per chapter handled in CompilaCapitolo.
    ''' </summary>
    Public Sub New(ByVal _txText As TXTextControl.TextControl, ByVal _condo As Archivi.Contabilizzazione.Condominio, ByVal _compila As List(Of Boolean), ByVal _prgBar As System.Windows.Forms.ProgressBar, ByVal _lblBar As System.Windows.Forms.Label)
        MyBase.New(_txText, _condo, _compila, _prgBar, _lblBar)
    End Sub

    ''' <summary>
    ''' Grows the progress bar maximum to match the AvanzaProgress calls that the selected chapters
    ''' will make, so the bar can reach its end.
    ''' </summary>
    Protected Overrides Sub InitProgress()
        On Error Resume Next

        ' The base call runs first, so the additions below build on whatever maximum it sets.
        MyBase.InitProgress()

        ' nUI counts apartments over all buildings; for 2 buildings with 4 and 6 apartments it is
        ' 10, which becomes the per-apartment step count below.
        Dim nUI As Integer = 0
        For e As Integer = 0 To Condo.Edifici.Count - 1
            nUI += Condo.Edifici(e).Appartamenti.Count
        Next

        ' Chapter 0 (cover) adds a single step.
        If Compila(0) Then
            PrgBar.Maximum += 1
        End If
        ' Chapter 1 adds one step per apartment.
        If Compila(1) Then
            PrgBar.Maximum += nUI
        End If
        ' Chapter 2 adds one step per apartment, although Compila_DistintaRadiatori only advances
        ' for apartments that have radiators, so the bar may stop short of its maximum.
        If Compila(2) Then
            PrgBar.Maximum += nUI
        End If
        ' Chapter 3 adds one step, matching the single AvanzaProgress call in
        ' Compila_ProspettoMillesimale.
        If Compila(3) Then
            PrgBar.Maximum += 1
        End If
        ' Chapter 4 adds nUI + 3: three fixed steps for vectors, generators and the summary, plus
        ' one per apartment in the SPESE_UI table; with 10 apartments that is 13.
        If Compila(4) Then
            PrgBar.Maximum += nUI + 3
        End If

    End Sub

    ''' <summary>
    ''' Maps a chapter index to its fill routine; an index outside 0 to 4 matches no case and adds
    ''' nothing to the document.
    ''' </summary>
    Protected Overrides Sub CompilaCapitolo(capitolo As Integer)
        On Error Resume Next
        Select Case capitolo
            Case 0
                ' The cover and condominium chapters use base-class routines, given the estimate's
                ' own template paths.
                Compila_Copertina(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_copertina_Prev.doc"))
            Case 1
                Compila_Condominio(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_I.doc"))
            Case 2
                ' Chapters 2 to 4 are built entirely by the private methods of this class.
                Compila_DistintaRadiatori()
            Case 3
                Compila_ProspettoMillesimale()
            Case 4
                Compila_ProspettoPreventivo()
        End Select
    End Sub
    ''' <summary>
    ''' Supplies the building template to the base overload that fills one building.
    ''' </summary>
    Protected Overrides Sub Compila_Edificio(edificio As Archivi.Contabilizzazione.Edificio)
        Compila_Edificio(IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_I_edificio.doc"), edificio)
    End Sub
    ''' <summary>
    ''' Supplies the apartment template to the base overload, writing into the TextControl it is
    ''' handed rather than always the main one.
    ''' </summary>
    Protected Overrides Sub Compila_UI(txText As TextControl, ui As Archivi.Contabilizzazione.Appartamento)
        Compila_UI(txText, IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_I_UI.doc"), ui)
    End Sub


    ''' <summary>
    ''' Inserts the radiator list chapter on landscape pages, with one nested block per apartment
    ''' that has at least one radiator, then returns the document to portrait.
    ''' </summary>
    Private Sub Compila_DistintaRadiatori()
        On Error Resume Next

        ' Template holding the chapter number and the two placeholder fields handled below.
        Dim filename As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_II_distinta.doc")

        ' A new section starting on a new page is added and, being the last one, is switched to
        ' landscape; Sections is indexed from 1 so Count addresses it.
        TxText.Sections.Add(TXTextControl.SectionBreakKind.BeginAtNewPage)
        TxText.Sections(TxText.Sections.Count).Format.Landscape = True

        ' Fields before this position belong to earlier chapters and are ignored by the loop
        ' below.
        Dim inizio As Integer = TxText.Selection.Start


        ' The same numeric field format is cast and used for every template load in this file, so
        ' the fields can be matched by their first parameter.
        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        ' The template is inserted at the current selection, after the position saved in inizio.
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        ' A single temp file is reused for every apartment, overwritten on each save and loaded
        ' right after.
        Dim filename_temp As String = System.IO.Path.Combine(Globale.folderTemp, "rad_ui_temp.doc")
        ' Field names are compared in upper case, so template fields match regardless of case.
        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    ' Each chapter number field takes the current value and then bumps the shared
                    ' counter, so the next chapter gets the next number.
                    Case "CODICECAPITOLO"
                        f.Text = NumCapitolo.ToString
                        NumCapitolo += 1
                    ' The placeholder is emptied and the caret moved to its start, so every
                    ' apartment block is loaded at that point in order.
                    Case "CONTABILIZZAZIONE_II_DISTINTA_UI"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        ' An apartment qualifies as soon as one of its rooms has a radiator; the
                        ' inner loop exits at the first match.
                        Dim radInStampa As Boolean = False
                        For e As Integer = 0 To Condo.Edifici.Count - 1
                            For u As Integer = 0 To Condo.Edifici(e).Appartamenti.Count - 1
                                ' Reset per apartment so one apartment's result does not carry
                                ' into the next.
                                radInStampa = False
                                For a As Integer = 0 To Condo.Edifici(e).Appartamenti(u).Ambienti.Count - 1
                                    If Condo.Edifici(e).Appartamenti(u).Ambienti(a).Radiatori.Count > 0 Then
                                        radInStampa = True
                                        Exit For
                                    End If
                                Next
                                ' Apartments without radiators produce no block and no progress
                                ' step.
                                If radInStampa Then
                                    'Memorizzo distinta radiatori
                                    Dim txText_temp As New TextControl
                                    txText_temp.CreateControl()
                                    AvanzaProgress("Radiatori " & Condo.Edifici(e).Nome & " - " & Condo.Edifici(e).Appartamenti(u).Nome)
                                    ' Compila_DistintaRadiatori_UI writes the apartment's radiator
                                    ' list into the temporary control, not into the main document.
                                    Compila_DistintaRadiatori_UI(txText_temp, Condo.Edifici(e).Appartamenti(u))
                                    ' The temporary control is saved to the temp file and disposed
                                    ' before its contents are loaded back into the main document.
                                    Strumenti.GestoreTxtControl.SalvaFile(txText_temp, filename_temp)
                                    txText_temp.Dispose()

                                    ' Loaded without LoadSettings, unlike the templates, at the
                                    ' current input position inside the placeholder.
                                    TxText.Selection.Load(filename_temp, TXTextControl.StreamType.MSWord)
                                End If

                            Next
                        Next
                    ' The end marker is emptied and the caret moved to it, so the section break
                    ' added next follows the last apartment block.
                    Case "DISTRADFINE"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                End Select
            End If
        Next

        ' A new section on a new page restores portrait orientation for the chapters that follow.
        TxText.Sections.Add(TXTextControl.SectionBreakKind.BeginAtNewPage)
        TxText.Sections(TxText.Sections.Count).Format.Landscape = False

    End Sub

    ''' <summary>
    ''' Fills the millesimal table chapter, picking the template from the cost-sharing criterion and
    ''' print type, with one table row per apartment.
    ''' </summary>
    Private Sub Compila_ProspettoMillesimale()
        On Error Resume Next

        ' Counted as the single progress step reserved for chapter 3 in InitProgress.
        AvanzaProgress("Prospetto millesimale")

        Dim filename As String
        ' Under the MILLESIMI_FABBISOGNO criterion the requirement-based templates are used, chosen by print
        ' type. Any other criterion uses the single power-based template whatever the print type.
        ' If the print type matches none of the cases, the generic requirement-based file stays.
        If Condo.Contabilizzazione.DatiGenerali.Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO Then
            filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_III_Fabb.doc")
            ' The print type is read from Globale.ilCondo, while the criterion above comes from
            ' Condo.
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                    filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_III_Fabb_soloH.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                    filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_III_Fabb_H+W.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                    filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_III_Fabb_H+W+C.doc")
            End Select
        Else
            filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_III_Pot.doc")
        End If

        ' Saved before loading so only the fields of this template are filled.
        Dim inizio As Integer = TxText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        ' Row count for every table below; 3 buildings of 2 apartments give nUI = 6.
        Dim nUI As Integer = 0
        For i = 0 To Condo.Edifici.Count - 1
            nUI += Condo.Edifici(i).Appartamenti.Count
        Next

        ' Only the table fields present in the chosen template are matched; the others simply
        ' never occur.
        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    Case "CODICECAPITOLO"
                        f.Text = NumCapitolo.ToString
                        NumCapitolo += 1
                    ' Power-based table: the placeholder is emptied and the caret placed inside
                    ' the template table so GetItem returns it.
                    Case "MILL_FI"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        ' GetItem with no argument takes the table at the current input position,
                        ' which is the one holding the placeholder.
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        ' The template has one data row; adding nUI - 1 rows after it gives one
                        ' row per apartment, for example 5 rows added when nUI is 6.
                        If nUI > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI - 1)
                        End If
                        ' Data starts at row 3, leaving rows 1 and 2 as the template header; rows
                        ' 3 to nUI + 2 are written in building then apartment order.
                        Dim riga As Integer = 3
                        For i = 0 To Condo.Edifici.Count - 1
                            For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, Condo.Edifici(i).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Codice)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Condo.Edifici(i).Appartamenti(u).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                ' Each write is followed by setting the paragraph alignment of the
                                ' current selection: text columns left, numbers right.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Edifici(i).Appartamenti(u).DataRilievo.ToShortDateString)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 5 holds installed heating power with two decimals and
                                ' column 6 the heating millesimal with three.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Edifici(i).Appartamenti(u).PotenzaInstallataH.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Edifici(i).Appartamenti(u).Mill_cli.ToString("N3"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                riga += 1
                            Next
                        Next
                    ' Same layout as MILL_FI, but column 5 shows the heating requirement Qh_ui_cli
                    ' instead of installed power.
                    Case "MILL_RISC"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        If nUI > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI - 1)
                        End If
                        Dim riga As Integer = 3
                        For i = 0 To Condo.Edifici.Count - 1
                            For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, Condo.Edifici(i).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Codice)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Condo.Edifici(i).Appartamenti(u).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Edifici(i).Appartamenti(u).DataRilievo.ToShortDateString)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 6 keeps the heating millesimal at three decimals.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Edifici(i).Appartamenti(u).Qh_ui_cli.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Edifici(i).Appartamenti(u).Mill_cli.ToString("N3"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                riga += 1
                            Next
                        Next
                    ' Hot water table: same row layout, filled from the ACS requirement and
                    ' millesimal.
                    Case "MILL_ACS"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        If nUI > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI - 1)
                        End If
                        Dim riga As Integer = 3
                        For i = 0 To Condo.Edifici.Count - 1
                            For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, Condo.Edifici(i).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Codice)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Condo.Edifici(i).Appartamenti(u).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Edifici(i).Appartamenti(u).DataRilievo.ToShortDateString)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 5 is the ACS requirement and column 6 the ACS millesimal,
                                ' both formatted with two decimals.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Edifici(i).Appartamenti(u).Qh_ui_acs.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Edifici(i).Appartamenti(u).Mill_acs.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                riga += 1
                            Next
                        Next
                    ' Cooling table: same row layout, filled from the cooling requirement and
                    ' millesimal.
                    Case "MILL_RAFF"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        If nUI > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI - 1)
                        End If
                        Dim riga As Integer = 3
                        For i = 0 To Condo.Edifici.Count - 1
                            For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, Condo.Edifici(i).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Codice)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Condo.Edifici(i).Appartamenti(u).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Edifici(i).Appartamenti(u).DataRilievo.ToShortDateString)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Column 5 is the cooling requirement and column 6 the cooling
                                ' millesimal, both with two decimals.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Edifici(i).Appartamenti(u).Qh_ui_cle.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Edifici(i).Appartamenti(u).Mill_cle.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                riga += 1
                            Next
                        Next
                    ' The end marker is emptied and the caret left there, so the next chapter is
                    ' inserted after this template.
                    Case "FINE"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads the estimate chapter and hands its building placeholder to
    ''' Compila_ProspettoPreventivo_TutteUI, which writes all the figures.
    ''' </summary>
    Private Sub Compila_ProspettoPreventivo()
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev.doc")

        ' Start of this chapter's template, so earlier chapter numbers are not overwritten.
        Dim inizio As Integer = TxText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        ' Fields of the nested template loaded by Compila_ProspettoPreventivo_TutteUI also lie
        ' after inizio, but they are filled by that method.
        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    Case "CODICECAPITOLO"
                        f.Text = NumCapitolo.ToString
                        NumCapitolo += 1
                    ' The placeholder is emptied and the nested template is then loaded at the
                    ' current selection.
                    Case "CONTABILIZZAZIONE_IV_PREV_EDIFICIO"
                        f.Text = ""
                        Compila_ProspettoPreventivo_TutteUI()
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads the summary template for the current print type and fills its single values, the
    ''' energy vector table, the generator blocks, the per-apartment estimate, the service totals
    ''' and the per-apartment cost table.
    ''' </summary>
    Private Sub Compila_ProspettoPreventivo_TutteUI()
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_edificio.doc")
        ' H, HW and HWC each pick their own template; any other value keeps the generic template
        ' assigned above.
        Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_edificio_soloH.doc")
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_edificio_H+W.doc")
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_edificio_H+W+C.doc")
        End Select

        ' Only fields from this template onward are processed.
        Dim inizio As Integer = TxText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        ' Row count for the vector table; with 3 energy vectors two rows are added to the
        ' template's single data row.
        Dim nVettori As Integer = Condo.Contabilizzazione.VettoriEnergetici.Count

        ' Besides the table fields, each simple field is replaced by a formatted value; amounts
        ' take two decimals and a currency or kWh suffix.
        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    Case "CRITSPCLI"
                        ' The criterion enum is shown through its description text, not its member
                        ' name.
                        f.Text = Globale.GetEnumDescription(Condo.Contabilizzazione.DatiGenerali.Criterio_ServizioH)
                    ' Involuntary consumption is shown as simplified or analytical depending on a
                    ' single flag.
                    Case "CRITQ_INV_CLI"
                        If Condo.Contabilizzazione.Contabilizzazione.InvolontarioSemplificato Then
                            f.Text = "Semplificato"
                        Else : f.Text = "Analitico"
                        End If
                    ' Cost fields come from the general data and are shown with two decimals and a
                    ' euro sign.
                    Case "SCM"
                        f.Text = Condo.Contabilizzazione.DatiGenerali.S_Cm.ToString("N2") & " €"
                    Case "SCR"
                        f.Text = Condo.Contabilizzazione.DatiGenerali.S_cr.ToString("N2") & " €"
                    Case "ALTRA_SPESA_1"
                        f.Text = "Altre spese"
                    Case "S_ALTRO_1"
                        f.Text = Condo.Contabilizzazione.DatiGenerali.S_altre.ToString("N2") & " €"
                    ' Energy vector table: the caret moves into the template table so GetItem
                    ' finds it.
                    Case "VETTORE"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        If nVettori > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nVettori - 1)
                        End If
                        ' This table has a single header row, so data starts at row 2, unlike the
                        ' other tables here.
                        Dim riga As Integer = 2

                        'INFO INTESTAZIONE COLONNA RIPARTIZIONE SPESE ACS
                        Dim intConlonne As Integer
                        ' One progress step for the whole vector table, whatever the number of
                        ' vectors.
                        AvanzaProgress("Prospetto spese vettori")
                        For i As Integer = 0 To Condo.Contabilizzazione.VettoriEnergetici.Count - 1
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, Condo.Contabilizzazione.VettoriEnergetici(i).Nome)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            ' Quantities are followed by the vector's unit of measure; the
                            ' coefficient column has no unit.
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Contabilizzazione.VettoriEnergetici(i).Qve_cli.ToString("N2") & " " & Condo.Contabilizzazione.VettoriEnergetici(i).UM)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Condo.Contabilizzazione.VettoriEnergetici(i).k_cli.ToString("N2"))
                            ' The columns after the heating ones depend on the print type: H has
                            ' none, HW adds hot water, HWC adds hot water and cooling.
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            'INFO SPESE COLONNA RIPARTIZIONE SPESE ACS
                            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                    ' With heating only, the unit cost goes straight into column
                                    ' 4.
                                    intConlonne = 4
                                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Contabilizzazione.VettoriEnergetici(i).Qve_acs.ToString("N2") & " " & Condo.Contabilizzazione.VettoriEnergetici(i).UM)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Contabilizzazione.VettoriEnergetici(i).k_acs.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    ' HW fills columns 4 and 5, so the unit cost moves to column
                                    ' 6.
                                    intConlonne = 6
                                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Contabilizzazione.VettoriEnergetici(i).Qve_acs.ToString("N2") & " " & Condo.Contabilizzazione.VettoriEnergetici(i).UM)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Contabilizzazione.VettoriEnergetici(i).k_acs.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Contabilizzazione.VettoriEnergetici(i).Qve_cle.ToString("N2") & " " & Condo.Contabilizzazione.VettoriEnergetici(i).UM)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 7, Condo.Contabilizzazione.VettoriEnergetici(i).k_cle.ToString("N2"))
                                    ' HWC fills columns 4 to 7, so the unit cost moves to column
                                    ' 8.
                                    intConlonne = 8
                            End Select
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            ' Unit cost with four decimals per unit of the vector, for example
                            ' 0.0850 €/Sm3 if the vector's unit is Sm3, in the column picked
                            ' above.
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, intConlonne, Condo.Contabilizzazione.VettoriEnergetici(i).c_ve.ToString("N4") & " €/" & Condo.Contabilizzazione.VettoriEnergetici(i).UM)
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        Next

                    ' Generator placeholder: each generator's block is loaded at the caret in
                    ' turn, in the order of the Generatori collection.
                    Case "CONTABILIZZAZIONE_IV_PREV_GEN"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        AvanzaProgress("Prospetto spese generatori")
                        For Each g As Generatore In Condo.Contabilizzazione.Generatori
                            Compila_ProspettoPreventivo_Generatori(g)
                        Next
                    ' Per-apartment estimate placeholder, filled by Compila_ProspettoPreventivo_UI
                    ' at the caret.
                    Case "CONTABILIZZAZIONE_IV_PREV_UI"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        AvanzaProgress("Prospetto spese preventivo")
                        Compila_ProspettoPreventivo_UI()

                    ' Condominium-wide energy totals, each shown in kWh with two decimals.
                    Case "QUI_CLI_T"
                        f.Text = Condo.Contabilizzazione.q_ui_cli_tot.ToString("N2") & " kWh"
                    Case "QUI_ACS_T"
                        f.Text = Condo.Contabilizzazione.q_ui_acs_tot.ToString("N2") & " kWh"
                    Case "QUI_CLI_C_T"
                        f.Text = Condo.Contabilizzazione.q_ui_cle_tot.ToString("N2") & " kWh"
                    Case "QUC_CLI_T"
                        f.Text = Condo.Contabilizzazione.q_uc_cli_tot.ToString("N2") & " kWh"
                    Case "QUC_ACS_T"
                        f.Text = Condo.Contabilizzazione.q_uc_acs_tot.ToString("N2") & " kWh"
                    Case "QUC_CLI_C_T"
                        f.Text = Condo.Contabilizzazione.q_uc_cle_tot.ToString("N2") & " kWh"
                    Case "QCLI"
                        f.Text = Condo.Contabilizzazione.Qinv_cli_t.ToString("N2") & " kWh"
                    Case "QACS"
                        f.Text = Condo.Contabilizzazione.Qinv_acs_t.ToString("N2") & " kWh"
                    Case "QCLI_C"
                        f.Text = Condo.Contabilizzazione.Qinv_cle_t.ToString("N2") & " kWh"
                    ' Grand total of the nine energy figures above: three services times the ui,
                    ' uc and involuntary shares.
                    Case "QTOT"
                        With Condo.Contabilizzazione
                            f.Text = (.q_ui_cle_tot + .q_uc_cle_tot + .q_ui_acs_tot + .q_uc_acs_tot + .q_ui_cli_tot + .q_uc_cli_tot + .Qinv_acs_t + .Qinv_cle_t + .Qinv_cli_t).ToString("N2") & " kWh"
                        End With
                    ' Heating split between the voluntary and involuntary shares; with
                    ' q_ui_cli_tot 300 and Qinv_cli_t 100 the text is 75 / 25.
                    Case "PERCCONSUMI"
                        f.Text = "- / -"
                        ' When both shares sum to zero the placeholder text "- / -" stays,
                        ' avoiding a division by zero.
                        If Condo.Contabilizzazione.q_ui_cli_tot + Condo.Contabilizzazione.Qinv_cli_t = 0 Then
                        Else
                            ' Percentage of the voluntary share; the second figure is its
                            ' complement to 100, each rounded to a whole number.
                            Dim ptot As Double = Condo.Contabilizzazione.q_ui_cli_tot / (Condo.Contabilizzazione.q_ui_cli_tot + Condo.Contabilizzazione.Qinv_cli_t) * 100
                            f.Text = ptot.ToString("N0") & " / " & (100 - ptot).ToString("N0")
                        End If
                    ' Same split for hot water, with the same zero guard.
                    Case "PERCCONSUMI_ACS"
                        f.Text = "- / -"
                        If Condo.Contabilizzazione.q_ui_acs_tot + Condo.Contabilizzazione.Qinv_acs_t = 0 Then
                        Else
                            Dim ptot As Double = Condo.Contabilizzazione.q_ui_acs_tot / (Condo.Contabilizzazione.q_ui_acs_tot + Condo.Contabilizzazione.Qinv_acs_t) * 100
                            f.Text = ptot.ToString("N0") & " / " & (100 - ptot).ToString("N0")
                        End If
                    ' Same split for cooling, with the same zero guard.
                    Case "PERCCONSUMI_C"
                        f.Text = "- / -"
                        If Condo.Contabilizzazione.q_ui_cle_tot + Condo.Contabilizzazione.Qinv_cle_t = 0 Then
                        Else
                            Dim ptot As Double = Condo.Contabilizzazione.q_ui_cle_tot / (Condo.Contabilizzazione.q_ui_cle_tot + Condo.Contabilizzazione.Qinv_cle_t) * 100
                            f.Text = ptot.ToString("N0") & " / " & (100 - ptot).ToString("N0")
                        End If

                    ' Unit energy costs use six decimals per kWh.
                    Case "C_CLI"
                        f.Text = Condo.Contabilizzazione.c_cli.ToString("N6") & " €/kWh"
                    Case "C_ACS"
                        f.Text = Condo.Contabilizzazione.c_acs.ToString("N6") & " €/kWh"

                    ' Estimated spending by component and service, taken from SpesePrevisionali
                    ' with two decimals.
                    Case "S_UI_CLI"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sui_CLI.ToString("N2") & " €"
                    Case "S_UI_ACS"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sui_ACS.ToString("N2") & " €"
                    Case "S_UI_CLI_C"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sui_Cle.ToString("N2") & " €"
                    Case "S_UC_CLI"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Suc_CLI.ToString("N2") & " €"
                    Case "S_UC_ACS"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Suc_ACS.ToString("N2") & " €"
                    Case "S_UC_CLI_C"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Suc_Cle.ToString("N2") & " €"
                    Case "SP_CLI"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sp_CLI.ToString("N2") & " €"
                    Case "SP_ACS"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sp_ACS.ToString("N2") & " €"
                    Case "SP_CLI_C"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sp_CLE.ToString("N2") & " €"

                    ' Spending per service, summed into ST below.
                    Case "SCLI"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Scli.ToString("N2") & " €"
                    Case "SACS"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Sacs.ToString("N2") & " €"
                    Case "SCLI_C"
                        f.Text = Condo.Contabilizzazione.SpesePrevisionali.Scle.ToString("N2") & " €"
                    ' Total of heating, hot water and cooling spending; with 800, 150 and 50 it
                    ' shows 1,000.00 € in a locale that groups thousands with commas.
                    Case "ST"
                        With Condo.Contabilizzazione.SpesePrevisionali
                            f.Text = (.Scli + .Sacs + .Scle).ToString("N2") & " €"
                        End With

                    ' Marker for the full cost table: a new landscape section on a new page is
                    ' started at it.
                    Case "SPESECOMPLETE"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        TxText.Sections.Add(TXTextControl.SectionBreakKind.BeginAtNewPage)
                        TxText.Sections(TxText.Sections.Count).Format.Landscape = True

                    ' Per-apartment cost table: one row per apartment, columns depending on the
                    ' print type, then per-service totals and a grand total.
                    Case "SPESE_UI"
                        Dim tot As Double

                        ' Counts apartments by walking every building, giving the same value as
                        ' nUI elsewhere in this file.
                        Dim nUI_totale As Integer
                        For Each edif As Edificio In Condo.Edifici
                            For Each ui As Appartamento In edif.Appartamenti
                                nUI_totale += 1
                            Next
                        Next

                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        ' Table at the caret, found after the placeholder was emptied.
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem
                        If nUI_totale > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI_totale - 1)
                        End If
                        ' Rows 1 and 2 are the header; apartments are written from row 3 in
                        ' building order.
                        Dim riga As Integer = 3

                        For Each edifici As Edificio In Condo.Edifici
                            For Each ui As Appartamento In edifici.Appartamenti
                                ' One progress step per apartment, matching the nUI part of
                                ' chapter 4 in InitProgress.
                                AvanzaProgress("Prospetto spese " & edifici.Nome & " - " & ui.Nome)

                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, ui.Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                ' Column 2 is always the heating ui share; later columns depend on
                                ' the print type.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, ui.Spese.Sui_CLI.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'INFO SPESE COLONNE VETTORI
                                Dim intColonneTotClivetiali As Integer
                                Dim intColonneTotCivetiali As Integer, intColonneTotCleVeniali As Integer
                                Dim intColonneTot As Integer
                                ' Each branch writes its component columns and sets the columns
                                ' for the per-service totals and the grand total.
                                Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, ui.Spese.Suc_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, ui.Spese.Sp_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' Heating only: components fill 2 to 4, the heating total
                                        ' goes to 5 and the grand total to 6.
                                        intColonneTotClivetiali = 5
                                        intColonneTot = 6
                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, ui.Spese.Sui_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, ui.Spese.Suc_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, ui.Spese.Suc_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, ui.Spese.Sp_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 7, ui.Spese.Sp_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' HW: components fill 2 to 7, totals go to 8 for heating
                                        ' and 9 for hot water, and the grand total to 10.
                                        intColonneTotClivetiali = 8
                                        intColonneTotCivetiali = 9
                                        intColonneTot = 10
                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, ui.Spese.Sui_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, ui.Spese.Sui_Cle.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, ui.Spese.Suc_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, ui.Spese.Suc_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 7, ui.Spese.Suc_Cle.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 8, ui.Spese.Sp_CLI.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 9, ui.Spese.Sp_ACS.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 10, ui.Spese.Sp_CLE.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' HWC: components fill 2 to 10, service totals go to 11,
                                        ' 12 and 13, and the grand total to 14.
                                        intColonneTotClivetiali = 11
                                        intColonneTotCivetiali = 12
                                        intColonneTotCleVeniali = 13
                                        intColonneTot = 14
                                End Select
                                'INFO SPESE COLONNE TOTALI PER SERVIZIO
                                tot = 0
                                ' Heating total is ui plus uc plus Sp; for 100, 20 and 5 it is
                                ' 125.00.
                                With ui.Spese
                                    tot += .Sui_CLI + .Sp_CLI + .Suc_CLI
                                End With
                                ' Each service total is written to the column chosen above.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, intColonneTotClivetiali, tot.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                tot = 0
                                With ui.Spese
                                    tot += .Sui_ACS + .Sp_ACS + .Suc_ACS
                                End With
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, intColonneTotCivetiali, tot.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                tot = 0
                                With ui.Spese
                                    tot += .Sui_Cle + .Sp_CLE + .Suc_Cle
                                End With
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, intColonneTotCleVeniali, tot.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'INFO SPESE COLONNA TOTALE
                                tot = 0
                                ' Grand total of all nine components, equal to the sum of the
                                ' three service totals.
                                With ui.Spese
                                    tot += .Sp_ACS + .Sp_CLI + .Sp_CLE
                                    tot += .Sui_CLI + .Sui_ACS + .Sui_Cle
                                    tot += .Suc_CLI + .Suc_ACS + .Suc_Cle
                                End With

                                ' Grand total in the last column chosen for the print type.
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, intColonneTot, tot.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                riga += 1
                            Next
                        Next
                    Case "CONTABILIZZAZIONE_IV_PREV_GEN_FINE"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads one generator block at the current selection and fills its descriptive fields and a
    ''' table with one row per service the generator provides.
    ''' </summary>
    Private Sub Compila_ProspettoPreventivo_Generatori(generatore As Archivi.Contabilizzazione.Generatore)
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_gen.doc")

        Dim inizio As Integer = TxText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    Case "NOMEGEN"
                        f.Text = generatore.Nome
                    Case "TIPOGEN"
                        f.Text = Globale.GetEnumDescription(generatore.Tipo)
                    Case "COMBGEN"
                        f.Text = generatore.Combustibile.Nome
                    Case "ETAGEN"
                        f.Text = generatore.RendimentoCOP.ToString("N3")
                    Case "CONTGEN"
                        f.Text = Globale.GetEnumDescription(generatore.TipoContabilizzazione)
                    Case "GEN"
                        f.Text = ""
                        ' A Boolean True converts to -1 in VB, so Abs counts one per enabled
                        ' service; with heating and hot water enabled colonne is 2.
                        Dim colonne As Integer = Math.Abs(CInt(generatore.ServizioH)) + Math.Abs(CInt(generatore.ServizioW)) + Math.Abs(CInt(generatore.ServizioC))
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem
                        ' One row is added per service beyond the first, so the table has exactly
                        ' colonne data rows; with no service enabled the template row stays.
                        If colonne > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, colonne - 1)
                        End If
                        ' Service rows are written from row 3 in the fixed order H, W, C, skipping
                        ' disabled services without leaving gaps.
                        Dim riga As Integer = 3
                        ' Heating row: energy from the generator and its heating coefficient.
                        If generatore.ServizioH Then
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, "H")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, generatore.Q_gn_cli.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, generatore.k_cli.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        End If
                        ' Hot water row, written on the next free row.
                        If generatore.ServizioW Then
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, "W")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, generatore.Q_gn_ACS.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, generatore.k_acs.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        End If
                        ' Cooling row, written on the next free row.
                        If generatore.ServizioC Then
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, "C")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, generatore.Q_gn_cle.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, generatore.k_cle.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        End If
                    ' The caret is left at the end marker, so the next generator block is loaded
                    ' after this one.
                    Case "FINEGEN"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Loads the per-apartment estimate template chosen by print type and fills its table with a
    ''' numbered row per apartment.
    ''' </summary>
    Private Sub Compila_ProspettoPreventivo_UI()
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_UI.doc")
        ' H, HW and HWC each pick their own template; any other value keeps the generic one.
        Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_UI_soloH.doc")
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_UI_H+W.doc")
            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                filename = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Contabilizzazione_IV_Prev_UI_H+W+C.doc")
        End Select

        ' Only fields of this template are filled.
        Dim inizio As Integer = TxText.Selection.Start

        Dim ls As New LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        TxText.Selection.Load(filename, TXTextControl.StreamType.MSWord, ls)

        ' One table row per apartment in every building.
        Dim nUI As Integer = 0
        For i = 0 To Condo.Edifici.Count - 1
            nUI += Condo.Edifici(i).Appartamenti.Count
        Next

        ' Only the CONTUI placeholder is handled here; any other field in the template is left as
        ' loaded.
        For Each f As ApplicationField In TxText.ApplicationFields
            If f.Start >= inizio Then
                Select Case f.Parameters(0).ToUpper
                    ' The placeholder is emptied and the caret put inside the table so GetItem
                    ' returns it.
                    Case "CONTUI"
                        f.Text = ""
                        TxText.InputPosition = New TXTextControl.InputPosition(f.Start)
                        Dim t As TXTextControl.Table = TxText.Tables.GetItem()
                        If nUI > 1 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nUI - 1)
                        End If
                        ' Rows 1 and 2 are the header; data starts at row 3.
                        Dim riga As Integer = 3
                        ' Running number shown in column 1, counting across buildings from 1, so
                        ' the second building's first apartment continues the numbering.
                        Dim cont As Integer = 1
                        ' Heating only gets five columns; every other print type gets seven, with
                        ' hot water data.
                        Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                            Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                For i = 0 To Condo.Edifici.Count - 1
                                    For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, cont.ToString("N0"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Nome)
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Globale.GetEnumDescription(Condo.Contabilizzazione.DatiGenerali.Criterio_ServizioH))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Condo.Edifici(i).Appartamenti(u).Q_ui_cli.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' The last column is filled with a dash and centred.
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, "-")
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                        riga += 1
                                        cont += 1
                                    Next
                                Next
                            ' Non-H layout: both the heating and hot water criteria, then both
                            ' energy figures, with a dash in the last column.
                            Case Else
                                For i = 0 To Condo.Edifici.Count - 1
                                    For u = 0 To Condo.Edifici(i).Appartamenti.Count - 1
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 1, cont.ToString("N0"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 2, Condo.Edifici(i).Appartamenti(u).Nome)
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 3, Globale.GetEnumDescription(Condo.Contabilizzazione.DatiGenerali.Criterio_ServizioH))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        ' Hot water criterion shown by its enum description next
                                        ' to the heating one.
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 4, Globale.GetEnumDescription(Condo.Contabilizzazione.DatiGenerali.Criterio_ServizioW))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 5, Condo.Edifici(i).Appartamenti(u).Q_ui_cli.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 6, Condo.Edifici(i).Appartamenti(u).Q_ui_acs.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' The trailing column again holds a centred dash.
                                        Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, t, riga, 7, "-")
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                        riga += 1
                                        cont += 1
                                    Next
                                Next
                        End Select
                End Select
            End If
        Next

    End Sub

End Class
End Namespace

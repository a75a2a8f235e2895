' Builds the season accounting report inside a shared TX Text Control document. It loads Word
' templates at the caret and replaces their application fields with values from one Stagione. Each
' chapter routine first records the caret position, then loads its template there. It then walks
' the document's application fields but handles only those starting at or after that position, so
' text from earlier chapters is left alone. Table markers clear themselves, move the caret into
' their table, add one row per item and write cells row by row. End markers leave the caret where
' the next template must go, so chapters and nested sub-templates rely on being filled in
' sequence.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms
Imports TXTextControl
Imports System.IO

Namespace TERMOLOG.Contabilizzazione
    ''' <summary>
    ''' Season report built on clStampa_Base. The base class holds the document, the condominio, the
    ''' chapter flags and the progress controls. This class supplies the templates and field
    ''' handling for chapters 0 to 4. The radiator list, the thousandths tables and the final
    ''' statement all walk buildings in order and then units within each building. Every unit
    ''' therefore appears in the same sequence in each table, which keeps the tables easy to
    ''' cross-check on paper.
    ''' </summary>
    Public Class clStampa_Stagione
        Inherits clStampa_Base

        ''' <summary>
        ''' Season whose buildings, units, energy carriers, generators and cost totals feed every
        ''' table. It is assigned once in the constructor and only read afterwards, so the whole
        ''' report reflects a single season.
        ''' </summary>
        Private pStagione As Stagione
        Dim dictUR As Dictionary(Of String, Double)

        ''' <summary>
        ''' The _compila list is indexed by chapter number in both InitProgress and CompilaCapitolo,
        ''' so it needs at least five entries, from 0 to 4. The other arguments go straight to the
        ''' base class, which owns the document, the progress bar and the label.
        ''' </summary>
        Public Sub New(_txText As TextControl, _condo As Condominio, _Stagione As Stagione, _compila As List(Of Boolean), _prgBar As ProgressBar, _lblBar As Label)
            MyBase.New(_txText, _condo, _compila, _prgBar, _lblBar)

            pStagione = _Stagione
        End Sub

        ''' <summary>
        ''' Grows the progress bar by the number of steps each enabled chapter will report. Example:
        ''' two buildings with 3 and 2 units give totUI 5. With all five flags set, the maximum
        ''' grows by 1 + 5 + 5 + 1 + 8 = 20 on top of whatever the base set.
        ''' </summary>
        Protected Overrides Sub InitProgress()
            ' With On Error Resume Next, a failing statement is skipped and execution carries on
            ' with the next one. The same holds in every routine below, so a step that fails
            ' leaves its part of the document unchanged and the report continues.
            On Error Resume Next
            Dim totUI As Integer
            Dim I As Integer


            ' The base runs first, so the += lines below build on the maximum it sets rather than
            ' being replaced by it.
            MyBase.InitProgress()

            totUI = 0
            ' Counts every unit of every building. A season without buildings leaves totUI at 0,
            ' so chapters 1 and 2 then add nothing and chapter 4 adds only its three fixed steps.
            For I = 0 To pStagione.Edifici.Count - 1
                totUI = totUI + CType(pStagione.Edifici.Item(I), Edificio).Appartamenti.Count
            Next

            If Compila(0) Then PrgBar.Maximum += 1
            ' Chapter 2 reserves one step per unit. Compila_DistintaRadiatori, however, calls
            ' AvanzaProgress only for units that have at least one radiator.
            If Compila(1) Then PrgBar.Maximum += totUI
            If Compila(2) Then PrgBar.Maximum += totUI
            If Compila(3) Then PrgBar.Maximum += 1
            ' Chapter 4 reports once per unit while filling the SPESE_UI table. It also makes
            ' three fixed calls in Compila_ProspettoConsuntivo_TutteUI: energy carriers,
            ' generators and the unit statement. Hence totUI + 3.
            If Compila(4) Then
                PrgBar.Maximum += totUI + 3
            End If
        End Sub
        ''' <summary>
        ''' Maps each chapter index to its routine; an index outside 0 to 4 falls through the Select
        ''' and adds nothing. Chapters 0 and 1 go to routines that take the template path as an
        ''' argument. Chapters 2 to 4 are local and choose their own templates.
        ''' </summary>
        Protected Overrides Sub CompilaCapitolo(capitolo As Integer)
            On Error Resume Next
            Select Case capitolo
                Case 0 : Compila_Copertina(System.IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_copertina.doc"))
                Case 1 : Compila_Condominio(System.IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_I.doc"))
                Case 2 : Compila_DistintaRadiatori()
                Case 3 : Compila_ProspettoMillesimale()
                Case 4 : Compila_ProspettoConsuntivo()
            End Select
        End Sub

        ''' <summary>
        ''' Overrides the one-argument hook by forwarding to the overload that takes a path, passing
        ''' the season's building template.
        ''' </summary>
        Protected Overrides Sub Compila_Edificio(edificio As Edificio)
            Compila_Edificio(System.IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_I_edificio.doc"), edificio)
        End Sub

        ''' <summary>
        ''' Same forwarding as the building hook, passing the unit template together with the target
        ''' control chosen by the caller.
        ''' </summary>
        Protected Overrides Sub Compila_UI(txText As TextControl, ui As Appartamento)
            Compila_UI(txText, System.IO.Path.Combine(Programma.Folder_Templates, "Contabilizzazione_I_UI.doc"), ui)
        End Sub

        ''' <summary>
        ''' Adds a landscape section and loads the radiator-list template at the caret. It then
        ''' expands the template's unit marker into one block per unit that has radiators, and
        ''' finally returns to portrait. Each block is built in a separate TextControl, saved to a
        ''' temporary Word file and loaded back into the main document at the marker. This keeps
        ''' each unit's content apart from the main document until it is inserted.
        ''' </summary>
        Private Sub Compila_DistintaRadiatori()
            On Error Resume Next

            Dim txFileDist As String
            Dim txFileUI As String
            Dim editText As TextControl
            Dim field As ApplicationField
            Dim idField As String
            Dim bLoad As Boolean
            Dim I As Integer
            Dim U As Integer
            Dim posIniz As Integer
            Dim row As Integer
            Dim opt As LoadSettings


            txFileDist = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_II_distinta.doc")
            TxText.Sections.Add(SectionBreakKind.BeginAtNewPage)

            ' Sections(Sections.Count) is the last section, which is the one just added. Only the
            ' pages from here onward turn landscape.
            TxText.Sections(TxText.Sections.Count).Format.Landscape = True

            ' Caret position before the template is loaded. Fields that start earlier belong to
            ' previous chapters, and the loop below skips them.
            posIniz = TxText.Selection.Start
            ''carico il template della distinta e
            opt = New LoadSettings
            ' These formats make the template's Word, Heiler and Word form fields appear in
            ' ApplicationFields. The loop reads each field's first parameter as its identifier.
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txFileDist, StreamType.MSWord, opt)

            ' One temporary file serves every unit. Each save overwrites the previous unit's
            ' block, which has already been loaded into the main document by then.
            txFileUI = Path.Combine(Globale.folderTemp, "rad_ui_temp.doc")


            ' Identifiers are compared in upper case, so the template may spell them in any case.
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "CODICECAPITOLO"
                            ' NumCapitolo is shared by all chapters. Each CODICECAPITOLO field
                            ' takes the current number and then advances it, so chapters are
                            ' numbered in the order their templates are filled. Example: if it is
                            ' 3 here, this chapter shows 3 and the next one shows 4.
                            field.Text = NumCapitolo.ToString : NumCapitolo += 1
                        Case "CONTABILIZZAZIONE_II_DISTINTA_UI"
                            ' The marker is emptied and the caret placed at its start, so the unit
                            ' blocks loaded below are inserted where the marker stood.
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' bLoad is reset for every unit. It becomes True when any room of the
                            ' unit has at least one radiator, and the inner For stops at the first
                            ' such room. Example: rooms holding 0, 2 and 1 radiators stop the scan
                            ' at the second room. A unit with no rooms or no radiators gets no
                            ' block and no progress step.
                            bLoad = False
                            For I = 0 To pStagione.Edifici.Count - 1
                                For U = 0 To pStagione.Edifici(I).Appartamenti.count - 1
                                    ''numero radiatori della UI
                                    bLoad = False
                                    For row = 0 To pStagione.Edifici(I).Appartamenti(U).Ambienti.Count - 1
                                        If pStagione.Edifici(I).Appartamenti(U).Ambienti(row).Radiatori.count > 0 Then
                                            bLoad = True
                                            Exit For
                                        End If
                                    Next
                                    ''renderizzare
                                    If bLoad Then
                                        ' A new control for each unit. CreateControl gives it a
                                        ' window handle, which a TextControl that is never shown
                                        ' still needs before it can be filled and saved.
                                        editText = New TextControl
                                        editText.CreateControl()
                                        ' Progress text names the building and the unit, and is
                                        ' reported only for units that get a block.
                                        AvanzaProgress("Radiatori " & pStagione.Edifici(I).Nome & " - " & pStagione.Edifici(I).Appartamenti(U).Nome)
                                        Compila_DistintaRadiatori_UI(editText, pStagione.Edifici(I).Appartamenti(U))

                                        ' The block is saved before Dispose, so the temporary file
                                        ' holds this unit's content. Dispose then frees the
                                        ' off-screen control before the next unit creates a fresh
                                        ' one.
                                        GestoreTxtControl.SalvaFile(editText, txFileUI)
                                        editText.Dispose()

                                        ' Loaded at the caret left on the marker, without the
                                        ' LoadSettings used for the templates.
                                        TxText.Selection.Load(txFileUI, StreamType.MSWord)
                                    End If
                                Next
                            Next
                        ' End marker of the list. It is emptied and the caret moved onto it, so
                        ' the portrait section break added after the loop is placed at the end of
                        ' the list.
                        Case "DISTRADFINE"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)
                    End Select
                End If
            Next
            ' Back to portrait for the chapters that follow; the page format changes only with a
            ' section that begins at a new page.
            TxText.Sections.Add(SectionBreakKind.BeginAtNewPage)
            TxText.Sections(TxText.Sections.Count).Format.Landscape = False
        End Sub
        ''' <summary>
        ''' Fills the thousandths template, which is chosen by the heating criterion. The template
        ''' can hold up to four tables. Each of MILL_FI, MILL_RISC, MILL_ACS and MILL_RAFF expands
        ''' the table it sits in to one row per unit plus a TOTALI row. Each unit row shows building
        ''' name, code, unit name and DataRilievo, then a quantity and a thousandths value. The four
        ''' tables differ in which unit properties fill columns 5 and 6 and in their decimal places.
        ''' </summary>
        Private Sub Compila_ProspettoMillesimale()
            On Error Resume Next

            Dim tabella As Table
            Dim utotali As Integer
            Dim txTable As String
            Dim educt As Integer
            Dim I As Integer
            Dim U As Integer
            Dim posIniz As Integer
            Dim opt As LoadSettings
            Dim field As ApplicationField
            Dim idField As String

            Dim x_mill As Double
            Dim x_qh_ui As Double

            ' Any criterion other than MILLESIMI_FABBISOGNO uses the _Pot template.
            If pStagione.DatiGenerali.Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO Then
                txTable = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_III_Fabb.doc")
            Else
                txTable = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_III_Pot.doc")

            End If
            ' Caret before loading, so only this template's fields are handled below.
            posIniz = TxText.Selection.Start
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txTable, StreamType.MSWord, opt)

            ''cerco la tabella che contiene le variabili e la duplico per il numero di UI
            utotali = 0

            ' Counts the data rows; the +1 that follows adds the TOTALI row. Example: buildings
            ' with 3 and 2 units give 5 + 1 = 6. The template table already holds one data row, so
            ' 5 rows are added. Units then fill rows 3 to 7 and TOTALI goes to row 8. All four
            ' tables share this count.
            For I = 0 To pStagione.Edifici.Count - 1
                utotali = utotali + pStagione.Edifici(I).Appartamenti.Count
            Next

            utotali += 1

            ''cancello i field con identificativi noti
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "CODICECAPITOLO"
                            field.Text = NumCapitolo.ToString : NumCapitolo += 1
                        Case "MILL_FI"
                            ''verifico se la tabella è stata compilata subito dopo sono posizionato sul field da sostituire..
                            field.Text = ""
                            ' The caret must be on the cleared marker because Tables.GetItem()
                            ' with no argument returns the table at the caret. The template
                            ' therefore has to place each MILL_ marker inside row 3 of its table.
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' With no units, utotali is 1 and no rows are added, so the TOTALI
                            ' line is written straight into row 3.
                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per ogni ui
                            If utotali > 1 Then tabella.Rows.Add(TableAddPosition.After, utotali - 1)

                            ' educt is the row being written, and rows 1 and 2 are left to the
                            ' template's headings. x_mill and x_qh_ui restart at zero for each
                            ' table, so totals never mix across the four tables.
                            educt = 3
                            x_mill = 0
                            x_qh_ui = 0

                            ''scrivo le variabile
                            For I = 0 To pStagione.Edifici.Count - 1
                                For U = 0 To pStagione.Edifici(I).Appartamenti.count - 1
                                    ' Each cell write is followed by an alignment applied to the
                                    ' current selection, which is set on the cell just written.
                                    ' Keep each write and its alignment together when moving
                                    ' columns.
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, pStagione.Edifici(I).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, pStagione.Edifici(I).appartamenti(U).Codice)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, pStagione.Edifici(I).Appartamenti(U).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    ' ToShortDateString follows the current culture's short date
                                    ' pattern, so the printed date depends on the machine's
                                    ' regional settings.
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.Edifici(I).Appartamenti(U).DataRilievo.ToShortDateString)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    ' In this table column 5 is PotenzaInstallataH with two
                                    ' decimals, and column 6 is Mill_cli with three.
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.Edifici(I).Appartamenti(U).PotenzaInstallataH.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, pStagione.Edifici(I).Appartamenti(U).Mill_cli.ToString("N3"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' Totals add the unformatted values, so TOTALI can differ from
                                    ' the sum of the rounded figures above it. Example: 0.3334
                                    ' three times prints 0.333 in each row but sums to 1.0002,
                                    ' shown as 1.00.
                                    educt += 1
                                    x_qh_ui += pStagione.Edifici(I).Appartamenti(U).PotenzaInstallataH
                                    x_mill += pStagione.Edifici(I).Appartamenti(U).Mill_cli
                                Next
                            Next

                            ''cella vuota e linea di spazio in bianco
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            ' Closing row: columns 1, 2 and 4 are blanked, column 3 carries
                            ' TOTALI, and columns 5 and 6 carry the sums. The thousandths total
                            ' uses two decimals, while the unit rows above use three.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, "TOTALI")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, x_qh_ui.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, x_mill.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


                        ' Same layout and row count as MILL_FI, with Qh_ui_cli in column 5 instead
                        ' of PotenzaInstallataH.
                        Case "MILL_RISC"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per ogni ui
                            If utotali > 1 Then tabella.Rows.Add(TableAddPosition.After, utotali - 1)

                            educt = 3
                            x_mill = 0
                            x_qh_ui = 0

                            ''scrivo le variabile
                            For I = 0 To pStagione.Edifici.Count - 1
                                For U = 0 To pStagione.Edifici(I).Appartamenti.count - 1
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, pStagione.Edifici(I).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, pStagione.Edifici(I).appartamenti(U).Codice)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, pStagione.Edifici(I).Appartamenti(U).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.Edifici(I).Appartamenti(U).DataRilievo.ToShortDateString)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.Edifici(I).Appartamenti(U).Qh_ui_cli.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, pStagione.Edifici(I).Appartamenti(U).Mill_cli.ToString("N3"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    educt += 1
                                    x_qh_ui += pStagione.Edifici(I).Appartamenti(U).Qh_ui_cli
                                    x_mill += pStagione.Edifici(I).Appartamenti(U).Mill_cli
                                Next
                            Next

                            ''cella vuota e linea di spazio in bianco
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            ' Same closing row as MILL_FI. The total of column 5 here is the sum
                            ' of Qh_ui_cli.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, "TOTALI")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, x_qh_ui.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, x_mill.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


                        ' Same layout as MILL_FI, but with Qh_ui_acs and Mill_acs, both printed
                        ' with two decimals.
                        Case "MILL_ACS"
                            ''verifico se la tabella è stata compilata subito dopo sono posizionato sul field da sostituire..
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per ogni ui
                            If utotali > 1 Then tabella.Rows.Add(TableAddPosition.After, utotali - 1)

                            educt = 3
                            x_mill = 0
                            x_qh_ui = 0

                            ''scrivo le variabile
                            For I = 0 To pStagione.Edifici.Count - 1
                                For U = 0 To pStagione.Edifici(I).Appartamenti.count - 1
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, pStagione.Edifici(I).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, pStagione.Edifici(I).appartamenti(U).Codice)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, pStagione.Edifici(I).Appartamenti(U).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.Edifici(I).Appartamenti(U).DataRilievo.ToShortDateString)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.Edifici(I).Appartamenti(U).Qh_ui_acs.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, pStagione.Edifici(I).Appartamenti(U).Mill_acs.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    ' Here the sums are added before educt advances, unlike the
                                    ' other tables; the order has no effect on the totals.
                                    x_qh_ui += pStagione.Edifici(I).Appartamenti(U).Qh_ui_acs
                                    x_mill += pStagione.Edifici(I).Appartamenti(U).Mill_acs

                                    educt += 1
                                Next
                            Next

                            ''cella vuota e linea di spazio in bianco
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, "TOTALI")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, x_qh_ui.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, x_mill.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        ' Same layout again, using Qh_ui_cle and Mill_cle, both printed with two
                        ' decimals.
                        Case "MILL_RAFF"
                            ''verifico se la tabella è stata compilata subito dopo sono posizionato sul field da sostituire..
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per ogni ui
                            If utotali > 1 Then tabella.Rows.Add(TableAddPosition.After, utotali - 1)

                            educt = 3
                            x_mill = 0
                            x_qh_ui = 0

                            ''scrivo le variabile
                            For I = 0 To pStagione.Edifici.Count - 1
                                For U = 0 To pStagione.Edifici(I).Appartamenti.count - 1
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, pStagione.Edifici(I).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, pStagione.Edifici(I).appartamenti(U).Codice)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, pStagione.Edifici(I).Appartamenti(U).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.Edifici(I).Appartamenti(U).DataRilievo.ToShortDateString)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.Edifici(I).Appartamenti(U).Qh_ui_cle.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, pStagione.Edifici(I).Appartamenti(U).Mill_cle.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    educt += 1
                                    x_qh_ui += pStagione.Edifici(I).Appartamenti(U).Qh_ui_cle
                                    x_mill += pStagione.Edifici(I).Appartamenti(U).Mill_cle

                                Next
                            Next

                            ''cella vuota e linea di spazio in bianco
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, "TOTALI")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, "")
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, x_qh_ui.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, x_mill.ToString("N2"))
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                        ' End marker of the template. The caret is left here so the next chapter
                        ' loads after this one.
                        Case "FINE"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Loads the outer statement template and fills its chapter number. Its
        ''' CONTABILIZZAZIONE_V_CONS_EDIFICIO marker is emptied and replaced by the season statement
        ''' from Compila_ProspettoConsuntivo_TutteUI. Unlike the other markers, the caret is not
        ''' moved onto this one before the nested template is loaded at the current selection.
        ''' </summary>
        Private Sub Compila_ProspettoConsuntivo()
            On Error Resume Next

            Dim txFileStag As String
            Dim field As ApplicationField
            Dim idField As String
            Dim opt As LoadSettings
            Dim posIniz As Integer

            txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons.doc")
            posIniz = TxText.Selection.Start
            ''carico il template della stagione
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txFileStag, StreamType.MSWord, opt)

            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "CODICECAPITOLO"
                            field.Text = NumCapitolo.ToString : NumCapitolo += 1
                        Case "CONTABILIZZAZIONE_V_CONS_EDIFICIO"
                            field.Text = ""
                            Compila_ProspettoConsuntivo_TutteUI()
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Loads the statement template that matches the print type. It fills the scalar fields
        ''' with season totals, percentages and costs, and the VETTORE table with one row per energy
        ''' carrier. It loads the generator and unit sub-templates at their markers, and fills the
        ''' SPESE_UI table with one row per unit. The nested templates are loaded at the caret and
        ''' handled by their own routines, each with its own start position.
        ''' </summary>
        Private Sub Compila_ProspettoConsuntivo_TutteUI()
            On Error Resume Next

            Dim txFileStag As String
            Dim field As ApplicationField
            Dim idField As String
            Dim opt As LoadSettings
            Dim posIniz As Integer
            Dim tabella As Table
            Dim utotali As Integer
            Dim A As Integer
            Dim col As Integer
            Dim educt As Integer
            Dim n_vet As Integer


            txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_CONS_edificio.doc")

            ' The print type is read from Globale.ilCondo, not from pStagione or from the
            ' condominio passed to the constructor. A value other than H, HW or HWC keeps the
            ' generic edificio template.
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_edificio_soloH.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_edificio_H+W.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_edificio_H+W+C.doc")
            End Select

            posIniz = TxText.Selection.Start
            ''carico il template della stagione
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            ' Fields of this template start at or after posIniz. The marker-driven sub-templates
            ' loaded later in the loop land at the caret.
            TxText.Selection.Load(txFileStag, StreamType.MSWord, opt)


            ''aggiungo le righe per i vettori
            n_vet = pStagione.VettoriEnergetici.Count

            ''cancello i field con identificativi noti
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "STAGIONE"
                            field.Text = pStagione.ToString
                        Case "NOTE_STAGIONE"
                            field.Text = pStagione.Note
                        Case "CRITSPCLI"
                            ' Printed as the enum value's description via
                            ' Globale.GetEnumDescription, not as the enum name.
                            field.Text = Globale.GetEnumDescription(pStagione.DatiGenerali.Criterio_ServizioH)
                        Case "CRITQ_INV_CLI"
                            ' Boolean switch: True prints Semplificato and False prints Analitico.
                            If pStagione.Contabilizzazione.InvolontarioSemplificato Then
                                field.Text = "Semplificato"
                            Else
                                field.Text = "Analitico"
                            End If
                        Case "SCM"
                            ' Amounts use two decimals with grouping in the current culture and a
                            ' euro sign appended. Example: 1234.5 prints as 1,234.50 € in an
                            ' English culture.
                            field.Text = pStagione.DatiGenerali.S_Cm.ToString("N2") & " €"
                        Case "SCR"
                            field.Text = pStagione.DatiGenerali.S_cr.ToString("N2") & " €"
                        Case "ALTRA_SPESA_1"
                            ' The label is fixed text. The matching amount comes from S_altre
                            ' through S_ALTRO_1.
                            field.Text = "Altre spese"
                        Case "S_ALTRO_1"
                            field.Text = pStagione.DatiGenerali.S_altre.ToString("N2") & " €"
                        Case "VETTORE"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' Carrier table: its data row is row 2, and no TOTALI row is written.
                            ' Example: 3 carriers add 2 rows and fill rows 2, 3 and 4. With a
                            ' single carrier or none, no rows are added.
                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per i vettori
                            If n_vet > 1 Then tabella.Rows.Add(TableAddPosition.After, n_vet - 1)

                            educt = 2
                            AvanzaProgress("Prospetto spese vettori")

                            ' Columns 1 to 3 are the same for every print type: name, Qve_cli and
                            ' k_cli.
                            For A = 0 To pStagione.VettoriEnergetici.Count - 1
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, pStagione.VettoriEnergetici(A).Nome)
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, pStagione.VettoriEnergetici(A).Qve_cli.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, pStagione.VettoriEnergetici(A).k_cli.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' The columns after the first three depend on the print type, and
                                ' col then points at the last column, which receives c_ve with
                                ' four decimals. Example: HW writes Qve_acs and k_acs to columns 4
                                ' and 5 and c_ve to column 6. HWC also writes Qve_cle and k_cle
                                ' and puts c_ve in column 8.
                                Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                        col = 4

                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.VettoriEnergetici(A).Qve_acs.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.VettoriEnergetici(A).k_acs.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        col = 6

                                    Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, pStagione.VettoriEnergetici(A).Qve_acs.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, pStagione.VettoriEnergetici(A).k_acs.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, pStagione.VettoriEnergetici(A).Qve_cle.ToString("N2"))
                                        TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 7, pStagione.VettoriEnergetici(A).k_cle.ToString("N2"))
                                        col = 8

                                End Select
                                ' In the HWC case, this line aligns column 7, whose write has no
                                ' alignment of its own.
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, col, pStagione.VettoriEnergetici(A).c_ve.ToString("N4"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                educt += 1
                            Next


                        Case "CONTABILIZZAZIONE_V_CONS_GEN"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' One progress step for the whole generator section, whatever the
                            ' number of generators.
                            AvanzaProgress("Prospetto spese generatori")

                            ''calcolo i dati dei generatori

                            For Each gen As Generatore In pStagione.Generatori
                                ' Each generator gets its own sub-template, loaded at the caret,
                                ' in the order of pStagione.Generatori.
                                Compila_ProspettoConsuntivo_Generatori(gen)
                            Next

                        Case "CONTABILIZZAZIONE_V_CONS_UI"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            AvanzaProgress("Prospetto spese preventivo")
                            ' The unit statement is built by Compila_ProspettoConsuntivo_UI from
                            ' its own template at the caret left on this marker.
                            Compila_ProspettoConsuntivo_UI()

                        Case "QUI_CLI_T"
                            field.Text = pStagione.Q_ui_cli_tot.ToString("N2") & " kWh"
                        Case "QUI_ACS_T"
                            field.Text = pStagione.Q_ui_acs_tot.ToString("N2") & " kWh"
                        Case "QUI_CLI_C_T"
                            field.Text = pStagione.Q_ui_cle_tot.ToString("N2") & " kWh"

                        Case "QUC_CLI_T"
                            field.Text = pStagione.Q_uc_cli_tot.ToString("N2") & " kWh"
                        Case "QUC_ACS_T"
                            field.Text = pStagione.Q_uc_acs_tot.ToString("N2") & " kWh"
                        Case "QUC_CLI_C_T"
                            field.Text = pStagione.Q_uc_cle_tot.ToString("N2") & " kWh"

                        Case "QCLI"
                            field.Text = pStagione.QcliINV.ToString("N2") & " kWh"
                        Case "QACS"
                            field.Text = pStagione.Qinv_acs_t.ToString("N2") & " kWh"
                        Case "QCLI_C"
                            field.Text = pStagione.Qinv_cle_t.ToString("N2") & " kWh"
                        Case "QTOT"
                            field.Text = pStagione.Q_tot.ToString("N2") & " kWh"

                        ' K is the share of Q_u_cli_tot in Q_cli_tot, as a percentage. The field
                        ' shows K and its complement without decimals. Example: 600 of 1000 prints
                        ' 60 / 40. A zero total gives NaN or Infinity from the Double division
                        ' rather than an error, and that text is printed.
                        Case "PERCCONSUMI"
                            Dim K As Double
                            K = pStagione.Q_u_cli_tot / pStagione.Q_cli_tot * 100
                            field.Text = K.ToString("N0") & " / " & (100 - K).ToString("N0")
                        ' Same split for the ACS totals, Q_u_acs_tot over Q_acs_tot.
                        Case "PERCCONSUMI_ACS"
                            Dim K As Double
                            K = pStagione.Q_u_acs_tot / pStagione.Q_acs_tot * 100
                            field.Text = K.ToString("N0") & " / " & (100 - K).ToString("N0")
                        ' Same split for the cle totals, Q_u_cle_tot over Q_cle_tot.
                        Case "PERCCONSUMI_C"
                            Dim K As Double
                            K = pStagione.Q_u_cle_tot / pStagione.Q_cle_tot * 100
                            field.Text = K.ToString("N0") & " / " & (100 - K).ToString("N0")


                        Case "C_CLI"
                            ' Unit costs use four decimals. Example: 0.08 prints as 0.0800 €/kWh.
                            field.Text = pStagione.c_cli.ToString("N4") & " €/kWh"
                        Case "C_ACS"
                            field.Text = pStagione.c_acs.ToString("N4") & " €/kWh"

                        Case "S_UI_CLI"
                            field.Text = pStagione.Spese.Sui_CLI.ToString("N2") & " €"
                        Case "S_UI_ACS"
                            field.Text = pStagione.Spese.Sui_ACS.ToString("N2") & " €"
                        Case "S_UI_CLI_C"
                            field.Text = pStagione.Spese.Sui_Cle.ToString("N2") & " €"

                        Case "S_UC_CLI"
                            field.Text = pStagione.Spese.Suc_CLI.ToString("N2") & " €"
                        Case "S_UC_ACS"
                            field.Text = pStagione.Spese.Suc_ACS.ToString("N2") & " €"
                        Case "S_UC_CLI_C"
                            field.Text = pStagione.Spese.Suc_Cle.ToString("N2") & " €"

                        Case "SP_CLI"
                            field.Text = pStagione.Spese.Sp_CLI.ToString("N2") & " €"
                        Case "SP_ACS"
                            field.Text = pStagione.Spese.Sp_ACS.ToString("N2") & " €"
                        Case "SP_CLI_C"
                            field.Text = pStagione.Spese.Sp_CLE.ToString("N2") & " €"

                        Case "SCLI"
                            field.Text = pStagione.Spese.Scli.ToString("N2") & " €"
                        Case "SACS"
                            field.Text = pStagione.Spese.Sacs.ToString("N2") & " €"
                        Case "SCLI_C"
                            field.Text = pStagione.Spese.Scle.ToString("N2") & " €"

                        ' The grand total sums the three service totals. Example: 1000 + 200 + 50
                        ' prints 1,250.00 €.
                        Case "ST"
                            With pStagione.Spese
                                field.Text = (.Scli + .Sacs + .Scle).ToString("N2") & " €"
                            End With

                        ' Starts a landscape section at the marker for the wide unit cost table.
                        ' No return to portrait follows in this routine.
                        Case "SPESECOMPLETE"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)
                            TxText.Sections.Add(SectionBreakKind.BeginAtNewPage)

                            TxText.Sections(TxText.Sections.Count).Format.Landscape = True

                        Case "SPESE_UI"
                            ''aggiungo le righe per le UI
                            For Each ed As Edificio In pStagione.Edifici
                                ' utotali starts from the Integer default 0 and is counted here.
                                ' Example: 2 buildings of 3 units give 6, so 5 rows are added
                                ' after row 3 and units fill rows 3 to 8. This table has no TOTALI
                                ' row.
                                For Each apt As Appartamento In ed.Appartamenti
                                    utotali += 1
                                Next
                            Next

                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' The table is taken at the caret, so SPESE_UI must sit inside row 3
                            ' of the cost table.
                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per le UI
                            If utotali > 1 Then tabella.Rows.Add(TableAddPosition.After, utotali - 1)

                            educt = 3

                            ''calcolo i totali
                            Dim s1 As Double = 0
                            ' s1, s2 and s3 are reused for every unit. Each is reassigned before
                            ' use in its branch, so no value carries over from the previous unit.
                            Dim s2 As Double = 0
                            Dim s3 As Double = 0

                            ' One progress step per unit. This matches the totUI share that
                            ' InitProgress reserves for this chapter.
                            For Each ed As Edificio In pStagione.Edifici
                                For Each apt As Appartamento In ed.Appartamenti
                                    AvanzaProgress("Prospetto spese " & ed.Nome & " - " & apt.Nome)
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 1, apt.Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center


                                    ' Column count per print type: H uses 6 columns, HW 10 and HWC
                                    ' 14. After the unit name come the Sui_ amounts, then Suc_,
                                    ' then Sp_, each group holding one column per service. The
                                    ' per-service sums and the grand total come last.
                                    Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                        Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, apt.Spese.Sui_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, apt.Spese.Suc_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, apt.Spese.Sp_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            ' When apt.UsoCollettivo is True, the sum columns show
                                            ' a dash. The share columns before them are still
                                            ' written.
                                            If apt.UsoCollettivo Then
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            Else
                                                ' Column 5 is Sui_CLI + Sp_CLI, and column 6 adds
                                                ' Suc_CLI. Example: 100 + 20 prints 120.00, then
                                                ' adding 30 prints 150.00.
                                                s1 = apt.Spese.Sui_CLI + apt.Spese.Sp_CLI
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, s1.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                s1 += apt.Spese.Suc_CLI
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, s1.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            End If


                                        Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, apt.Spese.Sui_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, apt.Spese.Sui_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, apt.Spese.Suc_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, apt.Spese.Suc_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, apt.Spese.Sp_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 7, apt.Spese.Sp_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            If apt.UsoCollettivo Then
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 8, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 9, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 10, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            Else
                                                ' Columns 8 and 9 hold the per-service sums without
                                                ' Suc, and column 10 adds both Suc amounts. Example:
                                                ' s1 120 and s2 40 with Suc_CLI 30 and Suc_ACS 10
                                                ' print 120.00, 40.00 and 200.00.
                                                s1 = apt.Spese.Sui_CLI + apt.Spese.Sp_CLI
                                                s2 = apt.Spese.Sui_ACS + apt.Spese.Sp_ACS
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 8, s1.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 9, s2.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                s1 += apt.Spese.Suc_CLI
                                                s2 += apt.Spese.Suc_ACS
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 10, (s1 + s2).ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            End If

                                        Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 2, apt.Spese.Sui_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 3, apt.Spese.Sui_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 4, apt.Spese.Sui_Cle.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 5, apt.Spese.Suc_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 6, apt.Spese.Suc_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 7, apt.Spese.Suc_Cle.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 8, apt.Spese.Sp_CLI.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 9, apt.Spese.Sp_ACS.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 10, apt.Spese.Sp_CLE.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            If apt.UsoCollettivo Then
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 11, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 12, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 13, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 14, "-")
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            Else
                                                ' Same scheme as HW with a third service. Columns 11
                                                ' to 13 hold Sui + Sp for each service, and column
                                                ' 14 holds the total including all three Suc
                                                ' amounts.
                                                s1 = apt.Spese.Sui_CLI + apt.Spese.Sp_CLI
                                                s2 = apt.Spese.Sui_ACS + apt.Spese.Sp_ACS
                                                s3 = apt.Spese.Sui_Cle + apt.Spese.Sp_CLE

                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 11, s1.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 12, s2.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 13, s3.ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                                s1 += apt.Spese.Suc_CLI
                                                s2 += apt.Spese.Suc_ACS
                                                s3 += apt.Spese.Suc_Cle

                                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, educt, 14, (s1 + s2 + s3).ToString("N2"))
                                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            End If

                                    End Select
                                    ' Advances for every unit, including UsoCollettivo units, so
                                    ' rows stay aligned with the count made above.
                                    educt += 1
                                Next
                            Next

                    End Select
                End If
            Next

        End Sub

        ''' <summary>
        ''' Loads one generator block at the caret and fills its descriptive fields from gen. The
        ''' readings table is loaded only when TipoContabilizzazione is Letture_H_COP_pr; otherwise
        ''' the CONTGENTABELLA marker is simply emptied.
        ''' </summary>
        Private Sub Compila_ProspettoConsuntivo_Generatori(gen As Generatore)
            On Error Resume Next

            Dim txFileStag As String
            Dim field As ApplicationField
            Dim idField As String
            Dim opt As LoadSettings
            Dim posIniz As Integer

            txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_CONS_gen.doc")

            posIniz = TxText.Selection.Start
            ''carico il template del generatore
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txFileStag, StreamType.MSWord, opt)

            ''cancello i field con identificativi noti
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "NOMEGEN"
                            field.Text = gen.Nome
                        Case "TIPOGEN"
                            field.Text = Globale.GetEnumDescription(gen.Tipo)
                        Case "COMBGEN"
                            ' If the expression fails, On Error Resume Next skips the assignment
                            ' and the field keeps the template's text.
                            field.Text = gen.Combustibile.Nome
                        Case "ETAGEN"
                            ' RendimentoCOP is printed with three decimals.
                            field.Text = gen.RendimentoCOP.ToString("N3")
                        Case "CONTGEN"
                            field.Text = Globale.GetEnumDescription(gen.TipoContabilizzazione)
                        Case "CONTGENTABELLA"
                            field.Text = ""
                            ' Only this accounting type places the caret on the marker and loads
                            ' the table sub-template there.
                            If gen.TipoContabilizzazione = Generatore.E_TIPO_CONTABILIZZAZIONE.Letture_H_COP_pr Then
                                TxText.InputPosition = New InputPosition(field.Start)
                                Compila_ProspettoConsuntivo_Generatore_tabella(gen)
                            End If
                    End Select
                End If
            Next
        End Sub
        ''' <summary>
        ''' Loads the generator readings table and writes one row per enabled service, in the fixed
        ''' order H, W, C. Every row repeats the same L1, L2 and L2N readings. The rows differ only
        ''' in the quantity and k columns taken from gen.
        ''' </summary>
        Private Sub Compila_ProspettoConsuntivo_Generatore_tabella(gen As Generatore)
            On Error Resume Next
            Dim txFileStag As String
            Dim field As ApplicationField
            Dim idField As String
            Dim opt As LoadSettings
            Dim posIniz As Integer
            Dim tabella As Table
            Dim row As Integer

            txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_CONS_gen_tabella.doc")

            posIniz = TxText.Selection.Start
            ''carico il template della tabella del generatore
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txFileStag, StreamType.MSWord, opt)

            ''cancello i field con identificativi noti
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "GEN"
                            field.Text = ""
                            ' CInt(True) is -1 in Visual Basic, so Math.Abs turns each enabled
                            ' service into 1. Example: H and C enabled give 1 + 0 + 1 = 2. One row
                            ' is added, H goes to row 3 and C to row 4.
                            row = Math.Abs(CInt(gen.ServizioH)) + Math.Abs(CInt(gen.ServizioW)) + Math.Abs(CInt(gen.ServizioC))

                            TxText.InputPosition = New InputPosition(field.Start)
                            ' The table at the caret, so GEN must sit in row 3 of the template
                            ' table.
                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per i servizi
                            If row > 1 Then tabella.Rows.Add(TableAddPosition.After, row - 1)

                            ' row now switches from counting services to being the row being
                            ' written, starting at the template's data row.
                            row = 3

                            ' Each enabled service takes the next free row, so a disabled service
                            ' leaves no gap between the others.
                            If gen.ServizioH = True Then

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 1, "H")
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 2, gen.LetturaCalore.L1.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 3, gen.LetturaCalore.L2.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, gen.LetturaCalore.L2N.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, gen.Q_gn_cli.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 6, gen.k_cli.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                row += 1
                            End If

                            If gen.ServizioW = True Then

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 1, "W")
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 2, gen.LetturaCalore.L1.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 3, gen.LetturaCalore.L2.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, gen.LetturaCalore.L2N.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, gen.Q_gn_ACS.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 6, gen.k_acs.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                row += 1
                            End If

                            If gen.ServizioC = True Then

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 1, "C")
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 2, gen.LetturaCalore.L1.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 3, gen.LetturaCalore.L2.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, gen.LetturaCalore.L2N.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, gen.Q_gn_cle.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 6, gen.k_cle.ToString("N2"))
                                TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                row += 1
                            End If

                        ' End marker: the caret is left at the end of the table template.
                        Case "FINE"
                            field.Text = ""
                            TxText.InputPosition = New InputPosition(field.Start)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Loads the per-unit template for the print type and fills its CONTUI table. Each unit row
        ''' gets a running number, the unit name, the criterion descriptions, Q_ui values and the
        ''' summed radiator readings. A TOTALI row follows the units. The column layout switches
        ''' between H and every other print type.
        ''' </summary>
        Private Sub Compila_ProspettoConsuntivo_UI()
            On Error Resume Next

            Dim txFileStag As String
            Dim field As ApplicationField
            Dim idField As String
            Dim opt As LoadSettings
            Dim posIniz As Integer
            Dim tabella As Table
            Dim I As Integer
            Dim x_qh_ui_cli As Double
            Dim utotali As Integer
            Dim row As Integer
            Dim U As Integer
            Dim col_ui As Integer

            txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_CONS_UI.doc")

            ' HW and HWC load the same H+W template, so the HWC layout of this table matches HW. A
            ' print type outside these three keeps the generic CONS_UI template.
            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_UI_soloH.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HW
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_UI_H+W.doc")
                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.HWC
                    txFileStag = Path.Combine(Programma.Folder_Templates, "Contabilizzazione_V_Cons_UI_H+W.doc")
            End Select


            posIniz = TxText.Selection.Start
            ''carico il template delle UI
            opt = New LoadSettings
            opt.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields
            TxText.Selection.Load(txFileStag, StreamType.MSWord, opt)


            ''cerco la tabella che contiene le variabili e la duplico per il numero di UI
            utotali = 0


            ''aggiungo le righe per le UI
            For I = 0 To pStagione.Edifici.Count - 1
                ' Counted before the field loop; the +1 for TOTALI is applied when the CONTUI
                ' marker is found.
                utotali = utotali + pStagione.Edifici(I).Appartamenti.Count
            Next
            ''cancello i field con identificativi noti
            For Each field In TxText.ApplicationFields
                If field.Start >= posIniz Then
                    idField = field.Parameters(0)

                    Select Case idField.ToUpper
                        Case "CONTUI"
                            field.Text = ""
                            ''verifico se la tabella è stata compilata subito dopo sono posizionato sul field da sostituire..
                            TxText.InputPosition = New InputPosition(field.Start)

                            ' The table at the caret, so CONTUI must sit inside row 3 of the unit
                            ' table.
                            tabella = TxText.Tables.GetItem()

                            ''aggiungo le righe per le UI
                            utotali = utotali + 1
                            If utotali > 1 Then
                                ' One row is added for TOTALI. Example: 4 units become 5, so 4
                                ' rows are added after row 3 and TOTALI goes to row 7. With
                                ' exactly one unit one row is added, the unit sits in row 3 and
                                ' TOTALI is written to row 4.
                                tabella.Rows.Add(TableAddPosition.After, utotali - 1)
                            End If

                            row = 3
                            ' nUI numbers units across all buildings without restarting. Example:
                            ' buildings with 2 and 3 units are numbered 1 to 2 and 3 to 5.
                            Dim nUI As Integer = 1
                            Dim x_qui_t As Double = 0
                            Dim x_qui_acs_t As Double = 0
                            Dim x_qui_s_t As Double = 0

                            For I = 0 To pStagione.Edifici.Count - 1

                                For U = 0 To pStagione.Edifici(I).Appartamenti.Count - 1

                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 1, nUI.ToString("N0"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 2, pStagione.Edifici(I).appartamenti(U).Nome)
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 3, Globale.GetEnumDescription(pStagione.DatiGenerali.Criterio_ServizioH))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                    ' Print type H puts Q_ui_cli in column 4 and the reading sum
                                    ' in column 5. Every other type puts the Criterio_ServizioW
                                    ' description in column 4, Q_ui_cli and Q_ui_acs in columns 5
                                    ' and 6, and the reading sum in column 7. col_ui records which
                                    ' column is used.
                                    Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                        Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, pStagione.Edifici(I).appartamenti(U).Q_ui_cli.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            col_ui = 5
                                        Case Else
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, Globale.GetEnumDescription(pStagione.DatiGenerali.Criterio_ServizioW))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                            ''acs
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, pStagione.Edifici(I).appartamenti(U).Q_ui_cli.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 6, pStagione.Edifici(I).appartamenti(U).Q_ui_acs.ToString("N2"))
                                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                            col_ui = 7
                                    End Select
                                    ''ristrutturo i dati

                                    x_qh_ui_cli = 0
                                    ' The sum covers only this unit's rooms because x_qh_ui_cli is
                                    ' zeroed just before, so a unit with no radiators prints 0.
                                    For Each amb As Ambiente In pStagione.Edifici(I).appartamenti(U).Ambienti
                                        For Each rip As Radiatore In amb.Radiatori
                                            ' Per radiator the value added is L2 - L1 + L2N.
                                            ' Example: L1 120, L2 450, L2N 30 adds 360.
                                            ' x_qh_ui_cli is a Double, so fractional readings are
                                            ' summed as they are; only the printed value is
                                            ' shown without decimals.
                                            x_qh_ui_cli += rip.LetturaRipartitori.L2 - rip.LetturaRipartitori.L1 + rip.LetturaRipartitori.L2N
                                        Next
                                    Next

                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, col_ui, x_qh_ui_cli.ToString("N0"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                    row += 1
                                    nUI += 1

                                    ' Totals add the unformatted values. The Q_ui sums print with
                                    ' two decimals and the reading sum without decimals, matching
                                    ' the unit rows.
                                    x_qui_t += pStagione.Edifici(I).appartamenti(U).Q_ui_cli
                                    x_qui_acs_t += pStagione.Edifici(I).appartamenti(U).Q_ui_acs
                                    x_qui_s_t += x_qh_ui_cli
                                Next
                            Next

                            ''cella vuota e linea di spazio in bianco
                            GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 2, "TOTALI")
                            ' Only column 2 is labelled in the totals row. Columns 1 and 3 are not
                            ' written there, unlike the thousandths tables.
                            TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            ' Totals follow the same column split as the unit rows: H writes
                            ' columns 4 and 5, and the other types write columns 5, 6 and 7.
                            Select Case Globale.ilCondo.Contabilizzazione.DatiGenerali.TipoStampe
                                Case RipartizioneSpese_DatiGenerali.E_TIPO_STAMPE.H
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 4, x_qui_t.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, x_qui_s_t.ToString("N0"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                Case Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 5, x_qui_t.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 6, x_qui_acs_t.ToString("N2"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(TxText, tabella, row, 7, x_qui_s_t.ToString("N0"))
                                    TxText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            End Select


                    End Select
                End If
            Next

        End Sub

    End Class
End Namespace

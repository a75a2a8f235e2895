' Fills a report template with values from a list of calculation results and saves the filled
' document to a temporary folder. The constructor does no document work: it stores the results
' list and a chapter label, and it fixes the template path and the output path. Stampa does the
' rest in one pass. It loads the template into an off-screen TX Text Control and walks the
' template's application fields. Each recognised field either has its text replaced, or the table
' at its position is filled with formatted values, comparison strings and SI/NO verdicts. Stampa
' then adds a header and footer, saves to the output path and releases the control; the results
' list is read by position, so entries 0 to 3, 8 and 9 must be present.
Imports System.IO
Imports TERMOLOG.Strumenti, TERMOLOG.Archivi, TERMOLOG.ArchiviUI, TERMOLOG.StampaGenerica
Imports DevComponents.AdvTree
Imports Syncfusion.Grid.Windows

Namespace TERMOLOG.CanneFumarie
''' <summary>
''' Each Stampa call builds one document from the results list captured at construction. Every call
''' writes to the same output path, so a second call targets the file the first one produced.
''' </summary>
Public Class RelazioneCaminoPos2


    ''' <summary>
    ''' Text written into the template's ncap field. It is never empty, because the constructor
    ''' turns an empty argument into "1".
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Folder that receives the saved report. It is joined with a fixed file name, so every
    ''' instance given the same folder targets the same file.
    ''' </summary>
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Stampa reads this list by fixed index. Indices 0 and 2 feed one group of tables, 1 and 3
    ''' another, and 8 and 9 the minimum check. Only the reference is stored, so changes the caller
    ''' makes to the list before Stampa appear in the report.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Template path, copied from nomeTemplate by the constructor. The empty initial value lasts
    ''' only until the constructor runs.
    ''' </summary>
    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Full path of the saved document, set once in the constructor from the temp folder and a
    ''' fixed name.
    ''' </summary>
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ''' <summary>
    ''' The path is known from construction, so callers can read it before the file exists. The file
    ''' holds the report only after Stampa has saved it.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' The path is rebuilt from the program's template folder on each call. The file name is fixed,
    ''' so every instance loads the same template.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "CAMINI_Relazione4.docx")
    End Function
    ''' <summary>
    ''' Only stores the inputs and derives the two paths; nothing is loaded or checked here. A
    ''' missing template or a short results list therefore shows up only when Stampa runs.
    ''' </summary>
    Public Sub New(ByVal cartellaTEMP As String, ByVal risultati As List(Of cl_calcola_risultati), ByVal datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")

        ' With Resume Next, a statement that raises an error is skipped and the constructor still
        ' returns. Any field not yet assigned keeps its default.
        On Error Resume Next

        _risultati = risultati
        ' An omitted or empty chapter becomes "1". For example, New(folder, list, dati) prints 1
        ' in the ncap field.
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo


        p_cartellaTEMP = cartellaTEMP
        ' Cached here, so Stampa loads whatever file is at this path at the time it runs.
        _nomeTemplate = nomeTemplate()
        ' The output name has a .doc extension while the template is .docx; the file content is
        ' whatever SalvaDOC writes.
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")

    End Sub

    ''' <summary>
    ''' Processes fields in the order the template lists them, not in the order of the Case
    ''' branches. Each table branch writes only its own cells and reads only _risultati, so no
    ''' branch depends on another having run.
    ''' </summary>
    Public Sub Stampa()
        ' Any statement that raises an error, such as an index missing from _risultati or a failed
        ' cell write, is skipped and execution goes on with the next one. The affected cell keeps
        ' its template content, so a short results list yields a partly filled report rather than
        ' an exception.
        On Error Resume Next


        ' The control is created in code and never shown; the document is built and saved without
        ' any window.
        Dim textcontrol As New TXTextControl.TextControl
        Dim treenodo_metodi As New List(Of Windows.Forms.TreeNode)
        Dim treenodo_datinonstandard As New List(Of Windows.Forms.TreeNode)
        Dim index As Integer = 0
        Dim calibro_sup As Boolean = False
        ' CreateControl gives the unshown control its window handle before the template is loaded
        ' into it.
        Call textcontrol.CreateControl()
        ' Every later step works on the fields and tables of this loaded template; the False flag
        ' is passed through unchanged.
        Call StampaGenerica.CaricaFile(textcontrol, _nomeTemplate, False)
        Dim campocapitolo As TXTextControl.ApplicationField

        ' Each application field is a placeholder whose first parameter names its content. A field
        ' whose name matches no Case is left exactly as the template has it.
        For Each campocapitolo In textcontrol.ApplicationFields
            ' Both sides are uppercased, so the match ignores case: a field named Tab_Ris_Vera or
            ' TAB_RIS_VERA is handled the same.
            Select Case campocapitolo.Parameters(0).ToUpper
                ' Replaces the placeholder's own text with the chapter label. The table branches
                ' instead leave the field alone and write into the table found at its position.
                Case "ncap".ToUpper
                    campocapitolo.Text = p_Capitolo

                ' Verdict table. Column 2 shows the checked inequality as text; column 4 shows SI
                ' when it holds and NO otherwise. Row 1 is not written, so it keeps the template's
                ' content; rows 2 to 5 are filled.
                Case "Tab_ris_vera".ToUpper
                    ' Moving the input position to the field's start makes the following GetItem
                    ' return the table that contains this field. Without it, the table at the
                    ' previous position would be filled.
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    ' Parameterless GetItem returns the table at the current input position.
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    ' Writing starts at row 2 and riga goes up by one per check. The order of the
                    ' steps therefore decides which template row each value lands in.
                    riga = 2
                    Dim colonna As Integer = 0
                    ' Both sides are rounded to one decimal in the text. For example, PZO 12.34
                    ' and PZOE 15.0 give "12.3<=15.0".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(0).PZOE, "0.0"))
                    ' The verdict compares unrounded values, so PZO 15.04 against PZOE 15.0 prints
                    ' "15.0<=15.0" next to NO. IIf evaluates both strings and returns an Object,
                    ' which CStr turns back into text.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(1).PZO <= _risultati(0).PZOE, "SI", "NO")))
                    riga = riga + 1
                    ' This check compares index 1's PZO with index 1's own PZexcess. The previous
                    ' row took PZOE from index 0.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(1).PZexcess, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(1).PZO <= _risultati(1).PZexcess, "SI", "NO")))
                    riga = riga + 1
                    ' The left side sums values from two entries: index 1's PZO plus index 0's PF.
                    ' For example, 10.0 + 2.5 prints "12.5<=" followed by PZVexcess, and the same
                    ' sum feeds the verdict.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(1).PZO + _risultati(0).PF, "0.0") & "<=" & Format(_risultati(0).PZVexcess, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(1).PZO + _risultati(0).PF <= _risultati(0).PZVexcess, "SI", "NO")))
                    riga = riga + 1
                    ' The fourth check depends on index 9's PWOmin. When it is zero, both cells
                    ' get "--" and the PZOmin values of indices 8 and 9 are not printed.
                    If _risultati(9).PWOmin = 0 Then
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Else
                        ' This check uses >= instead of <=, so it passes when index 9's PZOmin
                        ' reaches index 8's PZOEmin. For example, 3.2 against 2.9 prints
                        ' "3.2>=2.9" with SI.
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(9).PZOmin, "0.0") & ">=" & Format(_risultati(8).PZOEmin, "0.0"))
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(9).PZOmin >= _risultati(8).PZOEmin, "SI", "NO")))
                    End If


                ' Same layout as Tab_ris_vera, but all four rows get "--" in columns 2 and 4, so
                ' no result is read here.
                Case "Tab_ris_verb".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")

                ' Two checks, both read from index 3 only: first Tiob against TG, then Tirb
                ' against the same TG.
                Case "Tab_ris_verc".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    ' Passes when Tiob is at least TG. For example, 120.0 against 110.0 prints
                    ' "120.0>=110.0" with SI.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO")))
                    riga = riga + 1
                    ' A Tirb of exactly zero turns the second row into dashes instead of a
                    ' comparison. A zero Tirb therefore never produces a NO verdict.
                    If _risultati(3).Tirb = 0 Then
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Else
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, CStr(IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO")))
                    End If


                ' Two rows of "--" in columns 2 and 4; no result value is read.
                Case "Tab_ris_verd".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 2, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                ' Side-by-side table: column 3 takes index 0 and column 5 takes index 2, while
                ' columns 4 and 6 always get "--". The pre, precan and can tables repeat this
                ' column pattern.
                Case "Tab_ris_par".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    ' Each row sets its own precision: R has two decimals, TL one, PL grouped
                    ' digits and roL three. Changing a number's look means editing the format
                    ' string here, not the template.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).R, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).R, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).TL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).TL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' "0,000.0" groups thousands and also pads to at least four integer digits.
                    ' For example, 101325.04 gives "101,325.0" and 950 gives "0,950.0"; the
                    ' separators follow the current culture.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PL, "0,000.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PL, "0,000.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' roL uses three decimals. For example, 1.2049 prints "1.205".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).roL, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).roL, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                ' Three rows (PWO, PB, PLL) from indices 0 and 2, each to one decimal, with dashes
                ' in columns 4 and 6.
                Case "Tab_ris_pre".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PWO, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PWO, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PB, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PB, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PLL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PLL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                ' Six rows from indices 0 and 2. The last two, PF and PZOE of index 0, are the
                ' same values Tab_ris_vera uses, so both tables show matching figures.
                Case "Tab_ris_precan".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' PF of index 0 printed here is the term added to PZO in the third
                    ' Tab_ris_vera check.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PF, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PF, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Uses the same "0.0" format as the verdict row, so PZOE reads the same in
                    ' both tables, e.g. 15.0.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PZOE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PZOE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                ' Counterpart of Tab_ris_precan, built from indices 1 and 3. It has one row fewer:
                ' it ends with PZO where precan ends with PF and PZOE.
                Case "Tab_ris_precam".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Index 1's PZO printed here is the value on the left of the first two
                    ' Tab_ris_vera checks.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PZO, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PZO, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                ' Seventeen rows, eta down to Too, written to rows 2 to 18: index 0 in column 3
                ' and index 2 in column 5. The template table needs at least 18 rows for every
                ' value to land.
                Case "Tab_ris_can".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    textcontrol.Selection.FontName = "Arial"
                    riga = 2
                    Dim colonna As Integer = 0
                    ' Scientific format with three decimals. For example, 0.0000182 prints
                    ' "1.820E-5"; the exponent carries a sign only when negative.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Cp uses the padded grouped format, so 1050.5 prints "1,050.50" and 998.2
                    ' prints "0,998.20".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Pr and rom both use three decimals. For example, 0.7126 prints "0.713".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Re is rounded to a whole number with grouping. For example, 12345.6 prints
                    ' "12,346" and 850 prints "0,850".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Psi and PsiLiscio sit in consecutive rows with the same three-decimal
                    ' format, so they can be compared side by side.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' NU, alfa_i, alfa_a, k and KK all use two decimals. For example, 7.456 prints
                    ' "7.46".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Te, Tm and Too close the table with one decimal each.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(0).Too, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(2).Too, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                ' Counterpart of Tab_ris_can for indices 1 and 3. It adds Tiob, Tirb and Tp after
                ' Too, so rows run from 2 to 21. Unlike the other table branches, it does not set
                ' the selection font before writing.
                Case "Tab_ris_cam".ToUpper
                    textcontrol.InputPosition = New TXTextControl.InputPosition(campocapitolo.Start)
                    Dim riga As Integer
                    Dim tabella As TXTextControl.Table = textcontrol.Tables.GetItem()
                    riga = 2
                    Dim colonna As Integer = 0
                    ' Every row through Too uses the same format as the matching row of
                    ' Tab_ris_can, so the two tables line up digit for digit.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Too, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Too, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Tiob is printed without the zero check that Tirb gets on the next row.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Tiob, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Tiob, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Each column is tested on its own. A zero Tirb in index 1 prints "--" in
                    ' column 3 while column 5 can still show index 3's value, matching how
                    ' Tab_ris_verc treats a zero Tirb.
                    If _risultati(1).Tirb = 0 Then
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, "--")
                    Else
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Tirb, "0.0"))
                    End If
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    ' Same zero rule for index 3. For example, Tirb = 0 there and 85.2 in index 1
                    ' gives "85.2" in column 3 and "--" in column 5.
                    If _risultati(3).Tirb = 0 Then
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, "--")
                    Else
                        Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Tirb, "0.0"))
                    End If
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")
                    riga = riga + 1
                    ' Tp fills row 21, the last row this table writes.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 3, Format(_risultati(1).Tp, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 4, "--")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 5, Format(_risultati(3).Tp, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(textcontrol, tabella, riga, 6, "--")


            End Select

        Next


        ' Runs once, after every field has been handled. The True flag and the empty string go
        ' unchanged to the shared header and footer routine.
        Call StampaGenerica.Aggiungi_Intestazione_PieDiPagina(textcontrol, True, "")

        ' Saves to the path exposed by nomeFileFinale, which callers use to find the finished
        ' report.
        Call StampaGenerica.SalvaDOC(textcontrol, _nomeFileFinale)

        ' The control is created anew for each call and released here, so nothing from one Stampa
        ' call is carried into the next.
        Call textcontrol.Dispose()
    End Sub

End Class
End Namespace

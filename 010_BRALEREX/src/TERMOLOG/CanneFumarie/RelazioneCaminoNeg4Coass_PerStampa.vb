' Builds a report document by filling a .docx template with calculation results, then saves it as
' a .doc in a temporary folder. The constructor only records its inputs: the results list, the
' chapter text, and the template and output paths. Nothing is read or written until Stampa runs.
' Stampa loads the template into an off-screen TX Text Control and walks its application fields.
' Each field whose first parameter names a known placeholder gets either the chapter number as its
' text or values written into cells of the table at the field's position, taken from fixed indices
' of the results list. Header and footer are then added, the file is saved to nomeFileFinale and
' the control is disposed; errors along the way are swallowed by On Error Resume Next.
Imports System.IO
Imports TERMOLOG.StampaGenerica
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
    ''' <summary>
    ''' Holds its state from construction, and Stampa is the single operation that produces the
    ''' output file; calling Stampa again reloads the template and overwrites the same file.
    ''' </summary>
    Public Class RelazioneCaminoNeg4Coass_PerStampa

        ''' <summary>
        ''' Text written into every field whose parameter is "ncap"; never empty after construction,
        ''' because an empty argument becomes "1".
        ''' </summary>
        Private p_Capitolo As String
        ''' <summary>
        ''' Folder that receives the finished document; only used to build _nomeFileFinale.
        ''' </summary>
        Private p_cartellaTEMP As String
        ''' <summary>
        ''' Results read by position only: Stampa uses indices 0 through 11, so the list needs at
        ''' least twelve entries for every table to be filled. Even indices 0, 2, 4, 6 feed the
        ''' tables on one set of columns and the odd indices 1, 3, 5, 7 feed their counterparts,
        ''' while 8 to 11 are only read for the maximum-value checks.
        ''' </summary>
        Private _risultati As List(Of cl_calcola_risultati)

        ''' <summary>
        ''' Full template path, copied from nomeTemplate() in the constructor so Stampa does not
        ''' rebuild it.
        ''' </summary>
        Private _nomeTemplate As String = ""
        ''' <summary>
        ''' Destination path of the saved report, set once in the constructor and exposed through
        ''' nomeFileFinale.
        ''' </summary>
        Private _nomeFileFinale As String
        Private _datigenerali As ctrDatiGenerali

        ''' <summary>
        ''' Known as soon as the object is constructed, but the file at this path exists only after
        ''' Stampa has saved it; a caller that reads it earlier gets a path to a file that may be
        ''' missing or stale from a previous run.
        ''' </summary>
        Public ReadOnly Property nomeFileFinale() As String
            Get
                Return _nomeFileFinale
            End Get

        End Property

        ''' <summary>
        ''' Combines the program's template folder with a fixed file name; the result depends only
        ''' on Programma.Folder_Templates, so every instance loads the same template.
        ''' </summary>
        Function nomeTemplate() As String
            Return Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "CAMINI_RelazioneNeg4.docx")
        End Function

        ''' <summary>
        ''' Stores references and computes paths without touching the disk, so construction does not
        ''' check that the template exists or that the temporary folder is writable. The results
        ''' list is kept by reference, not copied, so changes the caller makes to it before Stampa
        ''' are reflected in the report.
        ''' </summary>
        Sub New(ByVal cartellaTEMP As String, ByVal risultati As List(Of cl_calcola_risultati), ByVal datigenerali As ctrDatiGenerali, Optional capitolo As String = "")

            ' Any error in the assignments below is skipped and the next line runs, so a failure
            ' while building a path leaves that field unset instead of stopping construction.
            On Error Resume Next
            _risultati = risultati

            ' Passing Nothing also takes this branch, because in Visual Basic a Nothing string
            ' compares equal to "", so the chapter always ends up non-empty.
            If capitolo = "" Then capitolo = "1"
            p_Capitolo = capitolo
            p_cartellaTEMP = cartellaTEMP

            ' Cached here so that Stampa reads the same path that was valid at construction time.
            _nomeTemplate = nomeTemplate()

            ' The name is fixed, so every instance built with the same temporary folder writes to
            ' the same file, and the last Stampa to finish wins.
            _nomeFileFinale = Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")

        End Sub

        ''' <summary>
        ''' Produces the report in four steps that must run in order: create the control, load the
        ''' template, replace fields, then add header and footer and save. Fields are matched by
        ''' their first parameter, compared in upper case, so "ncap" and "NCAP" both match. A field
        ''' with any other parameter is left exactly as the template has it. Each table case
        ''' positions the cursor on the field, takes the table found there and writes cells starting
        ''' from row 2, leaving row 1 and the unfilled columns as the template provides them.
        ''' </summary>
        Sub Stampa()
            ' With this handler, a missing template, a placeholder that is not inside a table, or
            ' an index beyond the end of _risultati skips only the failing statement. The loop
            ' goes on, the document is still saved, and the caller gets no signal that anything
            ' went wrong.
            On Error Resume Next
            ' The editor instance exists only for this call and is never shown; it is disposed at
            ' the end after saving.
            Dim txt As New TXTextControl.TextControl
            ' Forces the Windows Forms control and its handle to be created, which is needed
            ' because the control is never placed on a form and so would not be created otherwise.
            txt.CreateControl()

            ' Loads the template into the control; if this fails, the loop below only sees
            ' whatever fields the control already holds, and the save still runs.
            CaricaFile(txt, _nomeTemplate, False)

            Dim nodiRossi As New List(Of TreeNode)
            Dim nodiVerdi As New List(Of TreeNode)

            Dim Cont_oggetti_vuoti As Integer = 0

            Dim GeneraWord As Boolean = False

            ' Each application field is visited once in document order, and the Select below
            ' decides how the field is used.
            For Each tf As TXTextControl.ApplicationField In txt.ApplicationFields

                'sostituisco il testo
                Select Case tf.Parameters(0).ToUpper

                    '--------------------------------------------------------------------
                    Case "ncap".ToUpper
                        ' The field's own text is replaced, so the chapter number appears wherever
                        ' the template placed an "ncap" field.
                        tf.Text = p_Capitolo
                        '--------------------------------------------------------------------

                    Case "Tab_ris_vera".ToUpper
                        ' Moves the input position to the start of the field so that the next line
                        ' picks up the table containing the placeholder, not some other table in
                        ' the document.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        ' Called with no arguments, GetItem returns the table at the current input
                        ' position, which the previous line set to this field; if the field is not
                        ' inside a table, the result is Nothing and every cell write below fails
                        ' and is skipped.
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        ' Sets the font on the selection at the field position before any cell is
                        ' written.
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        ' Row 1 is not written, so filling starts at row 2 and moves down one row
                        ' per check.
                        rigatab = 2
                        coltab = 0

                        ' Cell text shows both sides rounded to one decimal, while the SI/NO cell
                        ' beside it compares the unrounded values. For example, PZ 12.34 against
                        ' PZE 10.0 gives "12.3>=10.0" and "SI", but PZ 9.96 against PZE 10.0
                        ' prints "10.0>=10.0" with "NO".
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PZE, "0.0"))
                        ' Column 4 carries the outcome as "SI" or "NO"; both IIf branches are
                        ' constant strings, so evaluating both has no side effects.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(1).PZ >= _risultati(0).PZE, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' The right side is the sum of two values from entry 0, computed before
                        ' formatting. For example, PRB 3.2 plus PHB 1.5 gives 4.7, so PZ 5.0
                        ' produces "5.0>=4.7" and "SI".
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PRB + _risultati(0).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(1).PZ >= _risultati(0).PRB + _risultati(0).PHB, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' A PZmax of exactly zero is treated as "no value" and both cells get
                        ' "--", so a genuine computed zero can never be shown here.
                        If _risultati(9).PZmax = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, "--")
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, "--")
                        Else
                            ' This check uses "<=" instead of ">=", and it pairs entry 9 with
                            ' entry 8 instead of entries 1 and 0 used by the two rows above.
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(9).PZmax, "0.0") & "<=" & Format(_risultati(8).PZeMax, "0.0"))
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(9).PZmax <= _risultati(8).PZeMax, "SI", "NO"))
                        End If

                        '--------------------------------------------------------------------
                    Case "Tab_ris_verb".ToUpper
                        ' Same three-row layout as Tab_ris_vera, but fed from entries 5 and 4 for
                        ' the first two checks and 11 and 10 for the maximum check.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' Same rounding rule as the first table: the text shows one decimal, while
                        ' SI/NO compares the raw values of entries 5 and 4.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(5).PZ, "0.0") & ">=" & Format(_risultati(4).PZE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(5).PZ >= _risultati(4).PZE, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' The right side is PRB plus PHB of entry 4, added before formatting, so
                        ' the printed sum can differ by 0.1 from adding the two printed values.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(5).PZ, "0.0") & ">=" & Format(_risultati(4).PRB + _risultati(4).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(5).PZ >= _risultati(4).PRB + _risultati(4).PHB, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' Zero PZmax on entry 11 marks the check as not applicable, and both cells
                        ' show "--".
                        If _risultati(11).PZmax = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, "--")
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, "--")
                        Else
                            ' Upper-bound check: entry 11's PZmax must not exceed entry 10's
                            ' PZeMax for "SI".
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(11).PZmax, "0.0") & "<=" & Format(_risultati(10).PZeMax, "0.0"))
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(11).PZmax <= _risultati(10).PZeMax, "SI", "NO"))
                        End If

                        '--------------------------------------------------------------------
                    Case "Tab_ris_verc".ToUpper
                        ' Two-row check table whose values all come from entry 3, comparing two
                        ' temperatures against the same TG.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' Row 2 compares Tiob with TG, shown to one decimal; SI/NO is decided on
                        ' the unrounded values.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' A Tirb of zero means the second check is skipped, and "--" fills both
                        ' cells instead of a comparison that would read against 0.0.
                        If _risultati(3).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, "--")
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, "--")
                        Else
                            ' Same comparison as the first row but with Tirb; for example, Tirb
                            ' 45.0 against TG 48.2 gives "45.0>=48.2" and "NO".
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                        End If

                        '--------------------------------------------------------------------
                    Case "Tab_ris_verd".ToUpper
                        ' Identical to Tab_ris_verc but reads entry 7, so the two tables show the
                        ' same checks for different results.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' Row 2 compares Tiob and TG of entry 7.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(7).Tiob, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(7).Tiob >= _risultati(7).TG, "SI", "NO"))

                        rigatab = rigatab + 1
                        ' Zero Tirb on entry 7 fills both cells with "--".
                        If _risultati(7).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, "--")
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, "--")
                        Else
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 2, Format(_risultati(7).Tirb, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, IIf(_risultati(7).Tirb >= _risultati(7).TG, "SI", "NO"))
                        End If

                        '--------------------------------------------------------------------

                    Case "Tab_ris_par".ToUpper
                        ' Parameter table with four value columns, 3 to 6, filled from entries 0,
                        ' 4, 2 and 6 in that order; changing the column or index order here
                        ' changes which result appears under which template heading.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' R uses two decimals, TL one, PL a grouped pattern and roL three
                        ' decimals, each applied with the current culture's separators.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).R, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).R, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).R, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).R, "0.00"))

                        rigatab = rigatab + 1
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).TL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).TL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).TL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).TL, "0.0"))

                        rigatab = rigatab + 1
                        ' The "0,000.0" pattern groups thousands and forces at least four integer
                        ' digits. For example, 101325 prints as 101,325.0 and 5.3 prints as
                        ' 0,005.3, using the culture's group and decimal symbols.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PL, "0,000.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PL, "0,000.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PL, "0,000.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PL, "0,000.0"))

                        rigatab = rigatab + 1
                        ' Three decimals keep small values readable; for example, 1.2046 becomes
                        ' 1.205.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).roL, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).roL, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).roL, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).roL, "0.000"))

                        '--------------------------------------------------------------------
                        ' TABELLA PREGIUDIZI

                    Case "Tab_ris_pre".ToUpper
                        ' Two rows, PB then PLL, from the same even-indexed entries and in the
                        ' same column order as Tab_ris_par.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' Row 2 holds PB; each value is rounded to one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PB, "0.0"))

                        rigatab = rigatab + 1
                        ' Row 3 holds PLL for the same four entries.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PLL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PLL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PLL, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PLL, "0.0"))

                        '--------------------------------------------------------------------
                        ' TABELLA PREGIUDIZI CANNELLE

                    Case "Tab_ris_precan".ToUpper
                        ' Six rows, PE, PG, PRR, PH, PF and PZE, in rows 2 to 7, each at one
                        ' decimal, for entries 0, 4, 2 and 6 in columns 3 to 6.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' PE for the four even-indexed entries.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PE, "0.0"))

                        rigatab = rigatab + 1
                        ' PG row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PG, "0.0"))

                        rigatab = rigatab + 1
                        ' PRR row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PRR, "0.0"))

                        rigatab = rigatab + 1
                        ' PH row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PH, "0.0"))

                        rigatab = rigatab + 1
                        ' PF row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PF, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PF, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PF, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PF, "0.0"))

                        rigatab = rigatab + 1
                        ' PZE row; entries 0 and 4 here are the same values that the first two
                        ' check tables compare against.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PZE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PZE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PZE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PZE, "0.0"))

                    Case "Tab_ris_precanaria".ToUpper
                        ' Two rows, PRB and PHB, from the even-indexed entries; their sum for
                        ' entries 0 and 4 is what the second row of Tab_ris_vera and Tab_ris_verb
                        ' prints.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' PRB row at one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PRB, "0.0"))

                        rigatab = rigatab + 1
                        ' PHB row at one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PHB, "0.0"))

                        '--------------------------------------------------------------------
                        'TABELLA CON VALORI PREGIUDIZI
                    Case "Tab_ris_precam".ToUpper
                        ' Counterpart of Tab_ris_precan for the odd-indexed entries 1, 5, 3 and 7,
                        ' in that column order. It fills five rows, ending with PZ where the even
                        ' table had PF and PZE.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' PE for the odd-indexed entries.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PE, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PE, "0.0"))

                        rigatab = rigatab + 1
                        ' PG row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PG, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PG, "0.0"))

                        rigatab = rigatab + 1
                        ' PRR row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PRR, "0.0"))

                        rigatab = rigatab + 1
                        ' PH row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PH, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PH, "0.0"))

                        rigatab = rigatab + 1
                        ' PZ row; entries 1 and 5 are the left-hand sides of the first two checks
                        ' in Tab_ris_vera and Tab_ris_verb.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PZ, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PZ, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PZ, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PZ, "0.0"))


                    Case "Tab_ris_precamaria".ToUpper
                        ' Odd-indexed counterpart of Tab_ris_precanaria: PRB then PHB for entries
                        ' 1, 5, 3 and 7.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' PRB row at one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PRB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PRB, "0.0"))

                        rigatab = rigatab + 1
                        ' PHB row at one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PHB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PHB, "0.0"))

                    Case "Tab_ris_can".ToUpper
                        ' Fourteen-row property table, rows 2 to 15, for the even-indexed entries
                        ' 0, 4, 2 and 6. Each row has its own number pattern; row order must match
                        ' the template's row labels, since nothing here checks them.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()
                        txt.Selection.FontName = "Arial"

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' "0.000E0" writes scientific notation with three decimals; for example,
                        ' 0.0000181 becomes 1.810E-5.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).eta, "0.000E0"))

                        rigatab = rigatab + 1
                        ' lambda row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).lambda, "0.000"))

                        rigatab = rigatab + 1
                        ' Cp uses the grouped four-digit pattern; for example, 1045.6 becomes
                        ' 1,045.60.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Cp, "0,000.00"))

                        rigatab = rigatab + 1
                        ' Pr row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Pr, "0.000"))

                        rigatab = rigatab + 1
                        ' rom row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).rom, "0.000"))

                        rigatab = rigatab + 1
                        ' wm row at two decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).wm, "0.00"))

                        rigatab = rigatab + 1
                        ' Re is rounded to a whole number with grouping, so 23456.7 prints as
                        ' 23,457, and values below 1000 get leading zeros to four digits.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Re, "0,000"))

                        rigatab = rigatab + 1
                        ' Psi row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Psi, "0.000"))

                        rigatab = rigatab + 1
                        ' PsiLiscio row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).PsiLiscio, "0.000"))

                        rigatab = rigatab + 1
                        ' NU row at two decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).NU, "0.00"))

                        rigatab = rigatab + 1
                        ' Te row at one decimal; the Tm and Too rows follow with the same pattern.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Te, "0.0"))

                        rigatab = rigatab + 1
                        ' Tm row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Tm, "0.0"))

                        rigatab = rigatab + 1
                        ' Too row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).Too, "0.0"))

                        rigatab = rigatab + 1
                        ' TeB row; TmB and ToB follow with the same one-decimal pattern.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).TeB, "0.0"))

                        rigatab = rigatab + 1
                        ' TmB row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).TmB, "0.0"))

                        rigatab = rigatab + 1
                        ' ToB row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(0).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(4).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(2).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(6).ToB, "0.0"))

                        '--------------------------------------------------------------------
                    Case "Tab_ris_cam".ToUpper
                        ' Odd-indexed counterpart of Tab_ris_can for entries 1, 5, 3 and 7, with
                        ' three extra rows at the end, Tiob, Tirb and Tp, for nineteen rows in
                        ' all, 2 to 20.
                        txt.InputPosition = New TXTextControl.InputPosition(tf.Start)
                        Dim Tabella_obbl As TXTextControl.Table = txt.Tables.GetItem()

                        Dim rigatab As Integer
                        Dim coltab As Integer

                        rigatab = 2
                        coltab = 0

                        ' eta in scientific notation, as in the even table.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).eta, "0.000E0"))

                        rigatab = rigatab + 1
                        ' lambda row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).lambda, "0.000"))

                        rigatab = rigatab + 1
                        ' Cp row with grouping and two decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Cp, "0,000.00"))

                        rigatab = rigatab + 1
                        ' Pr row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Pr, "0.000"))

                        rigatab = rigatab + 1
                        ' rom row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).rom, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).rom, "0.000"))

                        rigatab = rigatab + 1
                        ' wm row at two decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).wm, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).wm, "0.00"))

                        rigatab = rigatab + 1
                        ' Re row, whole numbers with grouping.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Re, "0,000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Re, "0,000"))

                        rigatab = rigatab + 1
                        ' Psi row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Psi, "0.000"))

                        rigatab = rigatab + 1
                        ' PsiLiscio row at three decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).PsiLiscio, "0.000"))

                        rigatab = rigatab + 1
                        ' NU row at two decimals.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).NU, "0.00"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).NU, "0.00"))

                        rigatab = rigatab + 1
                        ' Te row at one decimal.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Te, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Te, "0.0"))

                        rigatab = rigatab + 1
                        ' Tm row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Tm, "0.0"))

                        rigatab = rigatab + 1
                        ' Too row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Too, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Too, "0.0"))

                        rigatab = rigatab + 1
                        ' TeB row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).TeB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).TeB, "0.0"))

                        rigatab = rigatab + 1
                        ' TmB row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).TmB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).TmB, "0.0"))

                        rigatab = rigatab + 1
                        ' ToB row.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).ToB, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).ToB, "0.0"))

                        rigatab = rigatab + 1
                        ' Tiob row; the values for entries 3 and 7 are the same ones compared in
                        ' Tab_ris_verc and Tab_ris_verd.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Tiob, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Tiob, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Tiob, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Tiob, "0.0"))

                        rigatab = rigatab + 1
                        ' Each column checks its own entry, so one zero Tirb shows "--" in that
                        ' column only while the other columns still show numbers; this matches the
                        ' "--" rows of the check tables.
                        If _risultati(1).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, "--")
                        Else
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Tirb, "0.0"))
                        End If
                        ' Column 4, entry 5.
                        If _risultati(5).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, "--")
                        Else
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Tirb, "0.0"))
                        End If
                        ' Column 5, entry 3.
                        If _risultati(3).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, "--")
                        Else
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Tirb, "0.0"))
                        End If
                        ' Column 6, entry 7.
                        If _risultati(7).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, "--")
                        Else
                            ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Tirb, "0.0"))
                        End If

                        rigatab = rigatab + 1
                        ' Last row, Tp at one decimal, for the four odd-indexed entries.
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 3, Format(_risultati(1).Tp, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 4, Format(_risultati(5).Tp, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 5, Format(_risultati(3).Tp, "0.0"))
                        ScriviCella_TabelleVariabili(txt, Tabella_obbl, rigatab, 6, Format(_risultati(7).Tp, "0.0"))

                End Select

            Next

            ' Runs after all fields are filled, so the header and footer are added to the finished
            ' content.
            Aggiungi_Intestazione_PieDiPagina(txt, True, "")

            ' Writes the document to the path fixed in the constructor, replacing any earlier file
            ' of the same name; a failed save is skipped silently like every other error here.
            SalvaDOC(txt, _nomeFileFinale)

            ' Releases the off-screen control; it must come after the save, because the document
            ' only exists inside the control until then.
            txt.Dispose()

        End Sub

    End Class
End Namespace

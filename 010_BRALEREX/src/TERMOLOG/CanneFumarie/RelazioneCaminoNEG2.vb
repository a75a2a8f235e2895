' Fills a chimney-report template with calculation results and saves it as a document in a
' temporary folder. The constructor stores the result list, the chapter label and the temp folder,
' and fixes both the template path and the output path. Stampa then loads the template into an
' off-screen TextControl and walks its application fields. For each recognised first parameter it
' either sets the field text or writes formatted values into the table at the field's position,
' then adds header and footer, saves, and disposes the control. Stampa reads list positions 0 to
' 3, 8 and 9, so full output needs a list of at least ten entries.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports TXTextControl

Namespace TERMOLOG.CanneFumarie
    ''' <summary>
    ''' Stampa changes none of the fields, so one instance can run it more than once. Each run
    ''' rebuilds the document from the template and targets the same output path.
    ''' </summary>
    Public Class RelazioneCaminoNeg2
        ' Definizioni locali
        Private p_Capitolo As String
        ''' <summary>
        ''' Folder that receives the output file. The constructor combines it with a fixed file
        ''' name.
        ''' </summary>
        Private p_cartellaTEMP As String

        ''' <summary>
        ''' Result entries are read by position. Parameter tables take their values from entries 0
        ''' and 2, or from entries 1 and 3. The verification tables read entries 0, 1, 3, 8 and 9.
        ''' </summary>
        Private _risultati As List(Of cl_calcola_risultati)

        ''' <summary>
        ''' Path of the template that Stampa loads. It is set once by the constructor from
        ''' nomeTemplate.
        ''' </summary>
        Private _nomeTemplate As String = ""
        ''' <summary>
        ''' Full output path, fixed at construction. It is exposed read-only so callers can find the
        ''' file that Stampa saved.
        ''' </summary>
        Private _nomeFileFinale As String

        Private _datigenerali As ctrDatiGenerali

        'ITALIANO NEGATIVA !!!

        Public ReadOnly Property nomeFileFinale() As String
            Get
                Return _nomeFileFinale
            End Get
        End Property
        ''' <summary>
        ''' Returns the templates folder combined with a fixed file name. The result depends only on
        ''' Programma.Folder_Templates at the moment of the call.
        ''' </summary>
        Public Function nomeTemplate() As String
            Return IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "CAMINI_RelazioneNeg4.docx")
        End Function

        ''' <summary>
        ''' Only stores values and computes paths; no file is read or written until Stampa runs. The
        ''' list is kept by reference, so changes the caller makes to it before Stampa show up in
        ''' the report.
        ''' </summary>
        Public Sub New(cartellaTEMP As String, risultati As List(Of cl_calcola_risultati), datigenerali As ctrDatiGenerali, Optional capitolo As String = "")
            ' With On Error Resume Next a failing statement is skipped and the next one runs, so
            ' the constructor does not throw. A failure while building a path leaves that field
            ' without a value.
            On Error Resume Next
            _risultati = risultati

            ' An empty chapter falls back to "1", so the "ncap" field never receives an empty
            ' label. A caller passing "3" gets "3" in that field.
            If capitolo = "" Then capitolo = "1"
            p_Capitolo = capitolo
            p_cartellaTEMP = cartellaTEMP

            ' Cached here, so Stampa uses the template path as it stood at construction even if
            ' the templates folder setting changes afterwards.
            _nomeTemplate = nomeTemplate()
            ' The output file name is fixed. Two instances given the same temp folder therefore
            ' write to the same path.
            _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")
        End Sub

        ''' <summary>
        ''' Builds and saves the report in one pass: load the template, fill fields, add header and
        ''' footer, save, dispose. Each run starts again from the template file, so nothing from an
        ''' earlier run carries over into the control.
        ''' </summary>
        Public Sub Stampa()
            ' Errors do not stop the report. A statement that fails, for example reading a list
            ' position that does not exist, is skipped and execution continues with the next. The
            ' saved document may then contain cells left as the template had them.
            On Error Resume Next

            ' Created in code and never shown; it lives only for the duration of this method.
            Dim tx As New TextControl

            ' CreateControl makes the Windows Forms control create its handle without being placed
            ' on a form, so it can be used off-screen here.
            tx.CreateControl()

            ' All fields walked below come from this template. Adding a field to the template, or
            ' removing one, changes which cases below run.
            CaricaFile(tx, _nomeTemplate, False)

            Dim tv As New List(Of TreeNode)
            Dim ta As New List(Of TreeNode)

            Dim prog As Integer = 0

            Dim Prefissato As Boolean = False
            ' Fields are matched by their first parameter only. Fields whose parameter matches no
            ' case are left exactly as the template has them.
            For Each curCampo As ApplicationField In tx.ApplicationFields

                'GESTIONE DEI CASI SPECIALI (SOMMATORIE O SELEZIONE TABS, MATRICI)
                Select Case curCampo.Parameters(0).ToUpper
                    ' Both sides are upper-cased, so "NCAP", "ncap" and "nCap" all select this
                    ' branch.
                    Case "ncap".ToUpper
                        ' Replaces the field's text with the chapter label, for example "1" when
                        ' no chapter was passed.
                        curCampo.Text = p_Capitolo

                    ' First verification table. Each row shows the compared values as text in
                    ' column 2 and "SI" or "NO" in column 4. Writing starts at row 2, so row 1
                    ' keeps the template's content.
                    Case "Tab_ris_vera".ToUpper

                        ' Moving the input position to the field's start is what makes
                        ' Tables.GetItem() with no argument return the table holding this field.
                        ' Without it, the table at the previous cursor position would be written.
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        ' Row counter. Every table here starts at row 2 and moves down one row per
                        ' block of writes.
                        i = 2
                        Dim j As Integer
                        j = 0

                        ' The text shows both values rounded to one decimal, while column 4 tests
                        ' the unrounded values. With PZ 9.96 and PZE 9.98 the cell reads
                        ' "10.0>=10.0", yet column 4 gets "NO".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PZE, "0.0"))
                        ' IIf gives "SI" when PZ of entry 1 is at least PZE of entry 0, otherwise
                        ' "NO". Equal values pass: 12.0 against 12.0 gives "SI".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, IIf(_risultati(1).PZ >= _risultati(0).PZE, "SI", "NO"))

                        i = i + 1
                        ' Same test as the row above, against PB of entry 0 instead of PZE.
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PB, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, IIf(_risultati(1).PZ >= _risultati(0).PB, "SI", "NO"))

                        i = i + 1
                        ' A PWMax of exactly zero in entry 9 makes this row not applicable, so
                        ' both cells get "--" instead of a comparison.
                        If _risultati(9).PWMax = 0 Then
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                        Else
                            ' Here the direction is reversed: entry 9's PZmax must not exceed
                            ' entry 8's PZeMax. For example, 15.0 against 20.0 reads "15.0<=20.0"
                            ' with "SI", while 25.0 gives "NO".
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 2, Format(_risultati(9).PZmax, "0.0") & "<=" & Format(_risultati(8).PZeMax, "0.0"))
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 4, IIf(_risultati(9).PZmax <= _risultati(8).PZeMax, "SI", "NO"))
                        End If

                    ' Rows 2 to 4 of this table always get "--" in columns 2 and 4; no result
                    ' value is read.
                    Case "Tab_ris_verb".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                    ' Compares Tiob and Tirb of entry 3 with TG of the same entry, using the same
                    ' column layout as the first verification table.
                    Case "Tab_ris_verc".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0

                        ' Example: Tiob 48.26 and TG 45.0 give "48.3>=45.0" and "SI".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))

                        i = i + 1
                        ' Only a Tirb of exactly zero gives "--" in both cells. Any other value,
                        ' negative included, is compared with TG.
                        If _risultati(3).Tirb = 0 Then
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                        Else
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                            ScriviCella_TabelleVariabili(tx, ta_d, i, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                        End If

                    ' Rows 2 and 3 of this table always get "--" in columns 2 and 4; no result
                    ' value is read.
                    Case "Tab_ris_verd".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 2, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                    ' Parameter tables fill four columns: column 3 from entry 0, column 5 from
                    ' entry 2, and columns 4 and 6 always "--". Rows are filled from 2 downward in
                    ' statement order, so reordering the template's rows means reordering these
                    ' blocks.
                    Case "Tab_ris_par".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0

                        ' R is written with two decimals, so 287.054 becomes "287.05".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).R, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).R, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'temperatura teorica locale
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).TL, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).TL, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ' The comma in "0,000.0" asks for thousands grouping, and separators
                        ' follow the current culture. With comma grouping and a dot decimal,
                        ' 101325.04 is written as "101,325.0".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PL, "0,000.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PL, "0,000.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ' Three decimals with rounding, so 1.2047 becomes "1.205".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).roL, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).roL, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")


                    ' Three rows (PWO, PB, PLL) with one decimal each, taken from entries 0 and 2.
                    ' PB of entry 0 is the same value the first verification table compares
                    ' against.
                    Case "Tab_ris_pre".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PWO, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PWO, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PB, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PB, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PLL, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PLL, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                    ' Six rows, from PE down to PZOE, read entries 0 and 2. This is the same pair
                    ' used by "Tab_ris_par", "Tab_ris_pre" and "Tab_ris_can".
                    Case "Tab_ris_precan".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PG, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PG, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PH, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PH, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PF, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PF, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PZOE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PZOE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                    ' Same layout as "Tab_ris_precan" but fed from entries 1 and 3. Its fifth row
                    ' takes PZO rather than PZOE, and there are five rows in all, rows 2 to 6.
                    Case "Tab_ris_precam".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)

                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PE, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PG, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PG, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PRR, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PH, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PH, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PZO, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PZO, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                    ' Seventeen rows, from eta down to Too, filling rows 2 to 18 from entries 0
                    ' and 2. The order of the blocks must match the row order of the template
                    ' table.
                    Case "Tab_ris_can".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)
                        Dim ta_d As Table
                        ta_d = tx.Tables.GetItem()
                        tx.Selection.FontName = "Arial"
                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0

                        ' "0.000E0" writes scientific notation with three decimals in the
                        ' mantissa, so 0.00001823 becomes "1.823E-5".
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")


                        i = i + 1
                        ' Grouped by thousands with two decimals, so 1050.5 becomes "1,050.50" in
                        ' a culture with comma grouping and a dot decimal.
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'densita relativa misc combustibili - aria
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'densita fumi
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).rom, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).rom, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'velocita fumi
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).wm, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).wm, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'reynolds
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Re, "0,000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Re, "0,000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")


                        i = i + 1
                        'psi liscio
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).NU, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).NU, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'alfai
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).alfa_i, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).alfa_i, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'alfaa
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).alfa_a, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).alfa_a, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'k
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).k, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).k, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'KK
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).KK, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).KK, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'temperatura
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Te, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Te, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TM
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TOO
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(0).Too, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(2).Too, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                    ' Same seventeen rows as "Tab_ris_can" but from entries 1 and 3. Three more
                    ' rows follow for Tiob, Tirb and Tp, making twenty rows, 2 to 21.
                    Case "Tab_ris_cam".ToUpper
                        tx.InputPosition = New InputPosition(curCampo.Start)

                        Dim ta_d As Table
                        ' The table is again the one at the input position just set to this
                        ' field's start.
                        ta_d = tx.Tables.GetItem()

                        'descrizione
                        Dim i As Integer
                        i = 2
                        Dim j As Integer
                        j = 0

                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).eta, "0.000E0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).lambda, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")


                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Cp, "0,000.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'densita relativa misc combustibili - aria
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Pr, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'densita fumi
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).rom, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).rom, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'velocita fumi
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).wm, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).wm, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'reynolds
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Re, "0,000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Re, "0,000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Psi, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")


                        i = i + 1
                        'psi liscio
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).NU, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).NU, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'alfai
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).alfa_i, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).alfa_i, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'alfaa
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).alfa_a, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).alfa_a, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'k
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).k, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).k, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'KK
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).KK, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).KK, "0.00"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")
                        i = i + 1
                        'temperatura
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Te, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Te, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TM
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Tm, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TOO
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Too, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Too, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TIOB
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Tiob, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Tiob, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        ' Each column of the Tirb row is checked on its own. A zero Tirb in entry
                        ' 1 gives "--" in column 3 while column 5 can still show entry 3's value,
                        ' and the reverse also holds.
                        i = i + 1
                        'TIRB
                        If _risultati(1).Tirb = 0 Then ScriviCella_TabelleVariabili(tx, ta_d, i, 3, "--") Else ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Tirb, "0.0"))

                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")

                        If _risultati(3).Tirb = 0 Then ScriviCella_TabelleVariabili(tx, ta_d, i, 5, "--") Else ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Tirb, "0.0"))

                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                        i = i + 1
                        'TP
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 3, Format(_risultati(1).Tp, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 4, "--")
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 5, Format(_risultati(3).Tp, "0.0"))
                        ScriviCella_TabelleVariabili(tx, ta_d, i, 6, "--")

                End Select

            Next
            'FINE DELLA MAIL MERGE

            Aggiungi_Intestazione_PieDiPagina(tx, True, "")

            ' Header and footer are added just before saving, after every field is handled, so
            ' they are part of the written file. The save goes to the path fixed in the
            ' constructor, which nomeFileFinale returns.
            SalvaDOC(tx, _nomeFileFinale)

            ' Releases the control created at the start of Stampa. Under the error handler this
            ' line still runs even when an earlier step failed.
            tx.Dispose()
        End Sub
    End Class

End Namespace

' Fills a report template with values from a list of calculation results and saves it under a
' fixed file name in a given temporary folder. The constructor stores the result list, the chapter
' label and the folder, and it fixes both the template path and the output path. Stampa then loads
' the template into an off-screen TX Text Control and walks its application fields. For each
' recognised key it writes formatted numbers, or SI/NO comparison outcomes, into the table at that
' field's position. Results are read by fixed list index: the comparison tables pair an entry with
' the one before it (1 with 0, 5 with 4, 9 with 8, 11 with 10), and the data tables print the even
' entries 0, 4, 2, 6 or the odd entries 1, 5, 3, 7 across columns 3 to 6. Both methods use On
' Error Resume Next, so a failing statement is skipped rather than stopping the report.
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.CanneFumarie
''' <summary>
''' Holds no results of its own. Every printed value is read by position from the list handed to the
''' constructor, so the caller has to supply the entries in the order the tables below expect, up to
''' index 11.
''' </summary>
Public Class RelazioneCamino4coass_PerStampa

    ''' <summary>
    ''' Chapter label written into the field keyed ncap; the constructor turns an empty argument
    ''' into "1".
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Folder that receives the finished document; the constructor combines it with a fixed file
    ''' name.
    ''' </summary>
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Calculation results read by index in Stampa. The highest index read is 11, so with fewer
    ''' than twelve entries the statements that read past the end fail and are skipped under On
    ''' Error Resume Next.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Full template path. The constructor fills it from nomeTemplate, so the empty initial value
    ''' is replaced before Stampa reads it.
    ''' </summary>
    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Output path set by the constructor and exposed through nomeFileFinale; SalvaDOC writes to it
    ''' at the end of Stampa.
    ''' </summary>
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali

    ''' <summary>
    ''' Returns the path Stampa saves to. The path is fixed once the constructor has run, so it can
    ''' be read even before the file exists.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' Builds the template path on every call from Programma.Folder_Templates and a fixed .docx
    ''' name; the constructor calls it once and keeps the result in _nomeTemplate.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Programma.Folder_Templates, "CAMINI_Relazione4coass.docx")
    End Function
    ''' <summary>
    ''' Only stores inputs and derives paths. Nothing is read from the results yet, so an incomplete
    ''' list is not detected here but only when Stampa indexes it.
    ''' </summary>
    Public Sub New(cartellaTEMP As String, ByVal risultati As List(Of cl_calcola_risultati), datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        ' Errors in the assignments below are skipped. For instance, a Nothing cartellaTEMP makes
        ' Path.Combine throw, and _nomeFileFinale then stays Nothing instead of the constructor
        ' raising.
        On Error Resume Next
        _risultati = risultati
        ' Defaults the chapter so the ncap field gets a label even when none is given. Omitting
        ' capitolo gives p_Capitolo = "1", while capitolo = "3" is kept. Nothing also compares
        ' equal to "" in Visual Basic, so a Nothing argument becomes "1" as well.
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP
        ' Resolves the template once here, so Stampa loads whatever path was current when the
        ' object was built.
        _nomeTemplate = nomeTemplate()
        ' The output name is fixed, so every instance built with the same folder targets the same
        ' file. The extension is .doc while the template is .docx.
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")
    End Sub



    ''' <summary>
    ''' Produces the document in four phases: load the template, fill the fields by key, add the
    ''' header and footer, then save and release the control.
    ''' </summary>
    Public Sub Stampa()
        ' With Resume Next, a failing template load, a missing table or an out-of-range result
        ' index does not stop the method. The remaining statements still run, and SalvaDOC is
        ' still called with whatever was filled.
        On Error Resume Next

        ' The control is used only in memory: it is created, loaded, edited, saved and disposed
        ' within this method, never placed on a form.
        Dim TextControl As New TXTextControl.TextControl

        ' Forces creation of the control's window handle, which a Windows Forms control otherwise
        ' gets only when it is placed on a form; all loading and editing below run on this created
        ' control.
        TextControl.CreateControl()
        ' After this call, the application fields enumerated below are those of the template.
        CaricaFile(TextControl, _nomeTemplate, False)

        Dim elencoTREEVIEWNODEtesti As New List(Of TreeNode)
        Dim elencoTREEVIEWNODEimg As New List(Of TreeNode)

        Dim n_stampati As Integer = 0

        Dim primolibero As Boolean = False

        ' Each application field in the template is visited once. A field whose key matches no
        ' Case is left untouched. A key present in several fields is processed once per field,
        ' each time on the table at that field.
        For Each field As TXTextControl.ApplicationField In TextControl.ApplicationFields
            ' Keys are compared in upper case on both sides, so the template may spell them with
            ' any casing: a parameter "TAB_RIS_VERA" or "tab_ris_vera" matches the same Case. Only
            ' the first parameter is used as the key.
            Select Case field.Parameters(0).ToUpper
                ' Plain text field: its text becomes the chapter label, for example "1" by
                ' default.
                Case "ncap".ToUpper
                    field.Text = p_Capitolo

                ' Comparison table with four rows starting at row 2, reading entries 0, 1, 8 and
                ' 9. Column 2 shows the two values joined by the operator. Column 4 shows SI when
                ' the comparison holds and NO otherwise.
                Case "Tab_ris_vera".ToUpper
                    ' Moving the input position to the field start makes the parameterless
                    ' Tables.GetItem return the table at that position, so the field has to sit
                    ' inside the table it fills.
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    ' Rows are written from 2 downward, so row 1 of the template table is not
                    ' touched.
                    riga = 2
                    colonna = 0
                    ' Worked example: PZO of entry 1 = 12.34 and PZOE of entry 0 = 15 give the
                    ' text "12.3<=15.0". Format uses the current culture's decimal separator, so
                    ' Italian settings print "12,3<=15,0".
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(0).PZOE, "0.0"))
                    ' The SI/NO test uses the unrounded values, so the two cells can seem to
                    ' disagree: 15.04 against 15.01 prints "15.0<=15.0", yet column 4 shows NO.
                    ' IIf evaluates both branches, which has no effect here since both are
                    ' literals.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(1).PZO <= _risultati(0).PZOE, "SI", "NO"))
                    riga += 1
                    ' The right-hand side comes from three fields of entry 1: PZexcess minus the
                    ' sum of PRB and PHB. For example, 40 - (10 + 5) = 25 prints "25.0". The same
                    ' expression is computed again for the SI/NO test.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(1).PZexcess - (_risultati(1).PRB + _risultati(1).PHB), "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(1).PZO <= _risultati(1).PZexcess - (_risultati(1).PRB + _risultati(1).PHB), "SI", "NO"))

                    riga += 1
                    ' Both sides mix entries. The left adds PF of entry 0 to PZO of entry 1, and
                    ' the right subtracts PB of entry 0 from its PZVexcess. For example, 12 + 3 =
                    ' 15 against 30 - 10 = 20 prints "15.0<=20.0" and SI.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(1).PZO + _risultati(0).PF, "0.0") & "<=" & Format(_risultati(0).PZVexcess - _risultati(0).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(1).PZO + _risultati(0).PF <= _risultati(0).PZVexcess - _risultati(0).PB, "SI", "NO"))

                    riga += 1
                    ' A PWOmin of exactly 0 in entry 9 turns the fourth row into dashes in both
                    ' cells instead of a comparison. Any non-zero value, even a tiny one, prints
                    ' the comparison of entry 9 with entry 8.
                    If _risultati(9).PWOmin = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, "--")
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, "--")
                    Else
                        ' This row reverses the operator to >=. For example, PZOmin 8.0 against
                        ' PZOEmin 6.5 prints "8.0>=6.5" and SI.
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(9).PZOmin, "0.0") & ">=" & Format(_risultati(8).PZOEmin, "0.0"))
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(9).PZOmin >= _risultati(8).PZOEmin, "SI", "NO"))
                    End If

                ' Same layout and rules as Tab_ris_vera, but the first three rows use entries 4
                ' and 5 and the fourth row uses entries 10 and 11; index 11 is the highest the
                ' method reads.
                Case "Tab_ris_verb".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' Worked example: PZO of entry 5 = 9.96 and PZOE of entry 4 = 10 print
                    ' "10.0<=10.0" and SI, since 9.96 <= 10 holds on the raw values.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(5).PZO, "0.0") & "<=" & Format(_risultati(4).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(5).PZO <= _risultati(4).PZOE, "SI", "NO"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(5).PZO, "0.0") & "<=" & Format(_risultati(5).PZexcess - (_risultati(5).PRB + _risultati(5).PHB), "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(5).PZO <= _risultati(5).PZexcess - (_risultati(5).PRB + _risultati(5).PHB), "SI", "NO"))

                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(5).PZO + _risultati(4).PF, "0.0") & "<=" & Format(_risultati(4).PZVexcess - _risultati(4).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(5).PZO + _risultati(4).PF <= _risultati(4).PZVexcess - _risultati(4).PB, "SI", "NO"))

                    riga += 1
                    ' Dash rule as in the first comparison table, here keyed on PWOmin of entry
                    ' 11.
                    If _risultati(11).PWOmin = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, "--")
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(11).PZOmin, "0.0") & ">=" & Format(_risultati(10).PZOEmin, "0.0"))
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(11).PZOmin >= _risultati(10).PZOEmin, "SI", "NO"))
                    End If

                ' Two-row table for entry 3 alone. Row 2 compares Tiob with TG, and row 3 compares
                ' Tirb with TG, both with >=.
                Case "Tab_ris_verc".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' For example, Tiob 120.26 and TG 55 print "120.3>=55.0" and SI.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))
                    riga += 1
                    ' A Tirb of exactly 0 prints dashes in row 3 instead of comparing, so a zero
                    ' never produces a NO in that row.
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, "--")
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                    End If


                ' Same two rows and dash rule as Tab_ris_verc, but every value comes from entry 7.
                Case "Tab_ris_verd".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(7).Tiob, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(7).Tiob >= _risultati(7).TG, "SI", "NO"))
                    riga += 1
                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, "--")
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 2, Format(_risultati(7).Tirb, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, IIf(_risultati(7).Tirb >= _risultati(7).TG, "SI", "NO"))
                    End If

                ' The data tables from here on write columns 3 to 6 in the fixed entry order 0, 4,
                ' 2, 6, so column 4 holds entry 4 and column 5 holds entry 2. Changing the list
                ' order without changing these indices would swap columns.
                Case "Tab_ris_par".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' R is printed with two decimals, so 0.456 prints "0.46"; the other rows of
                    ' this table use their own precision.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).R, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).R, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).R, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).R, "0.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).TL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).TL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).TL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).TL, "0.0"))
                    riga += 1
                    ' The "0,000.0" pattern adds group separators and requires at least four
                    ' integer digits. Under an invariant culture, 101325 prints "101,325.0" and
                    ' 980.4 prints "0,980.4".
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PL, "0,000.0"))
                    riga += 1
                    ' Three decimals here, so 1.2049 prints "1.205".
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).roL, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).roL, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).roL, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).roL, "0.000"))

                ' Three rows for the same even entries 0, 4, 2, 6 in columns 3 to 6, one decimal
                ' each.
                Case "Tab_ris_pre".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' Each value is written cell by cell through ScriviCella_TabelleVariabili with
                    ' the same control and table, so each row is filled left to right in columns
                    ' 3, 4, 5 and 6.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PWO, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PLL, "0.0"))

                ' Six rows for the even entries, in the fixed order PE, PG, PRR, PH, PF, PZOE.
                ' Rows are placed purely by position, so inserting a row in the template below row
                ' 2 shifts which value lands beside which label.
                Case "Tab_ris_precan".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' Row 2 starts with PE, and each riga += 1 below moves one row down, ending at
                    ' row 7 with PZOE.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PE, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PG, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PRR, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PH, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PF, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PZOE, "0.0"))

                ' Two rows, PRB then PHB, for the even entries. These are the same fields that
                ' enter the PZexcess expression in the comparison tables, where they are taken
                ' from the odd entries.
                Case "Tab_ris_precanaria".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PRB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PHB, "0.0"))

                ' Counterpart of Tab_ris_precan for the odd entries 1, 5, 3, 7, with five rows
                ' instead of six: the last row is PZO where the even table has PF and PZOE.
                Case "Tab_ris_precam".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' Column order 1, 5, 3, 7 is the even order shifted by one, so each column
                    ' here holds the partner of the same column in Tab_ris_precan.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PE, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PG, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PRR, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PH, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PZO, "0.0"))

                ' Odd-entry counterpart of Tab_ris_precanaria: PRB in row 2 and PHB in row 3, for
                ' entries 1, 5, 3, 7.
                Case "Tab_ris_precamaria".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PRB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PRB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PHB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PHB, "0.0"))

                ' Sixteen rows for the even entries, rows 2 to 17, from eta down to ToB, each row
                ' with its own number format.
                Case "Tab_ris_can".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    TextControl.Selection.FontName = "Arial"
                    riga = 2
                    colonna = 0
                    ' Scientific format "0.000E0": 0.0000181 prints "1.810E-5", with no padding on
                    ' the exponent.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).eta, "0.000E0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).lambda, "0.000"))
                    riga += 1
                    ' Cp uses "0,000.00". Under an invariant culture, 1005.7 prints "1,005.70" and
                    ' 950 prints "0,950.00".
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Cp, "0,000.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Pr, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).rom, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).wm, "0.00"))
                    riga += 1
                    ' Integer with group separators and at least four digits. For example, 23456.7
                    ' rounds and prints "23,457", and 850 prints "0,850".
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Re, "0,000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Psi, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).PsiLiscio, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).NU, "0.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Te, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Tm, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).Too, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).TeB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).TmB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(0).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(4).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(2).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(6).ToB, "0.0"))

                ' Odd-entry version of Tab_ris_can. It has the same sixteen rows followed by Tiob,
                ' Tirb and Tp, so it fills rows 2 to 20.
                Case "Tab_ris_cam".ToUpper
                    TextControl.InputPosition = New TXTextControl.InputPosition(field.Start)
                    Dim oTable As TXTextControl.Table = TextControl.Tables.GetItem()
                    Dim riga, colonna As Integer
                    riga = 2
                    colonna = 0
                    ' Columns 3 to 6 take entries 1, 5, 3, 7, the odd partners of the even entries
                    ' shown in Tab_ris_can.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).eta, "0.000E0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).lambda, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Cp, "0,000.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Pr, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).rom, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).wm, "0.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Re, "0,000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Psi, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).PsiLiscio, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).NU, "0.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Te, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Tm, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Too, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).TeB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).TeB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).TmB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).TmB, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).ToB, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).ToB, "0.0"))
                    riga += 1
                    ' Tiob is always printed. Only the next row, Tirb, applies the zero-to-dash
                    ' rule.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Tiob, "0.0"))
                    riga += 1
                    ' Tirb is checked per column, so a zero in one entry prints dashes only in
                    ' that entry's cell. For example, entry 5 at 0 with the others non-zero gives
                    ' "--" in column 4 alone.
                    If _risultati(1).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Tirb, "0.0"))
                    End If
                    If _risultati(5).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Tirb, "0.0"))
                    End If
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Tirb, "0.0"))
                    End If
                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, "--")
                    Else
                        ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Tirb, "0.0"))
                    End If
                    riga += 1
                    ' Tp fills row 20, the last row written in this table.
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 3, Format(_risultati(1).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 4, Format(_risultati(5).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 5, Format(_risultati(3).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(TextControl, oTable, riga, 6, Format(_risultati(7).Tp, "0.0"))

            End Select
        Next


        ' Header and footer are added after every field has been filled and before saving, so they
        ' are part of the saved file.
        Aggiungi_Intestazione_PieDiPagina(TextControl, True, "")
        ' Writes the filled document to the path fixed by the constructor, the same one
        ' nomeFileFinale returns.
        SalvaDOC(TextControl, _nomeFileFinale)
        ' Releases the control created at the start. This happens after saving because the edited
        ' document exists only inside the control until it is written.
        TextControl.Dispose()
    End Sub


End Class
End Namespace

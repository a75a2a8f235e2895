' Fills a document template with values from a list of calculation results and saves the finished
' document into a temporary folder. The constructor stores the results and chapter number and
' works out the template and output paths. Stampa must then be called: it loads the template into
' an off-screen TX Text Control, walks the template's application fields, and for each recognised
' field name either replaces the field text or finds the table at that field and writes formatted
' values into fixed rows and columns. It then adds header and footer, saves to the path exposed by
' nomeFileFinale, and disposes the control. Results are read only by position, up to index 11, and
' under On Error Resume Next a failing statement is skipped rather than stopping the report.
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports TERMOLOG.ArchiviUI.CtrDatiGeneraliConObj

Namespace TERMOLOG.CanneFumarie
''' <summary>
''' Used in three steps: construct it with the results and folders, call Stampa, then read
''' nomeFileFinale for the path of the saved document.
''' </summary>
Public Class RelazioneCamino4_PerStampa
    ''' <summary>
    ''' Chapter number written into the template's ncap field; the constructor turns an empty value
    ''' into "1".
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Folder that receives the finished document; the constructor combines it with a fixed file
    ''' name.
    ''' </summary>
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Results read purely by position: the par, pre, precan and can tables use entries 0, 4, 2 and
    ''' 6, the precam and cam tables use 1, 5, 3 and 7, and only the minimum checks of the first two
    ''' verification tables reach 8 to 11.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Full template path; the constructor replaces the empty initial value with the result of
    ''' nomeTemplate().
    ''' </summary>
    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Path of the output document, fixed in the constructor and used by Stampa when saving.
    ''' </summary>
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ''' <summary>
    ''' The path is known from construction, but the document is written there only by Stampa's
    ''' SalvaDOC call, so read it after Stampa has run.
    ''' </summary>
    ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' Combines Programma.Folder_Templates with a fixed .docx name; the constructor stores the
    ''' result in _nomeTemplate.
    ''' </summary>
    Function nomeTemplate() As String
        Return IO.Path.Combine(Programma.Folder_Templates, "CAMINI_Relazione4.docx")
    End Function

    ''' <summary>
    ''' Stores the inputs and derives both paths without opening or checking any file; the template
    ''' is first read in Stampa.
    ''' </summary>
    Sub New(ByVal cartellaTEMP As String, risultati As List(Of cl_calcola_risultati), datigenerali As ctrDatiGenerali, Optional capitolo As String = "")
        ' Any statement that raises an error is skipped and construction goes on, so New never
        ' throws; a failing step leaves its field at its default value.
        On Error Resume Next
        _risultati = risultati
        ' An omitted or empty chapter becomes "1", e.g. capitolo "" fills ncap with 1, while "3"
        ' is kept as it is.
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        ' The output name is fixed, so every run into the same folder targets the same file, e.g.
        ' folder T gives T\CAMINI_Relazione4.doc.
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")
    End Sub
    ''' <summary>
    ''' Works in an order that matters: load the template, fill its fields, add header and footer,
    ''' save, dispose. Fields are handled in the order ApplicationFields returns them, and each
    ''' recognised name writes only into the table found at its own position.
    ''' </summary>
    Sub Stampa()
        ' From here a failing statement is skipped and the next one runs, e.g. a missing result
        ' index only drops the cell being written, and the save and Dispose at the end are still
        ' attempted.
        On Error Resume Next

        ' The control is built in code instead of on a form; CreateControl gives it a window
        ' handle so it can load and edit a document off screen.
        Dim ee As New TXTextControl.TextControl
        ee.CreateControl()

        ' The template has to be loaded before the loop, since the fields and tables enumerated
        ' below come from it.
        CaricaFile(ee, _nomeTemplate, False)

        Dim l As New List(Of TreeNode)
        Dim l_libero As New List(Of TreeNode)
        Dim indice As Integer = 0
        Dim vasca_trattata As Boolean = False

        ' Each application field in the template marks one spot to fill; a field whose name
        ' matches no Case falls through the Select and stays as the template had it.
        For Each Tf As ApplicationField In ee.ApplicationFields
            ' The field name is the first parameter; both sides are upper-cased, so matching
            ' ignores case, e.g. a field named tab_ris_VERA still selects the Tab_ris_vera branch.
            Select Case Tf.Parameters(0).ToUpper
                Case "ncap".ToUpper
                    ' The chapter field is the only case that replaces the field's own text
                    ' instead of filling a table.
                    Tf.Text = p_Capitolo
                Case "Tab_ris_vera".ToUpper
                    ' Moving the input position to the field start places it inside the table
                    ' holding the field; GetItem with no argument then returns the table at the
                    ' current input position, so this order is required for the right table to be
                    ' filled.
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    ' Rows start at 2, leaving the first row to the template; each check takes one
                    ' row, with column 2 getting the comparison text and column 4 its SI or NO
                    ' verdict.
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0

                    ' The comparison text shows both sides at one decimal with the operator
                    ' between them, e.g. PZO 12.34 of entry 1 and PZOE 15 of entry 0 print as
                    ' "12.3<=15.0".
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(0).PZOE, "0.0"))
                    ' The verdict compares the unrounded values, so it follows the exact numbers
                    ' rather than the printed ones, e.g. 15.04 against 15.01 prints "15.0<=15.0"
                    ' and writes NO. IIf evaluates both branches, which only costs two string
                    ' literals here.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(1).PZO <= _risultati(0).PZOE, "SI", "NO"))
                    riga += 1
                    ' The second check keeps PZO of entry 1 on the left but takes the limit from
                    ' PZexcess of the same entry 1, not from entry 0.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(1).PZO, "0.0") & "<=" & Format(_risultati(1).PZexcess, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(1).PZO <= _risultati(1).PZexcess, "SI", "NO"))
                    riga += 1
                    ' The left side sums two entries: PZO of entry 1 plus PF of entry 0, e.g. 12.3
                    ' + 4.5 prints 16.8 and is compared with PZVexcess of entry 0.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(1).PZO + _risultati(0).PF, "0.0") & "<=" & Format(_risultati(0).PZVexcess, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(1).PZO + _risultati(0).PF <= _risultati(0).PZVexcess, "SI", "NO"))
                    riga += 1
                    ' The minimum check is shown only when PWOmin of entry 9 is not exactly 0; at
                    ' 0 both cells of the row get "--". Any other value, negative included, takes
                    ' the Else branch.
                    If _risultati(9).PWOmin = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, "--")
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, "--")
                    Else
                        ' This row uses >=, so SI means entry 9 reaches or passes the entry 8
                        ' limit, e.g. 3.0 against 2.5 prints "3.0>=2.5" with SI.
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(9).PZOmin, "0.0") & ">=" & Format(_risultati(8).PZOEmin, "0.0"))
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(9).PZOmin >= _risultati(8).PZOEmin, "SI", "NO"))
                    End If
                ' Same four rows as Tab_ris_vera shifted by four entries: 5 and 4 replace 1 and 0,
                ' and 11 and 10 replace 9 and 8.
                Case "Tab_ris_verb".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(5).PZO, "0.0") & "<=" & Format(_risultati(4).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(5).PZO <= _risultati(4).PZOE, "SI", "NO"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(5).PZO, "0.0") & "<=" & Format(_risultati(5).PZexcess, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(5).PZO <= _risultati(5).PZexcess, "SI", "NO"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(5).PZO + _risultati(4).PF, "0.0") & "<=" & Format(_risultati(4).PZVexcess, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(5).PZO + _risultati(4).PF <= _risultati(4).PZVexcess, "SI", "NO"))
                    riga += 1
                    ' Whether this row shows dashes depends on PWOmin of entry 11, while the
                    ' printed values come from PZOmin of 11 and PZOEmin of 10.
                    If _risultati(11).PWOmin = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, "--")
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(11).PZOmin, "0.0") & ">=" & Format(_risultati(10).PZOEmin, "0.0"))
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(11).PZOmin >= _risultati(10).PZOEmin, "SI", "NO"))
                    End If
                ' Two-row check on entry 3 alone: Tiob and then Tirb are each compared with the
                ' same TG using >=.
                Case "Tab_ris_verc".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0

                    ' The first row does not depend on any zero test, e.g. Tiob 120 and TG 110
                    ' give "120.0>=110.0" and SI.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))

                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))
                    riga += 1

                    ' A Tirb of exactly 0 turns both cells of the second row into "--"; any other
                    ' value prints the comparison.
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, "--")
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))

                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                    End If
                ' Same two rows as Tab_ris_verc, read from entry 7 instead of 3.
                Case "Tab_ris_verd".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0

                    ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(7).Tiob, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))

                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(7).Tiob >= _risultati(7).TG, "SI", "NO"))
                    riga += 1

                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, "--")
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 2, Format(_risultati(7).Tirb, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))

                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, IIf(_risultati(7).Tirb >= _risultati(7).TG, "SI", "NO"))

                    End If
                ' Columns 3 to 6 take entries 0, 4, 2 and 6 in that order, so the column order is
                ' not the index order; rows run R, TL, PL and roL.
                Case "Tab_ris_par".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0


                    ' R is shown with two decimals, e.g. 0.456 becomes 0.46.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).R, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).R, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).R, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).R, "0.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).TL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).TL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).TL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).TL, "0.0"))
                    riga += 1
                    ' The pattern 0,000.0 adds a group separator and forces at least four integer
                    ' digits, e.g. 1234.56 gives 1,234.6 and 98.7 gives 0,098.7; the separator
                    ' characters printed follow the current culture.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PL, "0,000.0"))

                    riga += 1
                    ' roL uses three decimals, e.g. 1.2346 becomes 1.235.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).roL, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).roL, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).roL, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).roL, "0.000"))

                ' Same column layout as Tab_ris_par, entries 0, 4, 2 and 6, with three rows PWO,
                ' PB and PLL at one decimal each.
                Case "Tab_ris_pre".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0


                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PWO, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PB, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PB, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PB, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PB, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PLL, "0.0"))
                ' Six rows for entries 0, 4, 2 and 6: PE, PG, PRR, PH, PF and PZOE at one decimal
                ' each, so the template table needs rows 2 to 7.
                Case "Tab_ris_precan".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0


                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PE, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PG, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PRR, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PH, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PF, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PF, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PF, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PF, "0.0"))
                    riga += 1
                    ' PF and PZOE of entries 0 and 4 listed here are the same values used in the
                    ' checks of Tab_ris_vera and Tab_ris_verb.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PZOE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PZOE, "0.0"))

                ' Counterpart of Tab_ris_precan for entries 1, 5, 3 and 7, with five rows that end
                ' in PZO instead of PF and PZOE.
                Case "Tab_ris_precam".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0


                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PE, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PE, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PG, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PG, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PRR, "0.0"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PH, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PH, "0.0"))
                    riga += 1
                    ' PZO of entries 1 and 5 in this row is the left-hand side of the Tab_ris_vera
                    ' and Tab_ris_verb checks.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PZO, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PZO, "0.0"))

                ' Seventeen rows, 2 to 18, for entries 0, 4, 2 and 6, each row one property with
                ' its own format; the row counter only grows, so rows added here must also exist
                ' in the template table.
                Case "Tab_ris_can".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    ee.Selection.FontName = "Arial"
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0


                    ' eta uses scientific notation with three mantissa decimals, e.g. 0.0000185
                    ' becomes 1.850E-5; positive exponents print without a sign.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).eta, "0.000E0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).lambda, "0.000"))

                    riga += 1
                    ' Cp uses the grouped pattern with two decimals, e.g. 1005.3 gives 1,005.30.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Cp, "0,000.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Pr, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).rom, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).wm, "0.00"))

                    riga += 1
                    ' Re is rounded to a whole number with grouping and at least four digits, e.g.
                    ' 23456.7 gives 23,457.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Re, "0,000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Psi, "0.000"))
                    'rugosita canna liscia
                    riga += 1
                    ' Each column gets both a Psi row and a PsiLiscio row for the same entry, at
                    ' three decimals each.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).PsiLiscio, "0.000"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).NU, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).alfa_i, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).alfa_a, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).k, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).KK, "0.00"))

                    riga += 1
                    ' Te, Tm and Too close this table at one decimal each, landing in rows 16, 17
                    ' and 18.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Te, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Tm, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(0).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(4).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(2).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(6).Too, "0.0"))


                ' Counterpart of Tab_ris_can for entries 1, 5, 3 and 7, with three extra rows,
                ' Tiob, Tirb and Tp, that take it to row 21.
                Case "Tab_ris_cam".ToUpper
                    ee.InputPosition = New InputPosition(Tf.Start)
                    Dim tab = ee.Tables.GetItem
                    Dim riga As Integer = 2
                    Dim colonna As Integer = 0
                    ' Column order again differs from index order: column 3 is entry 1, column 4
                    ' entry 5, column 5 entry 3, column 6 entry 7.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).eta, "0.000E0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).lambda, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Cp, "0,000.00"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Pr, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).rom, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).rom, "0.000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).wm, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).wm, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Re, "0,000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Re, "0,000"))
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Psi, "0.000"))
                    'rugosita canna liscia
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).PsiLiscio, "0.000"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).NU, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).NU, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).alfa_i, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).alfa_a, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).k, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).k, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).KK, "0.00"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).KK, "0.00"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Te, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Te, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Tm, "0.0"))

                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Too, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Too, "0.0"))

                    ' Tiob is written for every entry without any test; only the Tirb row below
                    ' checks for zero.
                    riga += 1
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Tiob, "0.0"))

                    riga += 1
                    ' Each column tests its own entry, so a 0 dashes only that column, e.g. Tirb 0
                    ' for entry 5 puts "--" in column 4 while columns 3, 5 and 6 show numbers.
                    If _risultati(1).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 3, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Tirb, "0.0"))
                    End If
                    If _risultati(5).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Tirb, "0.0"))
                    End If
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 5, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Tirb, "0.0"))
                    End If
                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(ee, tab, riga, 6, "--")
                    Else
                        ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Tirb, "0.0"))
                    End If
                    riga += 1
                    ' Tp fills the last row, row 21, counting from the starting row 2.
                    ScriviCella_TabelleVariabili(ee, tab, riga, 3, Format(_risultati(1).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 4, Format(_risultati(5).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 5, Format(_risultati(3).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(ee, tab, riga, 6, Format(_risultati(7).Tp, "0.0"))

            End Select
        Next

        ' Runs after the field loop and before SalvaDOC, so whatever it adds is part of the saved
        ' document.
        Aggiungi_Intestazione_PieDiPagina(ee, True, "")

        ' Writes the filled document to the path that nomeFileFinale returns.
        SalvaDOC(ee, _nomeFileFinale)

        ' Releases the off-screen control created at the start; with errors skipped statement by
        ' statement, this line is still reached after earlier steps fail.
        ee.Dispose()
    End Sub
End Class
End Namespace

' Fills a report template with results already computed elsewhere and saves it as a document in a
' temporary folder. The constructor stores the result list, the chapter label and the temp folder,
' and fixes both the template path and the output path. Stampa loads the template into a
' windowless TX Text Control and walks its application fields. Each field's first parameter
' selects an action: write the chapter label, or find the table that holds the field and fill its
' cells from fixed entries of the result list. It then adds page furniture and saves. Callers
' construct, call Stampa, and then read nomeFileFinale.
Namespace TERMOLOG.CanneFumarie
''' <summary>
''' Stampa builds a fresh control from the template on every call and writes to the same path fixed
''' in the constructor, so calling it again rebuilds the whole document rather than appending to it.
''' </summary>
Public Class RelazioneCaminoNeg2Coass

    ''' <summary>
    ''' Never empty once the constructor has run, because both "" and Nothing are replaced by "1";
    ''' Stampa writes it verbatim into every "ncap" field.
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Only used to build the output path; Stampa never reads it directly.
    ''' </summary>
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Read only by fixed index: entries 0 and 2 feed one group of tables, 1 and 3 another, and 8
    ''' and 9 one check row. A list shorter than ten entries makes the affected statements fail, and
    ''' On Error Resume Next skips them.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Starts empty and is overwritten in the constructor with the result of nomeTemplate, so
    ''' Stampa never sees the initial "".
    ''' </summary>
    Dim _nomeTemplate As String = ""
    ''' <summary>
    ''' Built from the temp folder and a fixed file name, so every instance given the same folder
    ''' targets the same file.
    ''' </summary>
    Dim _nomeFileFinale As String
    ''' <summary>
    ''' Available right after construction, because the path is fixed there, but the file at that
    ''' path is written only by Stampa.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    Private _datigenerali As ctrDatiGenerali

    ''' <summary>
    ''' The folder comes from Strumenti.Programma.Folder_Templates and the file name is fixed. The
    ''' constructor calls this once and caches the result, so a later change of that folder does not
    ''' affect an instance that already exists.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_RelazioneNeg4coass.docx")
    End Function

    ''' <summary>
    ''' capitolo is optional and defaults to "", which the body turns into "1". The risultati list
    ''' is stored by reference and not copied, so changes the caller makes to it before Stampa runs
    ''' show up in the report.
    ''' </summary>
    Public Sub New(ByVal cartellaTEMP As String, ByVal risultati As List(Of cl_calcola_risultati), ByVal datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        ' With Resume Next, any failing statement here is skipped silently. For example, if
        ' Path.Combine rejects a Nothing folder, _nomeFileFinale stays Nothing and the object is
        ' still created.
        On Error Resume Next

        _risultati = risultati

        ' VB string equality treats Nothing as equal to "", so both an omitted argument and a
        ' Nothing argument end up as chapter "1".
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo

        p_cartellaTEMP = cartellaTEMP

        ' The template path is resolved here rather than in Stampa, so the folder lookup happens
        ' once per instance.
        _nomeTemplate = nomeTemplate()
        ' The output name is fixed, so a second report generated into the same temp folder targets
        ' the same file as the first.
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")

    End Sub

    ''' <summary>
    ''' Every step runs on one local control: load the template, fill the fields in document order,
    ''' add header and footer, save, dispose. Nothing is returned; the caller finds the result at
    ''' nomeFileFinale.
    ''' </summary>
    Public Sub Stampa()

        ' Any error, such as a missing result index, a field without parameters or a field outside
        ' a table, skips only the statement that raised it. Processing continues, and the document
        ' is still saved with those cells left as the template had them.
        On Error Resume Next

        ' The control is local and never shown; it exists only to load, edit and save the
        ' template.
        Dim tx As New TXTextControl.TextControl

        ' Creating the control's handle up front lets it load and edit text without being placed
        ' on a form.
        tx.CreateControl()

        StampaGenerica.CaricaFile(tx, _nomeTemplate, False)

        Dim collFun As New List(Of TreeNode)
        Dim collErr As New List(Of TreeNode)
        Dim nErr As Integer = 0
        Dim fErr As Boolean = False

        ' Fields are visited in the order the control exposes them. A field whose key matches no
        ' case below is left untouched, and one key can appear several times; each occurrence is
        ' filled the same way.
        For Each txApplicationField As TXTextControl.ApplicationField In tx.ApplicationFields

            ' The first parameter of each application field is the key that decides which block
            ' below runs.
            Dim Descrizioneconcartella As String = txApplicationField.Parameters(0)

            ' Both sides are upper-cased, so the match ignores case; "ncap", "NCAP" and "NCap" all
            ' select the chapter branch.
            Select Case Descrizioneconcartella.ToUpper
                Case "ncap".ToUpper
                    ' Replaces the field's text with the chapter label, for example "1" when the
                    ' constructor received no chapter.
                    txApplicationField.Text = p_Capitolo
                Case "Tab_ris_vera".ToUpper
                    ' Tables.GetItem with no argument returns the table at the current input
                    ' position. The caret must be moved to the field first; otherwise the wrong
                    ' table, or none, would be filled. The same step opens every table branch
                    ' below.
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_vera As TXTextControl.Table = tx.Tables.GetItem()

                    ' Sets the font at the caret before any cell is written. Every table branch
                    ' does this except Tab_ris_cam.
                    tx.Selection.FontName = "Arial"
                    ' Row indices passed to the cell writer start at 2 and grow by one per result
                    ' row; column 2 gets the compared values and column 4 the SI/NO outcome.
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    ' The cell shows both values rounded to one decimal, but the outcome in the
                    ' next line compares the unrounded values. For PZ 9.96 and PZE 10.0 the cell
                    ' reads "10.0>=10.0" while the outcome is NO.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PZE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 4, IIf(_risultati(1).PZ >= _risultati(0).PZE, "SI", "NO"))
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PRB + _risultati(0).PHB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 4, IIf(_risultati(1).PZ >= _risultati(0).PB, "SI", "NO"))
                    rr = rr + 1
                    ' A PZmax of exactly zero in entry 9 is treated as "no value", and both cells
                    ' get "--" instead of a comparison against entry 8. Any nonzero value,
                    ' negative included, takes the Else branch.
                    If _risultati(9).PZmax = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 2, "--")
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 4, "--")
                    Else
                        ' Here the check is "at most": for PZmax 4.2 and PZeMax 5.0 the cell reads
                        ' "4.2<=5.0" and the outcome is SI.
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 2, Format(_risultati(9).PZmax, "0.0") & "<=" & Format(_risultati(8).PZeMax, "0.0"))
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_vera, rr, 4, IIf(_risultati(9).PZmax <= _risultati(8).PZeMax, "SI", "NO"))
                    End If
                ' Reads no results; it fills three rows of columns 2 and 4 with "--" placeholders.
                Case "Tab_ris_verb".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_verb As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 2, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 4, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 2, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 4, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 2, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verb, rr, 4, "--")
                ' Uses only entry 3, comparing two of its temperatures against its own TG rather
                ' than across entries.
                Case "Tab_ris_verc".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_verc As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    ' For Tiob 131.47 and TG 120.0 this writes "131.5>=120.0" and SI; a Tiob equal
                    ' to TG also gives SI because the test is >=.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))
                    rr = rr + 1
                    ' A Tirb of exactly zero means there is no second check, and both cells show
                    ' "--"; otherwise the row mirrors the Tiob row above.
                    If _risultati(3).Tirb = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 2, "--")
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 4, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verc, rr, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                    End If
                ' Like Tab_ris_verb, this block reads no results: two rows of columns 2 and 4 get
                ' "--".
                Case "Tab_ris_verd".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_verd As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verd, rr, 2, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verd, rr, 4, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verd, rr, 2, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_verd, rr, 4, "--")
                ' The layout shared by the parameter tables: column 3 takes a value from entry 0,
                ' column 5 the same field from entry 2, and columns 4 and 6 always get "--". Rows
                ' start at index 2.
                Case "Tab_ris_par".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_par As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    ' "0.00" rounds to two decimals, so an R of 287.054 prints as "287.05", with
                    ' the current culture's decimal mark.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 3, Format(_risultati(0).R, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 5, Format(_risultati(2).R, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 3, Format(_risultati(0).TL, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 5, Format(_risultati(2).TL, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 6, "--")
                    rr = rr + 1
                    ' "0,000.0" pads to at least four integer digits with grouping. With comma
                    ' grouping and a dot decimal mark, 1234.56 prints as "1,234.6"; the separators
                    ' follow the current culture.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 3, Format(_risultati(0).PL, "0,000.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 5, Format(_risultati(2).PL, "0,000.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 6, "--")
                    rr = rr + 1
                    ' Three decimals are kept here because these values are small; 1.2049 prints
                    ' as "1.205".
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 3, Format(_risultati(0).roL, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 5, Format(_risultati(2).roL, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_par, rr, 6, "--")
                ' Two rows, PB then PLL, taken from entries 0 and 2 in columns 3 and 5.
                Case "Tab_ris_pre".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_pre As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 3, Format(_risultati(0).PB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 5, Format(_risultati(2).PB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 3, Format(_risultati(0).PLL, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 5, Format(_risultati(2).PLL, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_pre, rr, 6, "--")
                ' Six rows in fixed order, PE, PG, PRR, PH, PF and PZE, each from entries 0 and 2.
                ' The template's row labels must follow the same order, because nothing here
                ' checks them.
                Case "Tab_ris_precan".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_precan As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PG, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PG, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PRR, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PRR, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PH, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PH, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PF, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PF, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 3, Format(_risultati(0).PZE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 5, Format(_risultati(2).PZE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precan, rr, 6, "--")
                ' Two rows, PRB then PHB, from entries 0 and 2.
                Case "Tab_ris_precanaria".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_precanaria As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 3, Format(_risultati(0).PRB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 5, Format(_risultati(2).PRB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 3, Format(_risultati(0).PHB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 5, Format(_risultati(2).PHB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precanaria, rr, 6, "--")
                ' Same layout as Tab_ris_precan, but the values come from entries 1 and 3, and the
                ' five rows end with PZ instead of PF and PZE.
                Case "Tab_ris_precam".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_precam As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 3, Format(_risultati(1).PE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 5, Format(_risultati(3).PE, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 3, Format(_risultati(1).PG, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 5, Format(_risultati(3).PG, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 3, Format(_risultati(1).PRR, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 5, Format(_risultati(3).PRR, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 3, Format(_risultati(1).PH, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 5, Format(_risultati(3).PH, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 3, Format(_risultati(1).PZ, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 5, Format(_risultati(3).PZ, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precam, rr, 6, "--")
                ' Counterpart of Tab_ris_precanaria, reading entries 1 and 3 instead of 0 and 2.
                Case "Tab_ris_precamaria".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_precamaria As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 3, Format(_risultati(1).PRB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 5, Format(_risultati(3).PRB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 3, Format(_risultati(1).PHB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 5, Format(_risultati(3).PHB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_precamaria, rr, 6, "--")
                ' Sixteen rows, index 2 through 17, in fixed order from eta to ToB. Each row takes
                ' the named field from entry 0 into column 3 and from entry 2 into column 5.
                Case "Tab_ris_can".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_can As TXTextControl.Table = tx.Tables.GetItem()

                    tx.Selection.FontName = "Arial"
                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    ' Scientific format with three decimals, where the exponent shows a sign only
                    ' when negative: 0.0000182 prints as "1.820E-5".
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).eta, "0.000E0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).eta, "0.000E0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).lambda, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).lambda, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    ' Two decimals with at least four grouped integer digits; 1005.3 prints as
                    ' "1,005.30" where comma grouping and a dot decimal mark are used.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Cp, "0,000.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Cp, "0,000.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Pr, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Pr, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).rom, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).rom, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).wm, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).wm, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    ' No decimal places, so the value is rounded to a whole number: 12345.6 prints
                    ' as "12,346" with comma grouping.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Re, "0,000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Re, "0,000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Psi, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Psi, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).NU, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).NU, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Te, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Te, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Tm, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Tm, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).Too, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).Too, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).TeB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).TeB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).TmB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).TmB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 3, Format(_risultati(0).ToB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 5, Format(_risultati(2).ToB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_can, rr, 6, "--")
                ' Mirrors Tab_ris_can row for row but reads entries 1 and 3, then adds three more
                ' rows (Tiob, Tirb, Tp), for nineteen rows ending at index 20. Unlike the other
                ' table branches, it does not set the selection font first.
                Case "Tab_ris_cam".ToUpper
                    tx.InputPosition = New TXTextControl.InputPosition(txApplicationField.Start)
                    Dim Tab_ris_cam As TXTextControl.Table = tx.Tables.GetItem()

                    Dim rr As Integer = 2
                    Dim cc As Integer = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).eta, "0.000E0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).eta, "0.000E0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).lambda, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).lambda, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Cp, "0,000.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Cp, "0,000.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Pr, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Pr, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).rom, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).rom, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).wm, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).wm, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Re, "0,000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Re, "0,000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Psi, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Psi, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).NU, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).NU, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Te, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Te, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Tm, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Tm, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Too, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Too, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).TeB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).TeB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).TmB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).TmB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).ToB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).ToB, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    ' First of the three rows that only this table has; it takes Tiob from entries
                    ' 1 and 3.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Tiob, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Tiob, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    ' The zero test is made separately for each entry. Entry 1 may show "--" while
                    ' entry 3 shows a number, and columns 4 and 6 still get "--" either way.
                    If _risultati(1).Tirb = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Tirb, "0.0"))
                    End If
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    If _risultati(3).Tirb = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Tirb, "0.0"))
                    End If
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
                    rr = rr + 1
                    ' Last row written; the row index reaches 20 here.
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 3, Format(_risultati(1).Tp, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 4, "--")
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 5, Format(_risultati(3).Tp, "0.0"))
                    StampaGenerica.ScriviCella_TabelleVariabili(tx, Tab_ris_cam, rr, 6, "--")
            End Select

        Next

        ' Runs once, after all fields are filled and before saving, so it acts on the finished
        ' content.
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(tx, True, "")

        ' Writes to the path fixed in the constructor. Under Resume Next a failed save raises
        ' nothing to the caller, so the only sign is a missing or stale file at nomeFileFinale.
        StampaGenerica.SalvaDOC(tx, _nomeFileFinale)

        ' Disposing the control releases it; since earlier errors are skipped rather than thrown,
        ' this line is reached even when filling or saving failed.
        tx.Dispose()

    End Sub

End Class
End Namespace

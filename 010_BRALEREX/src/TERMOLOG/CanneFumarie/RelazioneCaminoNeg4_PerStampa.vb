' Fills a report template with chimney calculation results and saves the filled copy in a
' temporary folder. The constructor records the result list, the chapter number, the template path
' and the output path. Stampa then loads the template into an off-screen TX Text Control and walks
' its application fields. For each recognised field name it either replaces the field text or
' places the cursor on the field, finds the table around it and writes values into its rows.
' Results are read by fixed index from 0 to 11, so the list's order is a contract with whoever
' builds it. Finally the filled control goes to Aggiungi_Intestazione_PieDiPagina and SalvaDOC,
' which write to the path that nomeFileFinale exposes.
Imports Syncfusion.Windows.Forms

Imports System.IO
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie

''' <summary>
''' Used in three steps: construct it with the temporary folder and the result list, call Stampa,
''' then read nomeFileFinale to find the written document. Each Stampa call creates and disposes its
''' own text control, so no control outlives the call.
''' </summary>
Public Class RelazioneCaminoNeg4_PerStampa
    ''' <summary>
    ''' Chapter number written into every field whose first parameter is ncap. After construction it
    ''' is never empty, because an empty argument is replaced by "1".
    ''' </summary>
    Dim p_Capitolo As String
    ''' <summary>
    ''' Folder that receives the finished document; the constructor combines it with a fixed file
    ''' name.
    ''' </summary>
    Dim p_cartellaTEMP As String

    ''' <summary>
    ''' Stampa reads these results only by fixed index. Tab_ris_can, par, pre and precan read 0, 4,
    ''' 2 and 6. Tab_ris_cam and precam read 1, 5, 3 and 7. The verification tables pair 1 with 0, 5
    ''' with 4, 9 with 8 and 11 with 10, and read 3 and 7 on their own, so the list must hold at
    ''' least 12 entries in this order.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)

    ''' <summary>
    ''' Full template path, filled from nomeTemplate in the constructor. Stampa loads from this
    ''' stored value and does not call nomeTemplate again.
    ''' </summary>
    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Output path, set once in the constructor; nomeFileFinale returns this value.
    ''' </summary>
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali

    ''' <summary>
    ''' The path is available right after construction, before anything has been written. Callers
    ''' should open the file only after Stampa has returned.
    ''' </summary>
    ReadOnly Property nomeFileFinale As String
        Get
            Return (_nomeFileFinale)
        End Get
    End Property

    ''' <summary>
    ''' Builds the template path from the program's template folder and a fixed file name. It does
    ''' not check that the file exists.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return (Path.Combine(Programma.Folder_Templates, "CAMINI_RelazioneNeg4.docx"))

    End Function

    ''' <summary>
    ''' Stores the inputs and derives both file paths; nothing is loaded or written here. For
    ''' example, New(tmp, list, dati) with no chapter gives chapter "1" and output path
    ''' tmp\CAMINI_Relazione4.doc.
    ''' </summary>
    Sub New(ByVal cartellaTEMP As String, ByVal risultati As List(Of cl_calcola_risultati), ByVal datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")


        ' With On Error Resume Next, any statement below that raises is skipped and the following
        ' assignments still run. A failing Path.Combine therefore leaves its field Nothing instead
        ' of raising to the caller.
        On Error Resume Next

        ' List(Of T) is a reference type, so only the reference is stored. Changes the caller
        ' makes to the list before Stampa runs appear in the report.
        _risultati = risultati
        ' Only an empty value is replaced. In Visual Basic, Nothing compares equal to "", so a
        ' null argument also becomes "1".
        If capitolo = "" Then capitolo = "1"

        Me.p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        ' The template path is resolved once, here, so Stampa uses the template folder as it was
        ' at construction time.
        _nomeTemplate = nomeTemplate()


        ' The output name is fixed, so every report built on the same temporary folder targets the
        ' same file.
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "CAMINI_Relazione4.doc")

    End Sub


    ''' <summary>
    ''' Fills the document in one pass over the template's application fields. The steps are: load,
    ''' fill each field by name, call the header and footer routine, save, then dispose the control.
    ''' Fields are handled in the order the control lists them. Each table branch resets nr to 2, so
    ''' table fields do not depend on each other or on their order in the document.
    ''' </summary>
    Public Sub Stampa()

        '--------------------------------------
        'stampa del file WORD con TX TEXT
        '--------------------------------------

        On Error Resume Next
        ' A new control on every call, never placed on a form; it is disposed at the end of this
        ' method.
        Dim TxTextControl1 As New TXTextControl.TextControl

        ' CreateControl makes the control exist as a window-backed control even though it is never
        ' shown, so the loading, cursor and table calls below run against a created control.
        TxTextControl1.CreateControl()
        ' The template must be loaded before the loop, because the ApplicationFields collection
        ' enumerated below comes from the loaded document.
        CaricaFile(TxTextControl1, _nomeTemplate, False)

        Dim processedKeys As New List(Of TreeNode)
        Dim semiProcessedKeys As New List(Of TreeNode)
        Dim f As Integer = 0

        Dim trovato As Boolean = False
        ' Field being handled; only its first parameter is used to choose a branch.
        Dim af As TXTextControl.ApplicationField
        Dim ci As Integer
        ' Current table row. Every table branch sets it to 2 and adds one per result row, so row 1
        ' of each table is never written by this code.
        Dim nr As Integer

        'campi variabili generici
        For Each af In TxTextControl1.ApplicationFields
            ' Matching ignores case: the field's first parameter and each case label are both
            ' upper-cased, so a field named Tab_Ris_VerA still matches Tab_ris_vera. Fields whose
            ' first parameter matches no label are left unchanged.
            Select Case af.Parameters(0).ToUpper
                Case "ncap".ToUpper
                    ' The field text becomes the chapter number, for example "1" when no chapter
                    ' was passed to the constructor.
                    af.Text = p_Capitolo

                    'TABELLE 

                Case "Tab_ris_vera".ToUpper
                    ' The cursor has to move onto the field first. Tables.GetItem with no
                    ' arguments returns the table at the current input position, and this is the
                    ' only link between the field and the table it fills. The template must
                    ' therefore place each table field inside its table.
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    ' Sets the font of the selection at the field position before any cell of this
                    ' table is written.
                    TxTextControl1.Selection.FontName = "Arial"
                    ' Data starts at row 2; row 1 is left as the template has it.
                    nr = 2
                    ci = 0
                    ' Row 2, column 2 gets the comparison written out as text, and column 4 gets
                    ' the verdict; columns 1 and 3 are not touched. For example, PZ 12.34 and PZE
                    ' 10.0 give "12.3>=10.0".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PZE, "0.0"))
                    ' The verdict compares the unrounded values, so it can differ from the
                    ' one-decimal text. A PZ of 9.96 against a PZE of 10.0 prints "10.0>=10.0" but
                    ' yields "NO".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(1).PZ >= _risultati(0).PZE, "SI", "NO"))
                    nr += 1
                    ' Row 3 checks the same PZ of result 1 against the PB of result 0.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(1).PZ >= _risultati(0).PB, "SI", "NO"))
                    nr += 1
                    ' A PZmax of exactly 0 means this check does not apply: both the comparison
                    ' cell and the verdict cell show "--".
                    If _risultati(9).PZmax = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, "--")
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, "--")
                    Else
                        ' This check runs the other way, with <=, comparing result 9 against the
                        ' PZeMax of result 8. For example, 35.0 against 40.0 prints "35.0<=40.0"
                        ' and "SI".
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(9).PZmax, "0.0") & "<=" & Format(_risultati(8).PZeMax, "0.0"))
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(9).PZmax <= _risultati(8).PZeMax, "SI", "NO"))
                    End If
                ' Same three-row layout as Tab_ris_vera, but shifted to results 5 and 4. The third
                ' row uses results 11 and 10.
                Case "Tab_ris_verb".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0
                    ' Row 2 compares the PZ of result 5 with the PZE of result 4; row 3 compares
                    ' the same PZ with the PB of result 4.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(5).PZ, "0.0") & ">=" & Format(_risultati(4).PZE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(5).PZ >= _risultati(4).PZE, "SI", "NO"))
                    nr += 1
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(5).PZ, "0.0") & ">=" & Format(_risultati(4).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(5).PZ >= _risultati(4).PB, "SI", "NO"))
                    nr += 1
                    ' Whether the third row is shown depends only on the PZmax of result 11; a
                    ' value of zero fills both cells with "--".
                    If _risultati(11).PZmax = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, "--")
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(11).PZmax, "0.0") & "<=" & Format(_risultati(10).PZeMax, "0.0"))
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(11).PZmax <= _risultati(10).PZeMax, "SI", "NO"))
                    End If
                ' Two-row check on result 3 alone: row 2 compares Tiob with TG, and row 3 compares
                ' Tirb with the same TG.
                Case "Tab_ris_verc".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0
                    ' Both sides of the comparison come from the same result, so this table does
                    ' not depend on how results are paired elsewhere.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(3).Tiob >= _risultati(3).TG, "SI", "NO"))
                    nr += 1
                    ' A Tirb of 0 shows "--" in both cells of row 3, following the same rule as
                    ' the PZmax rows above.
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, "--")
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(3).Tirb, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(3).Tirb >= _risultati(3).TG, "SI", "NO"))
                    End If
                ' Same as Tab_ris_verc, but reading result 7.
                Case "Tab_ris_verd".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(7).Tiob, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(7).Tiob >= _risultati(7).TG, "SI", "NO"))
                    nr += 1
                    ' A zero Tirb in result 7 blanks row 3 here, whatever Tiob holds.
                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, "--")
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 2, Format(_risultati(7).Tirb, "0.0") & ">=" & Format(_risultati(7).TG, "0.0"))
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, IIf(_risultati(7).Tirb >= _risultati(7).TG, "SI", "NO"))
                    End If
                ' Parameter table with four value columns per row. Columns 3 and 4 sit under the
                ' Vera heading and take results 0 and 4; columns 5 and 6 sit under Campione and
                ' take results 2 and 6. The pre, precan and can tables use the same
                ' column-to-result mapping.
                Case "Tab_ris_par".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).R, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).R, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).R, "0.00"))
                    ' Columns 1 and 2 of each row are not written, so the template supplies the
                    ' row labels.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).R, "0.00"))

                    ' Rows 2 to 5 receive R, TL, PL and roL in that order, so the template table
                    ' needs at least five rows.
                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).TL, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).TL, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).TL, "0.0"))
                    ' TL is rounded to one decimal, for example 21.46 becomes "21.5".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).TL, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PL, "0,000.0"))
                    ' The "0,000.0" pattern forces at least four integer digits with a group
                    ' separator. So 12.3 becomes "0,012.3" and 12345.6 becomes "12,345.6", using
                    ' the separators of the current culture.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PL, "0,000.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PL, "0,000.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PL, "0,000.0"))
                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).roL, "0.000"))
                    ' roL is shown with three decimals, for example 1.2 becomes "1.200".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).roL, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).roL, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).roL, "0.000"))
                ' Same column mapping as Tab_ris_par; rows 2 to 4 receive PWO, PB and PLL, each
                ' with one decimal.
                Case "Tab_ris_pre".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PWO, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PWO, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PWO, "0.0"))

                    nr += 1


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PB, "0.0"))
                    ' The PB written here is the same value the verification tables compare
                    ' against, shown with one decimal.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PB, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PB, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PB, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PLL, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PLL, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PLL, "0.0"))

                ' Rows 2 to 7 receive PE, PG, PRR, PH, PF and PZE for results 0, 4, 2 and 6, so
                ' the table needs at least seven rows.
                Case "Tab_ris_precan".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PE, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PE, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PG, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PG, "0.0"))
                    nr += 1


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PRR, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PRR, "0.0"))
                    nr += 1
                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PH, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PH, "0.0"))
                    nr += 1


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PF, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PF, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PZE, "0.0"))
                    ' Last row of this table; the PZE values of results 0 and 4 are also used by
                    ' the verification tables.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PZE, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PZE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PZE, "0.0"))

                ' Same layout as Tab_ris_precan, but for the odd results 1, 5, 3 and 7. The last
                ' row shows PZ where precan shows PZE.
                Case "Tab_ris_precam".ToUpper
                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PE, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PE, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PE, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PG, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PG, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PG, "0.0"))
                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PRR, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PRR, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PRR, "0.0"))
                    nr += 1
                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PH, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PH, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PH, "0.0"))
                    nr += 1


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PF, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PF, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PF, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PZ, "0.0"))
                    ' These PZ values are the left-hand sides of the verification checks in
                    ' Tab_ris_vera and Tab_ris_verb.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PZ, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PZ, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PZ, "0.0"))

                ' Longest table for the even results: rows 2 to 18 receive eta through Too, each
                ' with its own number format, so the table needs at least 18 rows.
                Case "Tab_ris_can".ToUpper

                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem
                    TxTextControl1.Selection.FontName = "Arial"
                    nr = 2
                    ci = 0


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).eta, "0.000E0"))
                    ' eta is written in scientific notation with three decimals; for example,
                    ' 0.0000181 becomes "1.810E-5".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).eta, "0.000E0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).eta, "0.000E0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).lambda, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).lambda, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Cp, "0,000.00"))
                    ' Cp uses the padded, grouped pattern, so 1005 becomes "1,005.00" and 850
                    ' becomes "0,850.00".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Cp, "0,000.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Cp, "0,000.00"))

                    nr += 1
                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Pr, "0.000"))
                    ' Pr, rom, Psi and PsiLiscio below all use three decimals, for example 0.7134
                    ' becomes "0.713".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Pr, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Pr, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).rom, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).rom, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).wm, "0.00"))
                    ' wm, NU, alfa_i, alfa_a, k and KK use two decimals, for example 0.8467
                    ' becomes "0.85".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).wm, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).wm, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Re, "0,000"))
                    ' Re is rounded to a whole number with grouping: 15234.7 becomes "15,235", and
                    ' values under 1000 are zero-padded, so 850 gives "0,850".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Re, "0,000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Re, "0,000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Psi, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Psi, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).PsiLiscio, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).PsiLiscio, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).NU, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).NU, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).alfa_i, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).alfa_i, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).alfa_a, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).alfa_a, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).k, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).k, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).k, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).k, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).KK, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).KK, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).KK, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).KK, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Te, "0.0"))
                    ' Te, Tm and Too fill rows 16 to 18 with one decimal each.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Te, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Te, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Tm, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Tm, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(0).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(4).Too, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(2).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(6).Too, "0.0"))

                ' Same row layout as Tab_ris_can, but for the odd results 1, 5, 3 and 7. It adds
                ' Tiob, Tirb and Tp in rows 19 to 21, so this table needs at least 21 rows. No
                ' font is set on the selection in this branch.
                Case "Tab_ris_cam".ToUpper

                    TxTextControl1.InputPosition = New TXTextControl.InputPosition(af.Start)
                    Dim t As TXTextControl.Table
                    t = TxTextControl1.Tables.GetItem

                    nr = 2
                    ci = 0


                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).eta, "0.000E0"))
                    ' Column mapping matches Tab_ris_precam: 3 and 4 take results 1 and 5, and 5
                    ' and 6 take results 3 and 7.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).eta, "0.000E0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).eta, "0.000E0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).eta, "0.000E0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).lambda, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).lambda, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).lambda, "0.000"))

                    nr += 1
                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Cp, "0,000.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Cp, "0,000.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Cp, "0,000.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Pr, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Pr, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Pr, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).rom, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).rom, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).rom, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).wm, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).wm, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).wm, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Re, "0,000"))
                    ' Same integer pattern as Re in Tab_ris_can, for example 2410.4 becomes
                    ' "2,410".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Re, "0,000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Re, "0,000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Re, "0,000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Psi, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Psi, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Psi, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).PsiLiscio, "0.000"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).PsiLiscio, "0.000"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).PsiLiscio, "0.000"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).NU, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).NU, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).NU, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).alfa_i, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).alfa_i, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).alfa_i, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).alfa_a, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).alfa_a, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).alfa_a, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).k, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).k, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).k, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).k, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).KK, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).KK, "0.00"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).KK, "0.00"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).KK, "0.00"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Te, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Te, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Te, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Tm, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Tm, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Tm, "0.0"))

                    nr += 1
                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Too, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Too, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Too, "0.0"))

                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Tiob, "0.0"))
                    ' Row 19 has no zero check, so a Tiob of 0 prints "0.0".
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Tiob, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Tiob, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Tiob, "0.0"))

                    nr += 1

                    ' Unlike the verification tables, each column of the Tirb row is blanked on
                    ' its own. A zero Tirb shows "--" only in that result's column: with result 1
                    ' at 42.17 and result 5 at 0, column 3 shows "42.2" and column 4 shows "--".
                    If _risultati(1).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Tirb, "0.0"))
                    End If
                    If _risultati(5).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Tirb, "0.0"))
                    End If
                    'Campione
                    If _risultati(3).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Tirb, "0.0"))
                    End If

                    ' Column 6 follows the same rule for result 7, independently of the other
                    ' three columns.
                    If _risultati(7).Tirb = 0 Then
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, "--")
                    Else
                        ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Tirb, "0.0"))
                    End If

                    ' Moves to row 21, the last row this method writes in any table.
                    nr += 1

                    'Vera
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 3, Format(_risultati(1).Tp, "0.0"))
                    ' Tp is written whatever Tirb held, so row 21 always shows a number.
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 4, Format(_risultati(5).Tp, "0.0"))
                    'Campione

                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 5, Format(_risultati(3).Tp, "0.0"))
                    ScriviCella_TabelleVariabili(TxTextControl1, t, nr, 6, Format(_risultati(7).Tp, "0.0"))

            End Select
        Next
        ' Called once, after every field has been processed, so it receives the document with all
        ' chapter text and table values already in place.
        Aggiungi_Intestazione_PieDiPagina(TxTextControl1, True, "")

        ' Saving must come before Dispose, because the filled document exists only inside this
        ' control.
        SalvaDOC(TxTextControl1, _nomeFileFinale)
        ' Releases the control created at the start of Stampa; the class keeps no reference to it.
        TxTextControl1.Dispose()

    End Sub

End Class
End Namespace

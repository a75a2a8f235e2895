' Fills a chimney report template with calculation results and saves it as a document in a
' temporary folder. The constructor stores the results list, the chapter text (which becomes "1"
' when empty), the template path and the output path. Stampa then loads the template into an
' off-screen TX Text Control and walks its application fields. For each field whose first
' parameter matches a known tag, it either replaces the field text or finds the table at the field
' and writes formatted values into its cells. Results are read by fixed index 0 to 3, so the list
' must hold at least four entries for the tables to be filled. After all fields are handled, a
' header and footer are added, the file is saved to nomeFileFinale and the control is disposed.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TXTextControl

Namespace TERMOLOG.CanneFumarie


Public Class RelazioneCamino_PerStampa

    ''' <summary>
    ''' Chapter text written into the "ncap" field; the constructor never leaves it empty, because
    ''' an empty argument becomes "1".
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Folder that receives the saved report; combined with a fixed file name in the constructor.
    ''' </summary>
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Calculation results read only by fixed index (0, 1, 2, 3) in Stampa; the table branches pair
    ''' index 0 with 2 and index 1 with 3 as the two value columns.
    ''' </summary>
    Private _risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Full path of the template loaded by Stampa, filled from nomeTemplate() in the constructor.
    ''' </summary>
    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Path where Stampa saves the finished report; set once in the constructor and exposed
    ''' read-only through nomeFileFinale.
    ''' </summary>
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ''' <summary>
    ''' Lets the caller find the saved report after Stampa has run; the value is fixed by the
    ''' constructor, so it is known even before the file exists.
    ''' </summary>
    ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    ''' <summary>
    ''' Builds the template path from the program's template folder and a fixed file name; the
    ''' constructor calls it once and keeps the result in _nomeTemplate.
    ''' </summary>
    Function nomeTemplate() As String
        Return Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione.docx")
    End Function

    ''' <summary>
    ''' Only stores state; no document work happens until Stampa is called.
    ''' </summary>
    Public Sub New(ByVal cartellaTEMP As String, _
                   ByVal risultati As List(Of cl_calcola_risultati), ByVal datigenerali As ctrDatiGenerali, _
                   Optional ByVal capitolo As String = "")
        ' Any statement that raises an error is skipped, and execution continues with the next
        ' one.
        On Error Resume Next
        _risultati = risultati

        ' An omitted or empty chapter becomes "1", so the "ncap" field always receives some text;
        ' for example, New(folder, list, dati) yields p_Capitolo = "1".
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo

        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()

        ' The output name is fixed, so every instance built with the same folder targets the same
        ' path, for example folder "C:\tmp" gives "C:\tmp\CAMINI_Relazione.doc".
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "CAMINI_Relazione.doc")

    End Sub

    ''' <summary>
    ''' Produces the report file at _nomeFileFinale from the template and _risultati; the error
    ''' handler below lets it continue past any failing statement, so a missing table or a short
    ''' results list leaves cells empty instead of stopping the save.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next


        Dim o As TXTextControl.TextControl
        o = New TXTextControl.TextControl

        ' Creates the control's handle so it can load and edit a document without being placed on
        ' a form; loading and table access below rely on it.
        Call o.CreateControl()

        ' Loads the template into the control, so the application fields iterated next are the
        ' template's own fields.
        Call StampaGenerica.CaricaFile(o, _nomeTemplate, False)

        Dim temp As New List(Of TreeNode), listaFrasi As New List(Of TreeNode)
        Dim numeroTabella As Integer = 0
        Dim trovato As Boolean = False

        ' Each application field in the template is a placeholder; its first parameter is the tag
        ' that selects what gets written.
        For Each cont As TXTextControl.ApplicationField In o.ApplicationFields

            ' Both sides are upper-cased, so tags match regardless of case, for example a field
            ' tagged "tab_ris_vera" matches "Tab_ris_vera".
            Select Case cont.Parameters(0).ToUpper

                Case "ncap".ToUpper
                    ' Replaces the placeholder text with the chapter number, which can be a
                    ' numbered heading prefix in the report.
                    cont.Text = p_Capitolo


                Case "Tab_ris_vera".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    ' Moving the input position to the field start is what lets Tables.GetItem
                    ' with no argument return the table that contains this field; without it the
                    ' wrong table, or none, would be filled.
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    ' Sets Arial on the current selection before the cells are written.
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    ' Writing starts at row 2, which leaves row 1 of the template table as it is;
                    ' each later row is reached by incrementing riga.
                    riga = 2
                    Dim i = 0


                    ' Column 2 shows the comparison as text with one decimal, for example PZ =
                    ' 12.34 and PZE = 10 give "12.3>=10.0"; PZ comes from index 1 and PZE from
                    ' index 0.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PZE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, "Pa")
                    ' Column 4 gets "SI" when the unrounded index-1 PZ is greater than the index-0
                    ' PZE, otherwise "NO"; the comparison uses the raw values, not the formatted
                    ' text.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, IIf(_risultati(1).PZ > _risultati(0).PZE, "SI", "NO"))

                    'sotto Pb
                    riga = riga + 1

                    ' Same check as the row above, but PZ is compared against PB of index 0
                    ' instead of PZE.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 2, Format(_risultati(1).PZ, "0.0") & ">=" & Format(_risultati(0).PB, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, "Pa")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, IIf(_risultati(1).PZ > _risultati(0).PB, "SI", "NO"))

                Case "Tab_ris_verc".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    riga = 2
                    Dim i = 0


                    ' Only one row here, and both temperatures come from index 3; column 3 holds
                    ' the unit °C and column 4 the SI/NO outcome of Tiob > TG.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 2, Format(_risultati(3).Tiob, "0.0") & ">=" & Format(_risultati(3).TG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, "°C")
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, IIf(_risultati(3).Tiob > _risultati(3).TG, "SI", "NO"))

                Case "Tab_ris_par".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    riga = 2
                    Dim i = 0

                    ' Columns 3 and 4 take the same quantity from index 0 and index 2; columns 1
                    ' and 2 keep the template's labels.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).R, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).R, "0.00"))

                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).TL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).TL, "0.0"))

                    riga = riga + 1
                    ' "0,000.0" forces at least four integer digits with a group separator and one
                    ' decimal, so 101325 prints as "101,325.0" and 12.3 as "0,012.3", using the
                    ' current culture's separators.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PL, "0,000.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PL, "0,000.0"))

                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).roL, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).roL, "0.000"))

                Case "Tab_ris_pre".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    riga = 2
                    Dim i = 0

                    ' The first row pairs indices 1 and 3 for PB, while the next row returns to
                    ' indices 0 and 2 for PLL.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PB, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PB, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PLL, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PLL, "0.0"))

                Case "Tab_ris_precan".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    riga = 2
                    Dim i = 0

                    ' Six rows, rows 2 to 7, filled from indices 0 and 2 in the order PE, PG, PRR,
                    ' PH, PF, PZE; the template table must have at least that many rows.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PE, "0.0"))

                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PG, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PRR, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PH, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PF, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PF, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(0).PZE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(2).PZE, "0.0"))

                Case "Tab_ris_precam".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTableVerifica As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTableVerifica = o.Tables.GetItem
                    o.Selection.FontName = "Arial"
                    Dim riga As Integer
                    riga = 2
                    Dim i = 0

                    ' Same six-row layout as the branch above, but read from indices 1 and 3, and
                    ' the last row shows PZ where that branch shows PZE.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PE, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PE, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PG, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PG, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PRR, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PRR, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PH, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PH, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PF, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PF, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 3, Format(_risultati(1).PZ, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTableVerifica, riga, 4, Format(_risultati(3).PZ, "0.0"))

                Case "Tab_ris_can".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTable As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    ' Reached through the same positioning step as the other branches, so the
                    ' table found is the one holding this field.
                    oTable = o.Tables.GetItem

                    o.Selection.FontName = "Arial"

                    Dim i = 0
                    Dim riga As Integer
                    riga = 2

                    ' "0.000E0" writes scientific notation with three decimals, for example
                    ' 0.0000182 becomes "1.820E-5".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).eta, "0.000E0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).lambda, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Cp, "0,000.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Pr, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).rom, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).wm, "0.00"))
                    riga = riga + 1
                    ' "0,000" rounds to an integer with at least four digits, for example 12345.6
                    ' becomes "12,346".
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Re, "0,000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Psi, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).PsiLiscio, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).NU, "0.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).alfa_i, "0.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).alfa_a, "0.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).k, "0.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).KK, "0.00"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Te, "0.0"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Tm, "0.0"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(0).Too, "0.0"))
                    ' Seventeen quantities fill rows 2 to 18; the template table must have that
                    ' many rows for the last values to appear.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(2).Too, "0.0"))


                ' Same layout as the branch above, but read from indices 1 and 3, and it continues
                ' with two extra rows (Tiob and Tp), filling rows 2 to 20.
                Case "Tab_ris_cam".ToUpper
                    Dim oPos As TXTextControl.InputPosition
                    Dim oTable As TXTextControl.Table
                    oPos = New InputPosition(cont.Start)
                    o.InputPosition = oPos
                    oTable = o.Tables.GetItem

                    Dim i = 0
                    Dim riga As Integer
                    riga = 2

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).eta, "0.000E0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).eta, "0.000E0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).lambda, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).lambda, "0.000"))
                    riga = riga + 1
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Cp, "0,000.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Cp, "0,000.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Pr, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Pr, "0.000"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).rom, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).rom, "0.000"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).wm, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).wm, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Re, "0,000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Re, "0,000"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Psi, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Psi, "0.000"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).PsiLiscio, "0.000"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).PsiLiscio, "0.000"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).NU, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).NU, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).alfa_i, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).alfa_i, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).alfa_a, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).alfa_a, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).k, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).k, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).KK, "0.00"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).KK, "0.00"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Te, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Te, "0.0"))
                    riga = riga + 1

                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Tm, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Tm, "0.0"))
                    riga = riga + 1


                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Too, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Too, "0.0"))
                    riga = riga + 1


                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Tiob, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Tiob, "0.0"))
                    riga = riga + 1


                    ' Last row written for this tag, row 20 after nineteen values starting at row
                    ' 2.
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 3, Format(_risultati(1).Tp, "0.0"))
                    Call StampaGenerica.ScriviCella_TabelleVariabili(o, oTable, riga, 4, Format(_risultati(3).Tp, "0.0"))

                ' Fields with any other tag are left as they are in the template.
                Case Else

            End Select


        Next

        ' Runs after the loop, so header and footer are added to the fully filled document.
        Call StampaGenerica.Aggiungi_Intestazione_PieDiPagina(o, True, "")

        ' Writes the document to the path exposed by nomeFileFinale; callers should read that
        ' property only after Stampa returns.
        Call StampaGenerica.SalvaDOC(o, _nomeFileFinale)


        ' Releases the off-screen control; because errors are skipped, this line is reached even
        ' when earlier steps fail.
        Call o.Dispose()

    End Sub

End Class

End Namespace

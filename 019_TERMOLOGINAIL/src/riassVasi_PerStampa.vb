' Fills a Word template with a summary table of generator groups and circuits read from the
' project's P04 and P05 tables, and saves it in the temp folder under a fixed name. The
' constructor picks the template from the first P03 entry and fixes the output path. Stampa then
' reads the tables, loads the template into an off-screen TextControl, fills its application
' fields and saves. Each table arrives as JSON text from cl_inail.IstanzaINAIL and becomes a list
' of string dictionaries, with a lone object wrapped into a one-element list.
Imports System.IO
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TXTextControl

Public Class riassVasi_PerStampa
    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' The shared project instance the tables are read from. It is assigned here, before the
    ''' constructor body runs, so nomeTemplate can use it from the constructor.
    ''' </summary>
    Dim progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL

    Private settings As New JsonSerializerSettings
    Private dizionario As Dictionary(Of String, String)
    ''' <summary>
    ''' Each list holds one dictionary per JSON row, keyed by field name. The lists start empty, so
    ''' their counts are zero when a table is missing or is not JSON.
    ''' </summary>
    Private P01 As New List(Of Dictionary(Of String, String))
    Private P03 As New List(Of Dictionary(Of String, String))
    Private P04 As New List(Of Dictionary(Of String, String))
    Private P05 As New List(Of Dictionary(Of String, String))
    Private id_registrati As String
    Private guid As String

    Public Function nomeTemplate() As String
        Dim tabella As String

        tabella = progetto_da_termopad.ReadTable("P03")


        ' Only text starting with { or [ is parsed. A single object such as {"P03_selVaso":"002"}
        ' is wrapped as [{...}] so that it deserializes into a list.
        If tabella IsNot Nothing AndAlso tabella <> "" AndAlso tabella <> "null" AndAlso (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then
            If tabella.StartsWith("{") Then
                tabella = "[" + tabella + "]"
            End If
            P03 = JsonConvert.DeserializeObject(tabella, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))

        End If
        ' The first P03 row decides: selVaso 002 selects the VC template, and any other value or
        ' no P03 data selects the VA template.
        If P03 IsNot Nothing AndAlso P03.Count > 0 AndAlso P03(0).Item("P03_selVaso") = "002" Then
            Return Path.Combine(Strumenti.Programma.Folder_Templates, "INAIL_Relazione_dim_dispositivi_INAIL _VC_3.doc")
        Else
            Return Path.Combine(Strumenti.Programma.Folder_Templates, "INAIL_Relazione_dim_dispositivi_INAIL _VA_3.doc")
        End If

    End Function

    Public Sub New(ByVal cartellaTEMP As String, ByVal _idreg As String, ByVal _guid As String, Optional ByVal capitolo As String = "")
        ' Errors are swallowed here, so if nomeTemplate fails, _nomeTemplate keeps its initial
        ' empty value.
        On Error Resume Next
        id_registrati = _idreg
        guid = _guid

        ' An empty chapter becomes 1; this value is written into the CAPITOLO field.
        If capitolo = "" Then
            capitolo = "1"
        End If

        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "GRUPPI DI GENERATORI DI CALORE E CIRCUITI.doc")
        progetto_da_termopad = cl_inail.IstanzaINAIL

    End Sub


    Private _nomeFileFinale As String
    Private _nomeTemplate As String = ""
    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Sub Stampa()

        On Error Resume Next
        Dim tabella As String

        tabella = progetto_da_termopad.ReadTable("P01")
        ' Comparing a String with Nothing treats Nothing as empty, so this skips both a missing
        ' and an empty table, and the previous list is kept.
        If tabella <> Nothing Then
            If tabella <> "" And tabella <> "null" And (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then
                If tabella.StartsWith("{") Then
                    tabella = "[" + tabella + "]"
                End If
                P01 = JsonConvert.DeserializeObject(tabella, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))

            End If
        End If


        tabella = progetto_da_termopad.ReadTable("P03")

        If tabella <> Nothing Then
            If tabella <> "" And tabella <> "null" And (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then
                If tabella.StartsWith("{") Then
                    tabella = "[" + tabella + "]"
                End If
                P03 = JsonConvert.DeserializeObject(tabella, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))

            End If
        End If

        tabella = progetto_da_termopad.ReadTable("P04")
        If tabella <> Nothing Then
            If tabella <> "" And tabella <> "null" And (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then
                If tabella.StartsWith("{") Then
                    tabella = "[" + tabella + "]"
                End If
                P04 = JsonConvert.DeserializeObject(tabella, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))

            End If
        End If

        tabella = progetto_da_termopad.ReadTable("P05")
        If tabella <> Nothing Then
            If tabella <> "" And tabella <> "null" And (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then
                If tabella.StartsWith("{") Then
                    tabella = "[" + tabella + "]"
                End If
                P05 = JsonConvert.DeserializeObject(tabella, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))

            End If
        End If


        ' CreateControl gives the off-screen control a handle so it can load and edit without
        ' being shown on a form.
        Dim txText As New TextControl
        txText.CreateControl()

        ' False means no page break is appended after the template.
        StampaGenerica.CaricaFile(txText, _nomeTemplate, False)


        For Each Item As TXTextControl.ApplicationField In txText.ApplicationFields
            ' Fields are matched on their first parameter, ignoring case. Fields with other names
            ' are left as loaded.
            Select Case Item.Parameters(0).ToUpper

                Case "capitolo".ToUpper
                    Item.Text = p_Capitolo

                Case "tabriassvasi".ToUpper
                    '-------inserimento tabella variabile-----

                    txText.InputPosition = New InputPosition(Item.Start)

                    Dim cellaY As Integer
                    Dim tabella_obj As Table = txText.Tables.GetItem
                    ' Rows are passed first to ScriviCella, and data starts at row 3. One row
                    ' fewer than the entries is added after it, so row 3 plus the new rows give
                    ' one row per entry: e.g. 2 groups and 1 circuit add 2 rows, filled as rows 3,
                    ' 4 and 5.
                    cellaY = 3
                    If P04.Count - 1 + P05.Count > 0 Then
                        tabella_obj.Rows.Add(TableAddPosition.After, P04.Count - 1 + P05.Count)

                    End If

                    For i = 0 To P04.Count - 1
                        ' Groups are labelled G-1, G-2 and so on in list order. Each write selects
                        ' its cell, so the alignment line after it formats only that cell.
                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 1, "G-" + (i + 1).ToString)
                        txText.Selection.ParagraphFormat.Alignment = 1
                        ' selVaso 001 prints Aperto and 002 prints Chiuso. Any other code leaves
                        ' column 2 blank, and column 5 then shows the VC capacity.
                        Select Case P04(i).Item("P04_selVaso")
                            Case "001"
                                StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 2, "Aperto")
                                txText.Selection.ParagraphFormat.Alignment = 1
                            Case "002"
                                StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 2, "Chiuso")
                                txText.Selection.ParagraphFormat.Alignment = 1
                        End Select

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 3, "Generatore/i")
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 4, P04(i).Item("P04_Rif_Gen"))
                        txText.Selection.ParagraphFormat.Alignment = 1

                        If P04(i).Item("P04_selVaso") = "001" Then
                            StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 5, P04(i).Item("P04_VA_CapTot"))
                            txText.Selection.ParagraphFormat.Alignment = 1
                        Else
                            StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 5, P04(i).Item("P04_VC_CapTot"))
                            txText.Selection.ParagraphFormat.Alignment = 1
                        End If

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 6, P04(i).Item("P04_Cont_Acqua"))
                        txText.Selection.ParagraphFormat.Alignment = 1

                        cellaY = cellaY + 1
                    Next

                    ' Circuits continue on the rows after the groups and are labelled C-1, C-2 and
                    ' so on. Each is shown as Chiuso, with its index as the reference.
                    For i = 0 To P05.Count - 1
                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 1, "C-" + (i + 1).ToString)
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 2, "Chiuso")
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 3, "Circuito")
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 4, (i + 1).ToString)
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 5, P05(i).Item("P05_Cap_Vasi"))
                        txText.Selection.ParagraphFormat.Alignment = 1

                        StampaGenerica.ScriviCella_TabelleVariabili(txText, tabella_obj, cellaY, 6, P05(i).Item("P05_Cont_Acqua"))
                        txText.Selection.ParagraphFormat.Alignment = 1
                        cellaY = cellaY + 1
                    Next

            End Select
        Next


        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(txText, True)

        ' The document is saved to the fixed path set by the constructor and exposed by
        ' nomeFileFinale; the control is disposed only after saving.
        StampaGenerica.SalvaDOC(txText, _nomeFileFinale)

        txText.Dispose()

    End Sub

End Class

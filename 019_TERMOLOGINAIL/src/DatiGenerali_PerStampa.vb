' Fills a Word DOC template with general plant data read from the shared cl_inail instance and
' saves it in a temporary folder. The constructor reads table P03 to choose between two templates
' and fixes the output path, and Stampa must then be called to do the work. Stampa reloads tables
' P01, P03, P04 and P05 as lists of string dictionaries, loads the template into a TextControl,
' and writes each application field according to its first parameter. It also fills the generator
' table row by row, adds header and footer, and saves. Errors from loading or saving are held
' until the control is disposed, then raised to the caller.
Imports RensaTra
Imports TXTextControl
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports System.IO
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi

Public Class DatiGenerali_PerStampa

    ''' <summary>
    ''' Chapter text written into the "capitolo" field; the constructor turns an empty argument into
    ''' "1".
    ''' </summary>
    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Shared instance; every table read in this class goes through its ReadTable.
    ''' </summary>
    Private progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL
    Private settings As New JsonSerializerSettings()
    Private dizionario As Dictionary(Of String, String)
    ''' <summary>
    ''' The table lists start empty, so when a table's JSON is rejected, Count is 0 and any
    ''' P01(0)-style access raises an error that On Error Resume Next skips, leaving that field's
    ''' template text unchanged.
    ''' </summary>
    Private P01 As New List(Of Dictionary(Of String, String))
    Private P03 As New List(Of Dictionary(Of String, String))
    Private P04 As New List(Of Dictionary(Of String, String))
    Private P05 As New List(Of Dictionary(Of String, String))
    Dim id_registrati As String
    Dim guid As String
    ''' <summary>
    ''' Set once by the constructor; Stampa loads the template from this path.
    ''' </summary>
    Dim _nomeTemplate As String = ""
    Private _nomeFileFinale As String


    ' Gets the name of the result DOC file
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    ' Funzione di lettura nome template
    Public Function nomeTemplate() As String
        ' JSON is accepted only when it is not Nothing, not empty, not the literal "null", and
        ' starts with "{" or "[". A lone object is wrapped in brackets so it still deserializes to
        ' a one-element list, e.g. {"P03_selVaso":"002"} becomes [{"P03_selVaso":"002"}].
        Dim _json As String

        ' Carica i dati dal DB
        _json = progetto_da_termopad.ReadTable("P03")
        If Not _json Is Nothing AndAlso _json <> "" AndAlso _json <> "null" AndAlso (_json.StartsWith("{") Or _json.StartsWith("[")) Then
            If _json.StartsWith("{") Then
                _json = "[" & _json & "]"
            End If
            P03 = JsonConvert.DeserializeObject(_json, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        ' Count is checked before indexing, so a missing table falls to the VA template. Only the
        ' exact code "002" selects VC. A first row without the P03_selVaso key makes Item throw
        ' instead.
        If Me.P03.Count > 0 AndAlso Me.P03(0).Item("P03_selVaso") = "002" Then
            nomeTemplate = Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL _VC.doc")
        Else
            nomeTemplate = Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL _VA.doc")
        End If

    End Function

    ' Initializes the print
    Public Sub New(ByVal cartellaTEMP As String, _idreg As String, _guid As String, Optional ByVal capitolo As String = "")
        ' An error in any step below skips only that statement. If nomeTemplate throws,
        ' _nomeTemplate keeps its initial "" while the output path is still set.
        On Error Resume Next

        id_registrati = _idreg
        guid = _guid

        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo

        p_cartellaTEMP = cartellaTEMP

        _nomeTemplate = nomeTemplate()

        ' The output name is fixed, so two prints into the same temporary folder write the same
        ' file.
        Me._nomeFileFinale = Path.Combine(p_cartellaTEMP, "Scheda_dati_generali.doc")

        progetto_da_termopad = cl_inail.IstanzaINAIL

    End Sub

    ' Does the print
    Public Sub Stampa()

        ' A failing field statement, such as a missing key or an empty list, is skipped and the loop
        ' goes on, so Dispose is still reached. Errors in loading the template or saving the DOC
        ' are raised after Dispose.
        On Error Resume Next
        Dim _json As String

        ' Carica i dati dal DB
        _json = progetto_da_termopad.ReadTable("P01")
        If Not _json Is Nothing AndAlso _json <> "" And _json <> "null" And (_json.StartsWith("{") Or _json.StartsWith("[")) Then
            If _json.StartsWith("{") Then
                _json = "[" & _json & "]"
            End If
            P01 = JsonConvert.DeserializeObject(_json, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If


        ' P03 is read again here, so Stampa uses the table as it is now rather than as the
        ' constructor saw it.
        _json = progetto_da_termopad.ReadTable("P03")
        If Not _json Is Nothing AndAlso _json <> "" And _json <> "null" And (_json.StartsWith("{") Or _json.StartsWith("[")) Then
            If _json.StartsWith("{") Then
                _json = "[" & _json & "]"
            End If
            P03 = JsonConvert.DeserializeObject(_json, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        _json = progetto_da_termopad.ReadTable("P04")
        If Not _json Is Nothing AndAlso _json <> "" And _json <> "null" And (_json.StartsWith("{") Or _json.StartsWith("[")) Then
            If _json.StartsWith("{") Then
                _json = "[" & _json & "]"
            End If
            P04 = JsonConvert.DeserializeObject(_json, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If


        ' P05 is only counted: any row at all marks the "vecircsecimpianto" field with "X".
        _json = progetto_da_termopad.ReadTable("P05")
        If Not _json Is Nothing AndAlso _json <> "" And _json <> "null" And (_json.StartsWith("{") Or _json.StartsWith("[")) Then
            If _json.StartsWith("{") Then
                _json = "[" & _json & "]"
            End If
            P05 = JsonConvert.DeserializeObject(_json, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If
        ' CreateControl gives the control its handle without a form, so the template can be loaded
        ' and edited off screen.
        Dim TxC As New TXTextControl.TextControl
        TxC.CreateControl()

        ' Carica il template
        Err.Clear()
        StampaGenerica.CaricaFile(TxC, _nomeTemplate, False)
        Dim erroreFile As Exception = Err.GetException()

        ' Scorre i TextField del template
        For Each tf As ApplicationField In TxC.ApplicationFields

            ' Matching is on the upper-cased first parameter, so template field names are
            ' case-insensitive. Fields with other names keep their text.
            Select Case tf.Parameters(0).ToUpper


                Case "capitolo".ToUpper : tf.Text = p_Capitolo
                Case "indirizzoimpianto".ToUpper : tf.Text = Me.P01(0).Item("P01_Imp_via")
                Case "comuneimpianto".ToUpper : tf.Text = Me.P01(0).Item("P01_Imp_comune")
                Case "provinciaimpianto".ToUpper : tf.Text = Me.P01(0).Item("P01_Imp_prov")
                Case "annoinstallazimpianto".ToUpper : tf.Text = Me.P03(0).Item("P03_dat_inst")
                Case "tipoimpianto".ToUpper
                    ' Codes other than "001" and "002" leave the field as it is in the template.
                    Select Case Me.P03(0).Item("P03_selTipo")
                        Case "001" : tf.Text = "Impianto nuovo"
                        Case "002" : tf.Text = "Impianto modificato"
                    End Select
                Case "destimpianto".ToUpper
                    ' Each ticked box adds its label followed by ", ". With A and C ticked the
                    ' text is "A- Abitazioni permanenti, C- Albergo, ", trailing separator
                    ' included. A missing key counts as unticked, and only the exact string "True"
                    ' counts as ticked.
                    Dim TT As String = ""
                    If Me.P03(0).ContainsKey("P03_chk_DL_A") AndAlso Me.P03(0).Item("P03_chk_DL_A") = "True" Then TT &= "A- Abitazioni permanenti, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_B") AndAlso Me.P03(0).Item("P03_chk_DL_B") = "True" Then TT &= "B- Abitazioni per vacanza, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_C") AndAlso Me.P03(0).Item("P03_chk_DL_C") = "True" Then TT &= "C- Albergo, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_D") AndAlso Me.P03(0).Item("P03_chk_DL_D") = "True" Then TT &= "D- Casa di cura, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_E") AndAlso Me.P03(0).Item("P03_chk_DL_E") = "True" Then TT &= "E- Casa di riposo, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_F") AndAlso Me.P03(0).Item("P03_chk_DL_F") = "True" Then TT &= "F- Caserma, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_G") AndAlso Me.P03(0).Item("P03_chk_DL_G") = "True" Then TT &= "G- Collegio, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_H") AndAlso Me.P03(0).Item("P03_chk_DL_H") = "True" Then TT &= "H- Impianto sportivo, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_I") AndAlso Me.P03(0).Item("P03_chk_DL_I") = "True" Then TT &= "I- Luogo di culto, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_L") AndAlso Me.P03(0).Item("P03_chk_DL_L") = "True" Then TT &= "L- Mostra, Museo, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_M") AndAlso Me.P03(0).Item("P03_chk_DL_M") = "True" Then TT &= "M- Negozio, Magazzino, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_N") AndAlso Me.P03(0).Item("P03_chk_DL_N") = "True" Then TT &= "N- Ospedale, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_O") AndAlso Me.P03(0).Item("P03_chk_DL_O") = "True" Then TT &= "O- Pubblico spettacolo, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_P") AndAlso Me.P03(0).Item("P03_chk_DL_P") = "True" Then TT &= "P- Ristorante, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_Q") AndAlso Me.P03(0).Item("P03_chk_DL_Q") = "True" Then TT &= "Q- scuola, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_R") AndAlso Me.P03(0).Item("P03_chk_DL_R") = "True" Then TT &= "R- Stabilimento, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_S") AndAlso Me.P03(0).Item("P03_chk_DL_S") = "True" Then TT &= "S- Studio, Ufficio privato, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_T") AndAlso Me.P03(0).Item("P03_chk_DL_T") = "True" Then TT &= "T- Ufficio pubblico, "
                    If Me.P03(0).ContainsKey("P03_chk_DL_Z") AndAlso Me.P03(0).Item("P03_chk_DL_Z") = "True" Then TT &= "Z- Altre non elencate, "
                    tf.Text = TT
                Case "veimpianto".ToUpper
                    ' Only "001" prints "Vaso aperto"; any other value, including an empty one,
                    ' prints "Vaso chiuso".
                    If Me.P03(0).Item("P03_selVaso") = "001" Then
                        tf.Text = "Vaso aperto"
                    Else
                        tf.Text = "Vaso chiuso"
                    End If
                Case "vecircsecimpianto".ToUpper
                    tf.Text = IIf(Me.P05.Count > 0, "X", "")
                Case "hi_impianto".ToUpper
                    ' Val reads the leading number with a period as decimal separator and ignores
                    ' the rest. "12.5 kW" gives 12.5, "12,5" gives 12, and text gives 0. The
                    ' Double is then turned back into text for the field.
                    tf.Text = Val(Me.P04(0).Item("P04_buf_dVCdgi"))
                Case "tm_impianto".ToUpper
                    tf.Text = Val(Me.P04(0).Item("P04_DSTtemp"))
                Case "pa_impianto".ToUpper
                    tf.Text = Val(Me.P04(0).Item("P04_buf_dVCPa"))
                Case "PotGlob_Impianto".ToUpper
                    tf.Text = Val(Me.P04(0).Item("P04_VC_PotGlob"))

                Case "tabriassgeneratori".ToUpper
                    ' Putting the input position at the field start makes the argument-less
                    ' GetItem return the table that holds this field.
                    TxC.InputPosition = New TXTextControl.InputPosition(tf.Start)

                    Dim rowScorrimento As Integer
                    Dim T1 As Table = TxC.Tables.GetItem
                    ' Data is written from row 3 of the table downward.
                    rowScorrimento = 3

                    ' One table row per comma-separated reference across all P04 rows. For "1,2"
                    ' and "3" that is 3, so 2 rows are added at the bottom.
                    Dim nRows As Integer = 0
                    For i As Integer = 0 To Me.P04.Count - 1
                        Dim elenco_nominativi As String = Me.P04(i).Item("P04_Rif_Gen")
                        Dim arg_Nominativi() As String = elenco_nominativi.Split(",")
                        nRows = nRows + arg_Nominativi.Length
                    Next
                    ' aggiungo nRows righe alla tabella
                    T1.Rows.Add(TableAddPosition.Bottom, nRows - 1)

                    For i As Integer = 0 To Me.P04.Count - 1


                        Dim elenco_nominativi As String = Me.P04(i).Item("P04_Rif_Gen")
                        Dim arg_Nominativi() As String = elenco_nominativi.Split(",")

                        ' With several references, each gets its own row. Column 1 repeats the
                        ' whole list and column 2 holds one reference, e.g. "1,2" yields rows "1,2
                        ' | 1" and "1,2 | 2".
                        If arg_Nominativi.Length > 1 Then
                            For jj As Integer = 0 To arg_Nominativi.Length - 1
                                StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 1, Me.P04(i).Item("P04_Rif_Gen"))
                                TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                                StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 2, arg_Nominativi(jj))
                                TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                                ' Powers come from the P03 row the reference names, 1-based: for
                                ' "1,3" that means P03(0) and P03(2).
                                StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 3, Val(Me.P03(Val(arg_Nominativi(jj)) - 1).Item("P03_PotUtile01")))
                                TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                                StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 4, Val(Me.P03(Val(arg_Nominativi(jj)) - 1).Item("P03_PotFoc01")))
                                TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                                ' The row counter advances once per reference, matching the count
                                ' used to size the table.
                                rowScorrimento = rowScorrimento + 1

                            Next

                        Else
                            ' With a single reference, columns 1 and 2 get the same value.
                            StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 1, Me.P04(i).Item("P04_Rif_Gen"))
                            TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 2, Me.P04(i).Item("P04_Rif_Gen"))
                            TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            ' With a single reference, the powers come from the P03 row it names.
                            StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 3, Val(Me.P03(Val(Me.P04(i).Item("P04_Rif_Gen")) - 1).Item("P03_PotUtile01")))
                            TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            StampaGenerica.ScriviCella_TabelleVariabili(TxC, T1, rowScorrimento, 4, Val(Me.P03(Val(Me.P04(i).Item("P04_Rif_Gen")) - 1).Item("P03_PotFoc01")))
                            TxC.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                            rowScorrimento = rowScorrimento + 1
                        End If


                    Next
            End Select
        Next

        ' Header and footer are added after all fields are filled and before saving.
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(TxC, True, "")

        ' Salva DOC
        Err.Clear()
        StampaGenerica.SalvaDOC(TxC, Me._nomeFileFinale)
        ' A load error takes precedence. A save error is kept only when loading succeeded.
        If erroreFile Is Nothing Then erroreFile = Err.GetException()

        ' Disposed before any rethrow, so the control is released on both success and failure.
        TxC.Dispose()

        If erroreFile IsNot Nothing Then
            ' Turning off Resume Next is needed here, since while it is active the Throw would
            ' itself be skipped and the caller would never see the error.
            On Error GoTo 0
            Throw erroreFile
        End If

    End Sub

End Class

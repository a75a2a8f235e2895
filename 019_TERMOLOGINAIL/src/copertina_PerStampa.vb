' Builds a cover-page document for a project. The constructor fixes the chapter number, the
' template path and the output path "Copertina.doc" in the given temp folder, and takes the
' cl_inail.IstanzaINAIL instance. Stampa then reads project tables P01 to P05 as JSON from that
' instance into lists of string dictionaries. It loads the template into an off-screen TextControl
' and fills each application field from the first row of those tables, chosen by the field's first
' parameter. Finally it adds header and footer and saves the file, whose path nomeFileFinale
' exposes, so callers construct, call Stampa, then read nomeFileFinale.
Imports System.Security.Cryptography
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports System.IO
Imports System.Drawing.Printing
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Moduli
Imports Newtonsoft
Imports Newtonsoft.Json
Imports LOGICAL.Abilitazione32.mod_Abilitazione

Public Class copertina_PerStampa
    Dim p_Capitolo As String
    Dim p_cartellaTEMP As String
    Dim progetto_da_termopad As cl_inail


    Dim settings As New Newtonsoft.Json.JsonSerializerSettings

    Dim dizionario As Dictionary(Of String, String)

    ''' <summary>
    ''' Each table starts as an empty list, so if a table is missing or unreadable, any later P0x(0)
    ''' lookup raises an error that On Error Resume Next swallows, and the field keeps its template
    ''' text.
    ''' </summary>
    Dim P01 As New List(Of Dictionary(Of String, String))
    Dim P02 As New List(Of Dictionary(Of String, String))
    Dim P03 As New List(Of Dictionary(Of String, String))
    Dim P04 As New List(Of Dictionary(Of String, String))
    Dim P05 As New List(Of Dictionary(Of String, String))

    Dim id_registrati As String
    Dim guid As String

    Dim _nomeTemplate As String = ""
    Dim _nomeFileFinale As String

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    ''' <summary>
    ''' The template path is built from Programma.Folder_Templates() each time, so it follows that
    ''' folder setting at the moment the constructor runs.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return Path.Combine(Programma.Folder_Templates(), _
                           "INAIL_Relazione_dim_dispositivi_INAIL_COPERTINA.doc")
    End Function


    ''' <summary>
    ''' With On Error Resume Next, a failure here (for example in cl_inail.IstanzaINAIL) leaves the
    ''' later fields unset rather than stopping construction.
    ''' </summary>
    Public Sub New(cartellaTEMP As String, _idreg As String, _guid As String, Optional capitolo As String = "")
        On Error Resume Next

        id_registrati = _idreg
        guid = _guid

        ' An empty or omitted chapter becomes "1", so the "capitolo" field is never blank.
        If capitolo = "" Then
            capitolo = "1"
        End If
        Me.p_Capitolo = capitolo
        Me.p_cartellaTEMP = cartellaTEMP


        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, _
                        "Copertina.doc")

        ' The project instance is taken once here, so Stampa reads the tables of whatever instance
        ' was current at construction time.
        Me.progetto_da_termopad = cl_inail.IstanzaINAIL


    End Sub


    Public Sub Stampa()
        On Error Resume Next
        Dim tb As String
        ' Each block accepts only non-empty text starting with "{" or "[" that is not the literal
        ' "null". Anything else leaves the list as it was.
        tb = Me.progetto_da_termopad.ReadTable("P01")
        If tb IsNot Nothing AndAlso (tb <> "" And tb <> "null" And (tb.StartsWith("{") Or tb.StartsWith("["))) Then
            ' A single JSON object is wrapped into a one-element array so it deserializes as a
            ' list. For example {"P01_Imp_via":"X"} becomes [{"P01_Imp_via":"X"}], and P01(0) is
            ' that object.
            If tb.StartsWith("{") Then tb = "[" & tb & "]"
            ' The type name string resolves to List(Of Dictionary(Of String, String)). If
            ' deserialization throws, the error is skipped and P01 keeps its empty list.
            P01 = JsonConvert.DeserializeObject(tb, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        tb = Me.progetto_da_termopad.ReadTable("P02")
        If tb IsNot Nothing AndAlso (tb <> "" And tb <> "null" And (tb.StartsWith("{") Or tb.StartsWith("["))) Then
            If tb.StartsWith("{") Then tb = "[" & tb & "]"
            P02 = JsonConvert.DeserializeObject(tb, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        tb = Me.progetto_da_termopad.ReadTable("P03")
        If tb IsNot Nothing AndAlso (tb <> "" And tb <> "null" And (tb.StartsWith("{") Or tb.StartsWith("["))) Then
            If tb.StartsWith("{") Then tb = "[" & tb & "]"
            P03 = JsonConvert.DeserializeObject(tb, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        tb = Me.progetto_da_termopad.ReadTable("P04")
        If tb IsNot Nothing AndAlso (tb <> "" And tb <> "null" And (tb.StartsWith("{") Or tb.StartsWith("["))) Then
            If tb.StartsWith("{") Then tb = "[" & tb & "]"
            P04 = JsonConvert.DeserializeObject(tb, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        tb = Me.progetto_da_termopad.ReadTable("P05")
        If tb IsNot Nothing AndAlso (tb <> "" And tb <> "null" And (tb.StartsWith("{") Or tb.StartsWith("["))) Then
            If tb.StartsWith("{") Then tb = "[" & tb & "]"
            P05 = JsonConvert.DeserializeObject(tb, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If

        Dim TxtDaStamp As New TXTextControl.TextControl
        ' The control is never placed on a form. CreateControl forces its creation so the load,
        ' edit and save calls that follow can work on it.
        TxtDaStamp.CreateControl()
        Call StampaGenerica.CaricaFile(TxtDaStamp, _nomeTemplate, False)

        Dim campo As ApplicationField
        Dim testo As String
        '*********************************************************+
        '       ciclo dei campi del template
        '*********************************************************+
        For Each campo In TxtDaStamp.ApplicationFields
            ' Fields are matched on their first parameter, upper-cased on both sides, so
            ' "IndirizzoProgettista" and "indirizzoprogettista" select the same case. Fields with
            ' no matching case keep their template text.
            testo = ""


            ' Every value comes from row 0 of its table. A missing dictionary key raises an error,
            ' the assignment is skipped, and the loop goes on.
            Select Case campo.Parameters(0).ToUpper

                Case "capitolo".ToUpper
                    campo.Text = p_Capitolo
                Case "indirizzoimpianto".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Imp_via")
                    campo.Text = Me.P01(0).Item("P01_Imp_via") & " " & _
                                Me.P01(0).Item("P01_Imp_cap") & " " & _
                                Me.P01(0).Item("P01_Imp_comune") & " " & _
                                Me.P01(0).Item("P01_Imp_prov")

                Case "comuneimpianto".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Imp_comune")

                Case "provinciaimpianto".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Imp_prov")


                Case "datacompilazione".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Firma_data")

                Case "descrizioneimpianto".ToUpper

                    Dim Inizio As String = ""
                    ' Unknown codes leave Inizio or Tipo empty. Codes "001" and "004" give
                    ' "Impianto nuovo di tipo H - A condensazione", while no match at all gives "
                    ' di tipo ".
                    Select Case Me.P03(0).Item("P03_selTipo")
                        Case "001"
                            Inizio = "Impianto nuovo"
                        Case "002"
                            Inizio = "Impianto modificato"
                    End Select

                    Dim Tipo As String = ""
                    Select Case Me.P03(0).Item("P03_selTipoGen01")
                        Case "001"
                            Tipo = "A - Ad elementi di ghisa"
                        Case "002"
                            Tipo = "F - A tubi d'acqua/fumo"
                        Case "003"
                            Tipo = "G - Scambiatore"
                        Case "004"
                            Tipo = "H - A condensazione"
                        Case "005"
                            Tipo = "V - Altri tipi"
                    End Select
                    campo.Text = Inizio & " di tipo " & Tipo


                    Dim risc As String = ""
                    Dim acs As String = ""

                    ' The heating and hot-water flags are read from the P03 row. Only the exact
                    ' string "True" counts, and ContainsKey avoids an error when the flag was
                    ' never saved.
                    If Me.P03(0).ContainsKey("P02_chk_Risc") AndAlso Me.P03(0).Item("P02_chk_Risc") = "True" Then
                        risc = "riscaldamento ambienti"
                    End If

                    If Me.P03(0).ContainsKey("P02_chk_Acs") AndAlso Me.P03(0).Item("P02_chk_Acs") = "True" Then
                        acs = "produzione acqua calda per servizi"
                    End If

                    ' The uses are joined in Italian. Both flags set append " per riscaldamento
                    ' ambienti e produzione acqua calda per servizi". Only hot water appends " per
                    ' produzione acqua calda per servizi". Neither flag appends nothing.
                    If risc <> "" Then
                        campo.Text &= " per " & risc
                        If acs <> "" Then
                            campo.Text &= " e " & acs
                        End If
                    Else
                        If acs <> "" Then
                            campo.Text &= " per " & acs
                        End If

                    End If


                Case "indirizzoimpianto".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Imp_via") & " " &
                                Me.P01(0).Item("P01_Imp_cap") & " " &
                                Me.P01(0).Item("P01_Imp_comune") & " " &
                                Me.P01(0).Item("P01_Imp_prov")

                Case "nomcogncommittente".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Ric_nome") & " " &
                                Me.P01(0).Item("P01_Ric_cognome")

                Case "indirizzocommittente".ToUpper
                    campo.Text = Me.P01(0).Item("P01_Ric_via") & " " &
                                Me.P01(0).Item("P01_Ric_cap") & " " &
                                Me.P01(0).Item("P01_Ric_comune") & " " &
                                Me.P01(0).Item("P01_Ric_prov")

                Case "nomcognprogettista".ToUpper
                    campo.Text = Me.P02(0).Item("P02_Prog_ditta")

                Case "IndirizzoProgettista".ToUpper
                    campo.Text = Me.P02(0).Item("P02_Prog_via") & " " &
                                Me.P02(0).Item("P02_Prog_cap") & " " &
                                Me.P02(0).Item("P02_Prog_comune") & " " &
                                Me.P02(0).Item("P02_Prog_prov")

            End Select

        Next
        ' Header and footer are added after every field is filled and before saving, so the saved
        ' file contains both.
        Call StampaGenerica.Aggiungi_Intestazione_PieDiPagina(TxtDaStamp, True, "")

        Call StampaGenerica.SalvaDOC(TxtDaStamp, _nomeFileFinale)


        ' The control is released only after SalvaDOC; the document on disk at _nomeFileFinale is
        ' the only result of Stampa.
        TxtDaStamp.Dispose()



    End Sub

End Class

' Fills a report template with one circuit's vessel sizing data and saves it as a .doc file in the
' temp folder. The constructor fixes the chapter, paragraph, template path and output path. Stampa
' reads tables P01, P03 and P05 as JSON from cl_inail.IstanzaINAIL and loads the template into an
' off-screen TextControl. It then sets each application field from the P05 row that the paragraph
' number picks, working out several SI/NO verdicts by comparing two stored values. Both methods
' run under On Error Resume Next, so a failing statement is skipped instead of stopping the
' report.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports Newtonsoft.Json
''' <summary>
''' Each instance is bound to one paragraph number, which picks both the P05 row that is printed and
''' the suffix of the output file name.
''' </summary>
Public Class dimVasCirc_PerStampa
    Private p_Capitolo As String
    Private p_paragrafo As String
    Private p_cartellaTEMP As String
    ''' <summary>
    ''' Assigned here and again in the constructor from cl_inail.IstanzaINAIL; Stampa reads every
    ''' table through its ReadTable.
    ''' </summary>
    Dim progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL
    Dim settings As New JsonSerializerSettings()
    Dim dizionario As Dictionary(Of String, String)

    ''' <summary>
    ''' Table rows, one dictionary of field name to text per row; they start empty and are replaced
    ''' only when ReadTable returns text that passes the JSON check in Stampa.
    ''' </summary>
    Private P01 As New List(Of Dictionary(Of String, String))
    Private P03 As New List(Of Dictionary(Of String, String))
    Private P05 As New List(Of Dictionary(Of String, String))

    Private id_registrati As String
    Private guid As String
    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    ''' <summary>
    ''' Path that Stampa writes to; the constructor sets it, so it is known before the file exists.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' Template path under the program's templates folder; the constructor copies it into
    ''' _nomeTemplate, which Stampa loads.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL _VC_5.doc")
    End Function
    ''' <summary>
    ''' An empty chapter becomes "1". The paragraph is used as given: paragraph "2" gives
    ''' "DIMENSIONAMENTO VASO CIRCUITI_2.doc" in the temp folder, and Stampa turns the same text
    ''' into the P05 row index, so it must parse as a whole number.
    ''' </summary>
    Sub New(ByVal cartellaTEMP As String, _idreg As String, _guid As String, Optional ByVal capitolo As String = "", Optional ByVal paragrafo As String = "")
        On Error Resume Next
        id_registrati = _idreg
        guid = _guid
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_paragrafo = paragrafo
        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "DIMENSIONAMENTO VASO CIRCUITI_" & paragrafo & ".doc")
        progetto_da_termopad = cl_inail.IstanzaINAIL
    End Sub

    Public Sub Stampa()
        On Error Resume Next
        Dim ListaJson As String
        ' P01
        ListaJson = progetto_da_termopad.ReadTable("P01")
        ' Only text that is not empty, not the literal null and begins with { or [ is parsed;
        ' anything else leaves the list as it was, which is empty on first use.
        If Not ListaJson Is Nothing AndAlso ListaJson <> "" And ListaJson <> "null" And (ListaJson.StartsWith("{") Or ListaJson.StartsWith("[")) Then
            ' A single object is wrapped into an array, so "{...}" becomes "[{...}]" and
            ' deserialises as a one-row list.
            If ListaJson.StartsWith("{") Then ListaJson = "[" & ListaJson & "]"
            ' The type name resolves to List(Of Dictionary(Of String, String)), so every value
            ' stays text until a field converts it with Val.
            P01 = JsonConvert.DeserializeObject(ListaJson, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If
        ' P03
        ListaJson = progetto_da_termopad.ReadTable("P03")
        If Not ListaJson Is Nothing AndAlso ListaJson <> "" And ListaJson <> "null" And (ListaJson.StartsWith("{") Or ListaJson.StartsWith("[")) Then
            If ListaJson.StartsWith("{") Then ListaJson = "[" & ListaJson & "]"
            P03 = JsonConvert.DeserializeObject(ListaJson, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If
        ' P05
        ListaJson = progetto_da_termopad.ReadTable("P05")
        If Not ListaJson Is Nothing AndAlso ListaJson <> "" And ListaJson <> "null" And (ListaJson.StartsWith("{") Or ListaJson.StartsWith("[")) Then
            If ListaJson.StartsWith("{") Then ListaJson = "[" & ListaJson & "]"
            P05 = JsonConvert.DeserializeObject(ListaJson, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
        End If
        ' The control is never placed on a form; CreateControl creates it so the template can be
        ' loaded into it.
        Dim Tx As New TXTextControl.TextControl
        Tx.CreateControl()
        StampaGenerica.CaricaFile(Tx, _nomeTemplate, False)
        ' Paragraphs count from 1 and rows from 0, so paragraph "3" selects P05(2). If the
        ' conversion fails, the statement is skipped and indice keeps its default of 0.
        Dim indice As Integer = CInt(p_paragrafo) - 1
        Dim testo As String = ""
        ' The first parameter of each field is its name; both sides are upper-cased, so the match
        ' ignores case. A field with any other name is left as the template has it, and a failing
        ' lookup skips the assignment, which also keeps the template text.
        For Each C As TXTextControl.ApplicationField In Tx.ApplicationFields
            Dim Par As String = C.Parameters(0)
            Select Case Par.ToUpper
                Case "capitolo".ToUpper
                    C.Text = p_Capitolo
                Case "paragrafo".ToUpper
                    C.Text = p_paragrafo

                Case "descrcirc".ToUpper
                    C.Text = "Circuito " & P05(indice)("P05_Nome_Circ")

                Case "vacirc".ToUpper
                    ' Val reads the leading number with a dot as the decimal separator: "12.5"
                    ' gives 12.5, "12,5" gives 12 and "" gives 0. The result is then written back
                    ' as text.
                    C.Text = Val(P05(indice)("P05_Cont_Acqua"))

                Case "Disl_Imp".ToUpper
                    C.Text = Val(P05(indice)("P05_Disl_Imp"))

                Case "DvsveCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_Disl_Val"))

                Case "PtVsCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dPtvs"))

                Case "SpVsCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dPpercvs"))

                Case "MarcaVeCirc".ToUpper
                    C.Text = P05(indice)("P05_VC_Fabbricante")

                Case "ModVeCirc".ToUpper
                    C.Text = P05(indice)("P05_VC_Modello")

                ' Code "001" and code "002" each get a label; any other code sets nothing, so the
                ' field keeps its template text.
                Case "TipoVeCirc".ToUpper
                    Select Case P05(indice)("P05_sel_Tipo")
                        Case "001"
                            C.Text = "Pre-pressurizzato"
                        Case "002"
                            C.Text = "A diaframma"
                        Case Else
                    End Select
                ' Only type "001" gets a pressure-mode label: sub-code "001", sub-code "002", or
                ' any other value for the third label. Every other type shows "--".
                Case "TipoPresVeCirc".ToUpper
                    If P05(indice)("P05_sel_Tipo") = "001" Then
                        Select Case P05(indice)("P05_sel_Tipo")
                            Case "001"
                                Select Case P05(indice)("P05_buf_selTipoPre_VC_d")
                                    Case "001"
                                        C.Text = "A pressione variabile"
                                    Case "002"
                                        C.Text = "A pressione costante e livello variabile"
                                    Case Else
                                        C.Text = "A pressione e livello costante"
                                End Select
                            Case Else
                                C.Text = "--"
                        End Select
                    Else
                        C.Text = "--"
                    End If

                ' Shows "--" only for type 001 with sub-code 002; otherwise the stored text is
                ' copied without Val, so it prints exactly as saved.
                Case "Prr_VeCirc".ToUpper
                    If P05(indice)("P05_sel_Tipo") = "001" AndAlso P05(indice)("P05_buf_selTipoPre_VC_d") = "002" Then
                        C.Text = "--"
                    Else
                        C.Text = P05(indice)("P05_buf_dPpre")
                    End If

                Case "Vn_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_Cap_Vasi"))

                Case "Pve_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_PresTarga"))

                Case "Pr_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dVCPr"))

                Case "Ve_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dVol"))

                Case "P1_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dVCP1"))

                ' Rounded to one decimal, for example 3.46 becomes 3.5; the other numeric fields
                ' print the value Val parsed.
                Case "P2_VeCirc".ToUpper
                    C.Text = Math.Round(Val(P05(indice)("P05_buf_dVCP2")), 1)

                ' Vfrac and Vfrgas are filled only for type 001 with sub-code 001, the
                ' variable-pressure case; every other combination prints "--".
                Case "Vfrac_VeCirc".ToUpper
                    If P05(indice)("P05_sel_Tipo") = "001" AndAlso P05(indice)("P05_buf_selTipoPre_VC_d") = "001" Then
                        C.Text = Val(P05(indice)("P05_buf_dVH2O"))
                    Else
                        C.Text = "--"
                    End If

                Case "Vfrgas_VeCirc".ToUpper
                    If P05(indice)("P05_sel_Tipo") = "001" AndAlso P05(indice)("P05_buf_selTipoPre_VC_d") = "001" Then
                        C.Text = Val(P05(indice)("P05_buf_dVolGas"))
                    Else
                        C.Text = "--"
                    End If

                ' This fixed limit is printed beside P1, and P1Verifica applies the same 1.5, so
                ' the two must change together. A stored P1 of "1.5" gives SI, and "1.49" gives
                ' NO.
                Case "P1Lim_VeCirc".ToUpper
                    C.Text = 1.5

                Case "P1Verifica_VeCirc".ToUpper
                    If Val(P05(indice)("P05_buf_dVCP1")) >= 1.5 Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If
                ' Same pattern with 0.15: a stored "0.15" gives SI, and "0.1" gives NO.
                Case "PrLim_VeCirc".ToUpper
                    C.Text = 0.15
                Case "PrVerifica_VeCirc".ToUpper
                    If Val(P05(indice)("P05_buf_dVCPr")) >= 0.15 Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If
                ' The limit printed is P05_buf_dVol, but the verdict compares P05_VC_CapTot
                ' against it, a different key from P05_Cap_Vasi printed in Vn_VeCirc.
                Case "VnLim_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dVol"))
                Case "VnVerifica_VeCirc".ToUpper
                    If Val(P05(indice)("P05_VC_CapTot")) >= Val(P05(indice)("P05_buf_dVol")) Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If
                Case "PveLim_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dVCPtargamin"))
                ' Likewise, the verdict reads P05_VC_PresPT, while Pve_VeCirc prints
                ' P05_PresTarga.
                Case "PveVerifica_VeCirc".ToUpper
                    If Val(P05(indice)("P05_VC_PresPT")) >= Val(P05(indice)("P05_buf_dVCPtargamin")) Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If

                Case "Dint_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dDveroEspV"))
                Case "DintLim_VeCirc".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dDminEsp"))
                ' Every verdict passes on equality, so a value equal to its minimum gives SI. The
                ' names mix the VeCirc and VeCircGen endings, and the template must use them as
                ' written here.
                Case "DintVerifica_VeCircGen".ToUpper
                    If Val(P05(indice)("P05_buf_dDveroEspV")) >= Val(P05(indice)("P05_buf_dDminEsp")) Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If

                Case "R_VeCircGen".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dRveroEsp"))
                Case "RLim_VeCircGen".ToUpper
                    C.Text = Val(P05(indice)("P05_buf_dRminEsp"))
                Case "RVerifica_VeCirc".ToUpper
                    If Val(P05(indice)("P05_buf_dRveroEsp")) >= Val(P05(indice)("P05_buf_dRminEsp")) Then
                        C.Text = "SI"
                    Else
                        C.Text = "NO"
                    End If

            End Select
        Next
        ' Header and footer are added once all fields are set; then the document is saved to
        ' _nomeFileFinale and the control is released.
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(Tx, True, "")
        StampaGenerica.SalvaDOC(Tx, _nomeFileFinale)
        Tx.Dispose()
    End Sub
End Class

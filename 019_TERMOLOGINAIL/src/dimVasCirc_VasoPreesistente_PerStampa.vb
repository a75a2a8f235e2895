' Fills a second report template with circuit vessel data and saves it as a .doc file in the temp
' folder. The constructor fixes the chapter, paragraph and paths. Stampa reads tables P01, P03 and
' P05 as JSON from cl_inail.IstanzaINAIL and loads the template into an off-screen TextControl. It
' then gives each application field the text stored under a key named in the field's own
' parameter. Unlike dimVasCirc_PerStampa, nothing is computed: limits and SI/NO verdicts are
' printed as the row holds them. JSON reading uses normal error handling, while the field loop
' skips failing statements.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Moduli
Imports TERMOLOG.Servizi
Imports System.ComponentModel
Imports TXTextControl
Imports Syncfusion.Pdf.Base
Imports Newtonsoft.Json
Imports Syncfusion.Pdf.Tables
''' <summary>
''' Every instance writes the same file name, so the paragraph number appears only in the paragrafo
''' field, never in the file name or in the choice of row.
''' </summary>
Public Class dimVasCirc_VasoPreesistente_PerStampa

#Region "new_generatore_PTermoPad"

    Private p_Capitolo As String
    Private p_paragrafo As String
    Private p_cartellaTEMP As String

    ''' <summary>
    ''' Set only in the constructor; Stampa reads every table through it, so the instance must come
    ''' from New before printing.
    ''' </summary>
    Dim progetto_da_termopad As cl_inail

    Dim settings As New JsonSerializerSettings()

    Dim dizionario As Dictionary(Of String, String)

    ''' <summary>
    ''' Row lists, empty until Stampa replaces them with parsed JSON; the Count checks in the field
    ''' loop rely on that empty start.
    ''' </summary>
    Private P01 As New List(Of Dictionary(Of String, String))
    Private P03 As New List(Of Dictionary(Of String, String))
    Private P05 As New List(Of Dictionary(Of String, String))

    Private _nomeTemplate As String
    Private _nomeFileFinale As String
    ''' <summary>
    ''' Fixed name ending in "_3.doc" inside the temp folder, so two instances given the same folder
    ''' write the same file.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    ''' <summary>
    ''' Template under the program's templates folder, a different file from the one
    ''' dimVasCirc_PerStampa loads.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return Path.Combine(Programma.Folder_Templates(), "INAIL_Relazione_dim_dispositivi_INAIL_VC_Gen.doc")
    End Function

    ''' <summary>
    ''' An empty chapter becomes "1", and the paragraph is kept as text for the paragrafo field.
    ''' Under On Error Resume Next, a failing Path.Combine leaves the path Nothing instead of
    ''' throwing.
    ''' </summary>
    Sub New(ByVal cartellaTEMP As String, ByVal idreg As String,
            Optional ByVal capitolo As String = "",
            Optional ByVal paragrafo As String = "")
        On Error Resume Next
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_paragrafo = paragrafo
        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "DIMENSIONAMENTO VASO CIRCUITI_3.doc")
        progetto_da_termopad = cl_inail.IstanzaINAIL
    End Sub


    ''' <summary>
    ''' No error handler is active until the field loop, so a failing ReadTable or JSON text that
    ''' cannot be deserialised reaches the caller before any template is loaded.
    ''' </summary>
    Public Sub Stampa()
        Dim ListaJson As String
        ' P01
        ListaJson = progetto_da_termopad.ReadTable("P01")
        ' Same gate as the other report: the text must be non-empty, not "null", and open with {
        ' or [; otherwise the list stays as it was.
        If Not ListaJson Is Nothing AndAlso ListaJson <> "" And ListaJson <> "null" And (ListaJson.StartsWith("{") Or ListaJson.StartsWith("[")) Then
            ' A lone object such as {"k":"v"} becomes [{"k":"v"}], so it deserialises as a one-row
            ' list.
            If ListaJson.StartsWith("{") Then ListaJson = "[" & ListaJson & "]"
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
        ' The control is never placed on a form; CreateControl creates it so CaricaFile can load
        ' the template into it.
        Dim Tx As New TXTextControl.TextControl
        Tx.CreateControl()
        StampaGenerica.CaricaFile(Tx, _nomeTemplate, False)
        Dim RecTab As TXTextControl.Table
        Dim CelleDaCancellare As Integer
        ' testo is cleared for each field, so a field whose lookup does not run, or fails,
        ' receives an empty text.
        Dim testo As String = ""

        ' From here, each failing statement is skipped and the next one runs, so one bad field
        ' does not stop the others.
        On Error Resume Next
        For Each C As TXTextControl.ApplicationField In Tx.ApplicationFields
            Dim Codice As String
            Dim Item As String()
            ' The parameter has the form name|…|key. The text before the first bar chooses the
            ' case, and the third segment is the row key: "Vn_VeCirc|a|P05_Cap_Vasi" prints
            ' P05(1)("P05_Cap_Vasi"). Matching ignores case.
            Dim Par As String = C.Parameters(0)
            testo = ""
            Select Case Par.Split("|")(0).ToUpper
                Case "capitolo".ToUpper
                    C.Text = p_Capitolo
                Case "paragrafo".ToUpper
                    C.Text = p_paragrafo



                ' The first two names read row 0 of P01 and of P03; an empty table leaves testo
                ' empty, so the field is cleared.
                Case "p01_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P01.Count > 0 Then
                        testo = P01(0)(Codice)
                    End If
                    C.Text = testo

                Case "p01G_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P03.Count > 0 Then
                        testo = P03(0)(Codice)
                    End If
                    C.Text = testo

                ' Every remaining name reads P05(1), the second row, and needs at least two rows;
                ' with fewer, the field is cleared. Because the key comes from the template, these
                ' case names only decide that this row is read.
                Case "NumVCCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                ' The name is spelled marcaVeCrc, and only the part before the first bar is
                ' compared, so the template field must use that spelling.
                Case "marcaVeCrc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "ModVeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "TipoVeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "TipoPresVeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Prr_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Vn_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Pve_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "P1_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Vfrac_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Vfrgas_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                ' Limits come from the stored row rather than fixed numbers, so the template key
                ' decides which value is shown.
                Case "P1Lim_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                ' A verdict field prints whatever text the row holds under its key; no comparison
                ' is made here.
                Case "P1Verifica_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "PrLim_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "PrVerifica_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "VnLim_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "VnVerifica_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "PveLim_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "PveVerifica_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "Dint_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "DintLim_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                ' Names ending in VeCircGen and in VeCirc both follow; each must match the
                ' template apart from case.
                Case "DintVerifica_VeCircGen".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "R_VeCircGen".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                Case "RLim_VeCircGen".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

                ' There is no Case Else, so a field whose name is not listed keeps its template
                ' text.
                Case "RVerifica_VeCirc".ToUpper
                    Item = Par.Split("|")
                    Codice = Item(2)
                    If P05.Count >= 2 Then
                        testo = P05(1)(Codice)
                    End If
                    C.Text = testo

            End Select
        Next
        ' Ends the skip-on-error region opened before the loop.
        On Error GoTo 0
        ' Header and footer are added after the fields. A failure while saving reaches the
        ' caller.
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(Tx, True, "")
        StampaGenerica.SalvaDOC(Tx, _nomeFileFinale)
        ' Reached only after a successful save; if SalvaDOC throws, the control is not disposed
        ' here.
        Tx.Dispose()


    End Sub

#End Region

End Class

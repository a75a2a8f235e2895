Imports System.IO
Imports Newtonsoft.Json
Imports TXTextControl

''' <summary>
''' The chapter "generatori di calore e gruppi" of the technical report: the generators of P03 and the groups
''' of P04 that each refers to, one line each, under the chapter's number.
''' </summary>
Public Class genCaleGruppi_PerStampa
    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    Private progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL
    Private _nomeFileFinale As String

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Sub New(ByVal cartellaTEMP As String, ByVal _idreg As String, ByVal _guid As String, Optional ByVal capitolo As String = "")
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "GENERATORI DI CALORE E GRUPPI.doc")
    End Sub

    ''' <summary>The table of one page (P03, P04...) as a list of records; an empty list when it holds none.</summary>
    Friend Shared Function Leggi(inail As cl_inail, tipo As String) As List(Of Dictionary(Of String, String))
        Dim tabella As String = inail.ReadTable(tipo)
        If tabella Is Nothing OrElse Not (tabella.StartsWith("{") Or tabella.StartsWith("[")) Then Return New List(Of Dictionary(Of String, String))
        If tabella.StartsWith("{") Then tabella = "[" & tabella & "]"
        Return JsonConvert.DeserializeObject(Of List(Of Dictionary(Of String, String)))(tabella)
    End Function

    Friend Shared Function Valore(d As Dictionary(Of String, String), chiave As String) As String
        If d.ContainsKey(chiave) Then Return d(chiave)
        Return ""
    End Function

    Public Sub Stampa()
        Dim P03 = Leggi(progetto_da_termopad, "P03")
        Dim P04 = Leggi(progetto_da_termopad, "P04")
        Dim txText As New TextControl
        txText.CreateControl()
        Dim testo As New System.Text.StringBuilder
        testo.AppendLine(p_Capitolo & ". GENERATORI DI CALORE E GRUPPI")
        For i As Integer = 0 To P03.Count - 1
            testo.AppendLine("G-" & (i + 1).ToString & "  " & Valore(P03(i), "P03_Costruttore01") & " " & Valore(P03(i), "P03_Modello01") & "  matricola " & Valore(P03(i), "P03_NumeroFab01") & "  potenza al focolare " & Valore(P03(i), "P03_PotFoc01") & " kW")
        Next
        For i As Integer = 0 To P04.Count - 1
            testo.AppendLine("Gruppo " & (i + 1).ToString & ": generatori " & Valore(P04(i), "P04_Rif_Gen") & ", contenuto d'acqua " & Valore(P04(i), "P04_Cont_Acqua") & " l")
        Next
        txText.Text = testo.ToString
        StampaGenerica.SalvaDOC(txText, _nomeFileFinale)
        txText.Dispose()
    End Sub
End Class

Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>Saves the picture the control shows now as NomePNG (named by 021's check windows before a print or export).</summary>
    Public Sub EsportaGrafico()
        EsportaGrafico(NomePNG)
    End Sub

    Private Function FettaJS(nome As String, valore As Double) As String
        Return "{ name: '" & If(nome, "").Replace("'", "\'") & "', y: " & Str(valore).Trim() & " }"
    End Function

    ''' <summary>
    ''' Writes the page of 021's H'T window: the unit's heat transfer split by kind of structure (tipo) and by what each
    ''' structure faces (verso), one slice per pair (name, W/K). Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiHprimoT(titolo As String, tipo As List(Of KeyValuePair(Of String, Double)), verso As List(Of KeyValuePair(Of String, Double)))
        NomeFileTemporaneo()
        Dim serie As String = String.Join(", ", tipo.Select(Function(kv) FettaJS(kv.Key, kv.Value))) & "|" &
                              String.Join(", ", verso.Select(Function(kv) FettaJS(kv.Key, kv.Value)))
        ChartHelper.GeneraChart_RisultatiHprimoT(NomeFile, Width, Height, titolo, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of 021's mean-U window: U·A of each kind of structure (tipologie) and of each structure or bridge
    ''' of the kind shown (verifica), one slice per pair (name, W/K). Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiUmedia(titolo As String, tipologie As List(Of KeyValuePair(Of String, Single)), verifica As List(Of KeyValuePair(Of String, Single)))
        NomeFileTemporaneo()
        Dim serie As String = String.Join(", ", tipologie.Select(Function(kv) FettaJS(kv.Key, kv.Value))) & "|" &
                              String.Join(", ", verifica.Select(Function(kv) FettaJS(kv.Key, kv.Value)))
        ChartHelper.GeneraChart_RisultatiUmedia(NomeFile, Width, Height, titolo, serie)
    End Sub

    ''' <summary>
    ''' Writes the page of 021's law-check window: for each label (a table of checks) one bar per key of valori (the
    ''' share passed, positive, and failed, negative, in %), legenda as the subtitle. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_RisultatiVerifiche(titolo As String, legenda As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)))
        NomeFileTemporaneo()
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim serie As String = String.Join(", ", valori.Select(Function(kv) SerieJS(kv.Key, kv.Value)))
        ChartHelper.GeneraChart_RisultatiVerifiche(NomeFile, Width, Height, titolo, legenda, categorie, serie)
    End Sub

    ''' <summary>
    ''' Writes a stacked column page (named by 021's dispersing-surface window): one series per key of valori over the
    ''' labels etichette, coloured by colori (key to a quoted colour) where given. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_StackedColumn(titolo As String, sottotitolo As String, unitàMisura As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String))
        NomeFileTemporaneo()
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_StackedColumn(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, categorie, sb.ToString())
    End Sub

End Class
End Namespace

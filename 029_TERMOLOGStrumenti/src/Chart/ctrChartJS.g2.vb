Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>Whether the control draws a frame; the designers set it.</summary>
    Public Property Bordo As Boolean
        Get
            Return BorderStyle <> BorderStyle.None
        End Get
        Set(value As Boolean)
            BorderStyle = If(value, BorderStyle.FixedSingle, BorderStyle.None)
        End Set
    End Property

    ''' <summary>
    ''' Writes a line chart page with one series per key of valori over the labels etichette; NomeFile gets a temporary
    ''' page when empty. Call CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_PompeDiCalore(titolo As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), mostraValori As Boolean)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & e.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v))) & "] }, ")
        Next
        ChartHelper.GeneraChart_Line(NomeFile, Width, Height, titolo, "", "", categorie, sb.ToString(), "null", mostraValori)
    End Sub

    ''' <summary>
    ''' Writes a pie chart page with one slice per pair of valori (name, value), coloured by colori (name to a quoted
    ''' colour) where given; NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_Pie(titolo As String, sottotitolo As String, unitàMisura As String, valori As List(Of KeyValuePair(Of String, Double)), colori As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', y: " & Str(kv.Value).Trim())
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_Pie(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes a column chart page comparing, over the labels etichette, one series per key of valori, coloured by colori
    ''' (key to a quoted colour) where given; NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_Millesimi(titolo As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & e.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_Column(NomeFile, Width, Height, titolo, "", "", categorie, sb.ToString())
    End Sub

End Class
End Namespace

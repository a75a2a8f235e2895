Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' Writes a half-pie chart page (named by the solar program, 028) with one slice per pair of valori (name, value),
    ''' coloured by colori (name to a quoted colour) where given; NomeFile gets a temporary page when empty. Call
    ''' CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_SemiPie(titolo As String, sottotitolo As String, unitàMisura As String, valori As List(Of KeyValuePair(Of String, Double)), colori As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', y: " & Str(kv.Value).Trim())
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_SemiPie(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes a line chart page (named by the solar program, 028): one series per key of valori over the labels
    ''' etichette, in the colour colori gives for the key (a quoted CSS colour) where given, testoAsseY as the unit;
    ''' legenda is not drawn. NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_LineElettrico(titolo As String, sottotitolo As String, testoAsseY As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), legenda As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_Line(NomeFile, Width, Height, titolo, sottotitolo, testoAsseY, categorie, sb.ToString(), "null", False)
    End Sub

    ''' <summary>
    ''' Writes a column chart page of the bills (named by the solar program, 028): one series per key of valori over the
    ''' labels etichette, coloured by colori (key to a quoted colour) where given, unitàMisura as the unit.
    ''' </summary>
    Public Sub SetGrafico_Bollette(titolo As String, sottotitolo As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), unitàMisura As String)
        ScriviColonne(titolo, sottotitolo, unitàMisura, etichette, valori, Nothing, colori)
    End Sub

    ''' <summary>As SetGrafico_Bollette, for the yearly totals (the unit comes before the labels).</summary>
    Public Sub SetGrafico_Bollette_Annuali(titolo As String, sottotitolo As String, unitàMisura As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String))
        ScriviColonne(titolo, sottotitolo, unitàMisura, etichette, valori, Nothing, colori)
    End Sub

    ''' <summary>
    ''' Writes a stacked column chart page whose series are grouped in the stacks gruppi gives for each key (series of the
    ''' same group pile up, the groups stand side by side), coloured by colori where given.
    ''' </summary>
    Public Sub SetGrafico_StackedGroupedColumnWide(titolo As String, sottotitolo As String, testoAsseY As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), gruppi As Dictionary(Of String, String), colori As Dictionary(Of String, String))
        ScriviColonne(titolo, sottotitolo, testoAsseY, etichette, valori, gruppi, colori)
    End Sub

    Private Sub ScriviColonne(titolo As String, sottotitolo As String, unitàMisura As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), gruppi As Dictionary(Of String, String), colori As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            If gruppi IsNot Nothing AndAlso gruppi.ContainsKey(kv.Key) Then sb.Append(", stack: '" & gruppi(kv.Key).Replace("'", "\'") & "'")
            sb.Append(" }, ")
        Next
        If gruppi Is Nothing Then
            ChartHelper.GeneraChart_Column(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, categorie, sb.ToString())
        Else
            ChartHelper.GeneraChart_StackedColumn(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, categorie, sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Writes the page of a probe's hourly readings (named by the solar program, 028, for the year's irradiance): one
    ''' value of valori per hour from inizio on (up to fine's end of month), rounded to decimali places, as a line named
    ''' serie. NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_Sonda(serie As String, inizio As Date, fine As Date, valori As List(Of Double), decimali As Integer)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim ultima As Date = fine.AddMonths(1)
        Dim n As Integer = CInt(System.Math.Min(valori.Count, (ultima - inizio).TotalHours))
        Dim categorie As String = String.Join(", ", Enumerable.Range(0, n).Select(Function(h) "'" & inizio.AddHours(h).ToString("dd/MM HH") & "'"))
        Dim dati As String = String.Join(", ", valori.Take(n).Select(Function(v) Str(System.Math.Round(v, decimali)).Trim()))
        ChartHelper.GeneraChart_Line(NomeFile, Width, Height, If(serie, ""), "", "", categorie, "{ name: '" & If(serie, "").Replace("'", "\'") & "', data: [" & dati & "] }, ", "null", False)
    End Sub

End Class
End Namespace

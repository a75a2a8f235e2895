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
    ''' Writes a column chart page: one column series per key of yData over the categories xData, in the colour colors
    ''' gives for the key (a quoted CSS colour), yLabel as the unit; NomeFile gets a temporary page when empty. Call
    ''' CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_ColumnMulti(titolo As String, xLabel As String, yLabel As String, xData As String(), yData As Dictionary(Of String, List(Of Double)), colors As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", xData.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In yData
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v))) & "]")
            If colors IsNot Nothing AndAlso colors.ContainsKey(kv.Key) Then sb.Append(", color: " & colors(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_Column(NomeFile, Width, Height, titolo, xLabel, yLabel, categorie, sb.ToString())
    End Sub

    ''' <summary>
    ''' Saves the chart's picture (NomePNG) at the given size (height 0 keeps the control's proportions). The headless
    ''' browser the program exports with is not to be had here: the picture is what the control draws.
    ''' </summary>
    Public Sub EsportaPhantom(Optional larghezza As Integer = 0, Optional altezza As Integer = 0, Optional zoom As Single = 0, Optional attesa As Integer = 0, Optional cartella As String = "", Optional apri As Boolean = False, Optional stampa As Boolean = False)
        If String.IsNullOrEmpty(NomePNG) OrElse Width <= 0 OrElse Height <= 0 Then Exit Sub
        If larghezza <= 0 Then larghezza = Width
        If altezza <= 0 Then altezza = CInt(larghezza * Height / Width)
        Using bmp As New Bitmap(Width, Height)
            DrawToBitmap(bmp, New Rectangle(0, 0, Width, Height))
            Using scaled As New Bitmap(bmp, New Size(larghezza, altezza))
                scaled.Save(NomePNG, Imaging.ImageFormat.Png)
            End Using
        End Using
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

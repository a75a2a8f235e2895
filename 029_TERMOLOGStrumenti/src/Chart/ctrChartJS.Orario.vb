Imports System.IO
Imports Newtonsoft.Json

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>The page's zoom changed (the page posts "selectionchanged" with the new min and max of the x axis).</summary>
    Public Event ZoomChanged(sender As Object, min As Object, max As Object)
    ''' <summary>The page drew its chart again (the page posts "redraw").</summary>
    Public Event Redrawn(sender As Object, params As Object)

    ''' <summary>
    ''' Messages of the chart page are JSON objects with "Key" and "Value" (as 021's ctrHOME_Stampa reads them): Value is
    ''' an array for selectionchanged and redraw. Other keys are ignored.
    ''' </summary>
    Private Sub browser_WebMessageReceived(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2WebMessageReceivedEventArgs) Handles browser.WebMessageReceived
        Dim vObj = JsonConvert.DeserializeObject(e.WebMessageAsJson)
        Dim Key As Object = vObj("Key")
        If Key = "selectionchanged" Then
            RaiseEvent ZoomChanged(Me, vObj("Value")(0).value, vObj("Value")(1).value)
        ElseIf Key = "redraw" Then
            RaiseEvent Redrawn(Me, vObj("Value")(0).value)
        End If
    End Sub

    ''' <summary>
    ''' Writes the column page of a condominium (named by 021's ctrRisultati_Condominio and CtrDiagnosi): over the units ui
    ''' (the building first, as clGriglia_Condominio lists them) the EP of heating, cooling and hot water.
    ''' NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_Condominio(ui As List(Of String), EPH As List(Of Double), EPC As List(Of Double), EPW As List(Of Double))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", ui.Select(Function(u) "'" & u.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each s In {New KeyValuePair(Of String, List(Of Double))("EPH", EPH), New KeyValuePair(Of String, List(Of Double))("EPC", EPC), New KeyValuePair(Of String, List(Of Double))("EPW", EPW)}
            If s.Value Is Nothing Then Continue For
            sb.Append("{ name: '" & s.Key & "', data: [" & String.Join(", ", s.Value.Select(Function(v) Str(v).Trim())) & "] }, ")
        Next
        ChartHelper.GeneraChart_Column(NomeFile, Width, Height, "", "", "kWh/m²", categorie, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes the page of the monthly under/over heating of the hourly calculation (named by 021's ctrMotoreOrario_StatT
    ''' and clProgettoDinamicoPerStampa): over the months mesi, the hours (columns) and the temperatures (lines), each
    ''' series coloured by colori (key to a quoted colour) where given. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_OrarioUnderOverH(mesi As String(), ore As Dictionary(Of String, List(Of Integer)), temperature As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String))
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", mesi.Select(Function(m) "'" & m.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In ore
            sb.Append("{ type: 'column', yAxis: 1, name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        For Each kv In temperature
            sb.Append("{ type: 'line', yAxis: 0, name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "]")
            If colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key) Then sb.Append(", color: " & colori(kv.Key))
            sb.Append(" }, ")
        Next
        ChartHelper.GeneraChart_UnderOverHOrario(NomeFile, Width, Height, categorie, sb.ToString())
    End Sub

End Class
End Namespace

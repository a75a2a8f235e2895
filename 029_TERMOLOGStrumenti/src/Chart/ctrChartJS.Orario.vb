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

    Private Sub NomeFileOrario()
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = Path.Combine(Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
    End Sub

    ''' <summary>One series of a page: name, values (already written as JS), colour (quoted, from colori) and visibility where given.</summary>
    Private Shared Function SerieJS(nome As String, dati As String, colori As Dictionary(Of String, String), visibili As Dictionary(Of String, Boolean), Optional extra As String = "") As String
        Dim sb As New System.Text.StringBuilder("{ name: '" & nome.Replace("'", "\'") & "', data: [" & dati & "]")
        If colori IsNot Nothing AndAlso colori.ContainsKey(nome) Then sb.Append(", color: " & colori(nome))
        If visibili IsNot Nothing AndAlso visibili.ContainsKey(nome) Then sb.Append(", visible: " & If(visibili(nome), "true", "false"))
        If extra <> "" Then sb.Append(", " & extra)
        Return sb.Append(" }, ").ToString()
    End Function

    Private Shared Function NumeriJS(valori As IEnumerable(Of Double)) As String
        Return String.Join(", ", valori.Select(Function(v) Str(v).Trim()))
    End Function

    Private Shared Function DataJS(d As Date) As String
        Return "Date.UTC(" & d.Year & ", " & (d.Month - 1) & ", " & d.Day & ")"
    End Function

    ''' <summary>Min-max bands (arearange) and mean lines of (min, max, mean) values, on the y axis asse.</summary>
    Private Shared Function SerieMediaJS(valori As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse As Integer, colori As Dictionary(Of String, String), visibili As Dictionary(Of String, Boolean)) As String
        Dim sb As New System.Text.StringBuilder
        If valori Is Nothing Then Return ""
        For Each kv In valori
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value.Select(Function(t) t.Item3)), colori, visibili, "yAxis: " & asse))
            sb.Append(SerieJS(kv.Key & " min-max", String.Join(", ", kv.Value.Select(Function(t) "[" & Str(t.Item1).Trim() & ", " & Str(t.Item2).Trim() & "]")), Nothing, visibili, "type: 'arearange', fillOpacity: 0.3, linkedTo: ':previous', yAxis: " & asse))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The y axes of an hourly page: the first titled titolo, the second (opposite) used when asse2 differs.</summary>
    Private Shared Function AssiJS(titolo As String) As String
        Return "[{ title: { text: '" & titolo.Replace("'", "\'") & "' } }, { title: { text: '' }, opposite: true }]"
    End Function

    ''' <summary>
    ''' Writes the line page of monthly values (named by 021's ctrMotoreOrario_BilancioEnergetico): one series per key of
    ''' valori over etichette, coloured by colori and named by legenda (key to shown name) where given.
    ''' </summary>
    Public Sub SetGrafico_Line(titolo As String, sottotitolo As String, unitàMisura As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), legenda As Dictionary(Of String, String))
        NomeFileOrario()
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & e.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            Dim extra As String = If(legenda IsNot Nothing AndAlso legenda.ContainsKey(kv.Key), "id: '" & legenda(kv.Key).Replace("'", "\'") & "'", "")
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), colori, Nothing, extra))
        Next
        ChartHelper.GeneraChart_Line(NomeFile, Width, Height, titolo, sottotitolo, unitàMisura, categorie, sb.ToString(), "null", False)
    End Sub

    ''' <summary>
    ''' Writes the hourly page of the dynamic calculation (named by 021's ctrMotoreOrario_Calcolo): the series of elemento1
    ''' on the first y axis and those of elemento2 on the second when its group (asse2) differs from the first, one point
    ''' an hour from dal. colori and visibili are by series name. stampa belongs to the print layout, which the page reads.
    ''' </summary>
    Public Sub SetGrafico_Orario(titolo As String, dal As Date, al As Date, elemento1 As Dictionary(Of String, List(Of Double)), asse1 As Integer, elemento2 As Dictionary(Of String, List(Of Double)), asse2 As Integer, colori As Dictionary(Of String, String), visibili As Dictionary(Of String, Boolean), stampa As Boolean)
        NomeFileOrario()
        Dim sb As New System.Text.StringBuilder
        For Each kv In elemento1
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), colori, visibili, "yAxis: 0"))
        Next
        If elemento2 IsNot Nothing Then
            For Each kv In elemento2
                If asse2 = asse1 AndAlso elemento1.ContainsKey(kv.Key) Then Continue For
                sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), colori, visibili, "yAxis: " & If(asse2 = asse1, 0, 1)))
            Next
        End If
        ChartHelper.GeneraChart_RisultatiOrario(NomeFile, Width, Height, titolo, dal.ToShortDateString() & " - " & al.ToShortDateString(), "", sb.ToString(), AssiJS(titolo), DataJS(dal))
    End Sub

    ''' <summary>As SetGrafico_Orario with a daily (min, max, mean) point per series: a min-max band and a mean line.</summary>
    Public Sub SetGrafico_OrarioSemplificato(titolo As String, dal As Date, al As Date, elemento1 As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse1 As Integer, elemento2 As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse2 As Integer, colori As Dictionary(Of String, String), visibili As Dictionary(Of String, Boolean), stampa As Boolean)
        NomeFileOrario()
        Dim sb As New System.Text.StringBuilder(SerieMediaJS(elemento1, 0, colori, visibili))
        If elemento2 IsNot Nothing Then
            Dim altri = elemento2.Where(Function(kv) asse2 <> asse1 OrElse Not elemento1.ContainsKey(kv.Key)).ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value)
            sb.Append(SerieMediaJS(altri, If(asse2 = asse1, 0, 1), colori, visibili))
        End If
        ChartHelper.GeneraChart_RisultatiOrarioSemplificato(NomeFile, Width, Height, titolo, dal.ToShortDateString() & " - " & al.ToShortDateString(), "", sb.ToString(), AssiJS(titolo), DataJS(dal))
    End Sub

    ''' <summary>
    ''' Writes the hourly page of the probes (named by 021's ctrMotoreOrario_Sonda): one series per key of dati, one point an
    ''' hour from dal, shown as visibili says; asse is the chosen quantity (its title is titolo).
    ''' </summary>
    Public Sub SetGrafico_Sonde(titolo As String, dal As Date, al As Date, dati As Dictionary(Of String, List(Of Double)), asse As Integer, visibili As Dictionary(Of String, Boolean))
        NomeFileOrario()
        Dim sb As New System.Text.StringBuilder
        For Each kv In dati
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), Nothing, visibili))
        Next
        ChartHelper.GeneraChart_Sonde(NomeFile, Width, Height, titolo, dal.ToShortDateString() & " - " & al.ToShortDateString(), "", sb.ToString(), AssiJS(titolo), DataJS(dal))
    End Sub

    ''' <summary>As SetGrafico_Sonde with a daily (min, max, mean) point per series.</summary>
    Public Sub SetGrafico_SondeSemplificato(titolo As String, dal As Date, al As Date, dati As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse As Integer, visibili As Dictionary(Of String, Boolean))
        NomeFileOrario()
        ChartHelper.GeneraChart_SondeSemplificato(NomeFile, Width, Height, titolo, dal.ToShortDateString() & " - " & al.ToShortDateString(), "", SerieMediaJS(dati, 0, Nothing, visibili), AssiJS(titolo), DataJS(dal))
    End Sub

    ''' <summary>
    ''' Writes the statistics page of the hourly calculation (named by 021's ctrMotoreOrario_StatP): the monthly columns of
    ''' valori over mesi (first part), the heating and cooling totals (second and third part, one point per key), with
    ''' maxHR the top of the columns and the largest of valoriMaxMinAvg that of the lines.
    ''' </summary>
    Public Sub SetGrafico_OrarioStatistiche(mesi As String(), valori As Dictionary(Of String, List(Of Double)), maxHR As Double, valoriMaxMinAvg As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), sommaH As Dictionary(Of String, Double), sommaC As Dictionary(Of String, Double))
        NomeFileOrario()
        Dim categorie As String = String.Join(", ", mesi.Select(Function(m) "'" & m.Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In valori
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), colori, Nothing))
        Next
        For Each kv In valoriMaxMinAvg
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), colori, Nothing, "type: 'line', yAxis: 1"))
        Next
        Dim somme = Function(d As Dictionary(Of String, Double)) String.Join(", ", d.Select(Function(kv) "{ name: '" & kv.Key.Replace("'", "\'") & "', y: " & Str(kv.Value).Trim() & If(colori IsNot Nothing AndAlso colori.ContainsKey(kv.Key), ", color: " & colori(kv.Key), "") & " }"))
        Dim tutti = valoriMaxMinAvg.Values.SelectMany(Function(l) l).ToList()
        Dim maxP As Double = If(tutti.Count > 0, tutti.Max(), 0)
        ChartHelper.GeneraChart_StatisticheOrario(NomeFile, Width, Height, categorie, sb.ToString() & "|" & somme(sommaH) & "|" & somme(sommaC), Str(maxHR).Trim() & "|" & Str(maxP).Trim())
    End Sub

    ''' <summary>
    ''' Writes the monthly temperature page of the hourly calculation (named by 021's ctrMotoreOrario_StatT): for each key of
    ''' dati in order (air-radiant mean, air, operative) a min-max band and a mean line over mesi, coloured by legenda.
    ''' </summary>
    Public Sub SetGrafico_OrarioTemperature(mesi As String(), dati As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), legenda As Dictionary(Of String, String))
        NomeFileOrario()
        Dim categorie As String = String.Join(", ", mesi.Select(Function(m) "'" & m.Replace("'", "\'") & "'"))
        Dim serie As New List(Of String), minimi As New List(Of String), massimi As New List(Of String)
        For Each kv In dati
            serie.Add(SerieMediaJS(New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))) From {{kv.Key, kv.Value}}, 0, legenda, Nothing))
            minimi.Add(If(kv.Value.Count = 0, "null", Str(Math.Floor(kv.Value.Min(Function(t) t.Item1))).Trim()))
            massimi.Add(If(kv.Value.Count = 0, "null", Str(Math.Ceiling(kv.Value.Max(Function(t) t.Item2))).Trim()))
        Next
        ChartHelper.GeneraChart_TemperatureOrario(NomeFile, Width, Height, categorie, String.Join("|", serie), String.Join("|", minimi), String.Join("|", massimi))
    End Sub

    ''' <summary>
    ''' Writes the column page of the saving of primary energy per unit (named by 021's ctrRisultati_RisparmioEP): over the
    ''' units ui, the conventional EP of the state of fact and that of the project.
    ''' </summary>
    Public Sub SetGrafico_RisparmioEP(ui As String(), EPStatoDiFatto As List(Of Double), EPProgetto As List(Of Double))
        NomeFileOrario()
        Dim categorie As String = String.Join(", ", ui.Select(Function(u) "'" & u.Replace("'", "\'") & "'"))
        Dim serie As String = SerieJS("Stato di fatto", NumeriJS(EPStatoDiFatto), Nothing, Nothing) & SerieJS("Progetto", NumeriJS(EPProgetto), Nothing, Nothing)
        ChartHelper.GeneraChart_Column(NomeFile, Width, Height, "", "", "kWh/m²", categorie, serie)
    End Sub

End Class
End Namespace

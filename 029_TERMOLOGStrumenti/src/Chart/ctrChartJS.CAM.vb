Imports System.IO

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' Writes the page of 021's CAM results for recycled (or recyclable) content: one stacked column per material
    ''' category (categorie) with the series of serieCategorie (e.g. "Riciclato" / "Non Riciclato", kg). The subtitle
    ''' gives the share of the opaque structures (percentuale, %) against its limit (limite, a fraction: 0.30 is 30%),
    ''' for the lower and the upper case. serieOpache (category to the structures' name, part, rest) is the detail of
    ''' each column; the page does not draw it. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_CAM_Riciclo(titolo As String, nomeSerie As String, categorie As String(), serieCategorie As Dictionary(Of String, List(Of Double)),
                                      serieOpache As Dictionary(Of String, List(Of Tuple(Of String, Double, Double))),
                                      percentualeInf As Double, limiteInf As Double, percentualeSup As Double, limiteSup As Double)
        NomeFileTemporaneo()
        Dim cat As String = String.Join(", ", categorie.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        Dim sb As New System.Text.StringBuilder
        For Each kv In serieCategorie
            sb.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "] }, ")
        Next
        Dim sottotitolo As String = nomeSerie & ": " & percentualeInf.ToString("N1") & "% (limite " & (limiteInf * 100).ToString("N1") & "%) - " &
                                    percentualeSup.ToString("N1") & "% (limite " & (limiteSup * 100).ToString("N1") & "%)"
        ChartHelper.GeneraChart_StackedColumn(NomeFile, Width, Height, titolo, sottotitolo, "kg", cat, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes the page of 021's CAM operative-temperature check: one hourly line per room (key of temperature, values
    ''' in °C, one an hour from dataRif) and two constant lines for the lower (To_min) and upper (To_max) limit, on the
    ''' hourly page. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_CAM_Top(titolo As String, dataRif As Date, temperature As Dictionary(Of String, List(Of Double)), To_min As Single, To_max As Single)
        NomeFileOrario()
        Dim sb As New System.Text.StringBuilder
        Dim ore As Integer = 0
        For Each kv In temperature
            sb.Append(SerieJS(kv.Key, NumeriJS(kv.Value), Nothing, Nothing, "yAxis: 0"))
            ore = Math.Max(ore, kv.Value.Count)
        Next
        sb.Append(SerieJS("To min", NumeriJS(Enumerable.Repeat(CDbl(To_min), ore)), Nothing, Nothing, "yAxis: 0, dashStyle: 'Dash', color: 'blue'"))
        sb.Append(SerieJS("To max", NumeriJS(Enumerable.Repeat(CDbl(To_max), ore)), Nothing, Nothing, "yAxis: 0, dashStyle: 'Dash', color: 'red'"))
        ChartHelper.GeneraChart_RisultatiOrario(NomeFile, Width, Height, titolo, dataRif.ToShortDateString(), "", sb.ToString(), AssiJS("°C"), DataJS(dataRif))
    End Sub

End Class
End Namespace

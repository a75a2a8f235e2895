Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' Writes a line chart page (named by 021's reports): one series per key of valori over the labels etichette, in the
    ''' colour colori gives for the key (a quoted CSS colour) where given, testoAsseY as the unit; legenda is not drawn.
    ''' NomeFile gets a temporary page when empty. Call CaricaGrafico afterwards to show it.
    ''' </summary>
    Public Sub SetGrafico_Line(titolo As String, sottotitolo As String, testoAsseY As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), legenda As Dictionary(Of String, String))
        SetGrafico_LineElettrico(titolo, sottotitolo, testoAsseY, etichette, valori, colori, legenda)
    End Sub

    ''' <summary>
    ''' Writes the stacked column page of the rooms' winter heat losses (named by 021's winter loads report): one stack per
    ''' label of etichette (a room), one part per key of valori (transmission, ventilation, reheat), unitàMisura as the unit.
    ''' </summary>
    Public Sub SetGrafico_FabbisognoInvernale(titolo As String, sottotitolo As String, unitàMisura As String, etichette As String(), valori As Dictionary(Of String, List(Of Double)))
        Dim gruppi As New Dictionary(Of String, String)
        For Each k In valori.Keys
            gruppi.Add(k, "Fi")
        Next
        ScriviColonne(titolo, sottotitolo, unitàMisura, etichette, valori, gruppi, Nothing)
    End Sub

    ''' <summary>
    ''' Writes the three charts of the envelope's heat transfer coefficient (the FabbisognoInvolucro template): by kind of
    ''' structure (strutture: one series per key over wall, floor, ceiling, door, window, thermal bridge, ground; Nothing
    ''' values are left out as null), by zone (zone: name and H) and by orientation (orientamenti: one series per key
    ''' over N to NW). titolo and sottotitolo name the building and the limits; mostraValori is kept by the template.
    ''' </summary>
    Public Sub SetGrafico_FabbisognoInvolucro(titolo As String, sottotitolo As String, strutture As Dictionary(Of String, List(Of Double?)), zone As List(Of KeyValuePair(Of String, Double)), orientamenti As Dictionary(Of String, List(Of Double)), mostraValori As Boolean)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim sbS As New System.Text.StringBuilder
        For Each kv In strutture
            sbS.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) If(v.HasValue, Str(v.Value).Trim(), "null"))) & "] }, ")
        Next
        Dim sbH As New System.Text.StringBuilder
        For Each kv In zone
            sbH.Append("{ name: '" & kv.Key.Replace("'", "\'").Replace("|", " ") & "', y: " & Str(kv.Value).Trim() & " }, ")
        Next
        Dim sbO As New System.Text.StringBuilder
        For Each kv In orientamenti
            sbO.Append("{ name: '" & kv.Key.Replace("'", "\'") & "', data: [" & String.Join(", ", kv.Value.Select(Function(v) Str(v).Trim())) & "] }, ")
        Next
        ChartHelper.GeneraChart_FabbisognoInvolucro(NomeFile, Width, Height, titolo.Replace("|", " "), sottotitolo.Replace("|", " "), sbS.ToString() & "|" & sbH.ToString() & "|" & sbO.ToString())
    End Sub

End Class
End Namespace

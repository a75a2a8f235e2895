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
    ''' <summary>
    ''' Writes the hourly chart page of the dynamic calculation (named by 021's reports): one line per key of dati1 and dati2
    ''' (the series of the two axes asse1 and asse2 the user picked), one point per hour from inizio on, coloured by colori and
    ''' hidden where visibilita says False. titolo names the axes.
    ''' </summary>
    Public Sub SetGrafico_Orario(titolo As String, inizio As Date, fine As Date, dati1 As Dictionary(Of String, List(Of Double)), asse1 As Integer, dati2 As Dictionary(Of String, List(Of Double)), asse2 As Integer, colori As Dictionary(Of String, String), visibilita As Dictionary(Of String, Boolean), animazione As Boolean)
        Dim n As Integer = 0
        Dim sb As New System.Text.StringBuilder
        For Each dati In {dati1, dati2}
            If dati Is Nothing Then Continue For
            For Each kv In dati
                n = Math.Max(n, kv.Value.Count)
                sb.Append(SerieOraria(kv.Key, kv.Value, colori, visibilita))
            Next
        Next
        Dim etichette As New List(Of String)
        For i As Integer = 0 To n - 1
            etichette.Add(inizio.AddHours(i).ToString("dd/MM HH:00"))
        Next
        ScriviLinee(titolo, etichette, sb.ToString())
    End Sub

    ''' <summary>
    ''' As SetGrafico_Orario for long periods: one point per day from inizio on, each value a (minimum, maximum, mean)
    ''' tuple; the mean is drawn as the series, the minimum and maximum as thin lines of the same colour.
    ''' </summary>
    Public Sub SetGrafico_OrarioSemplificato(titolo As String, inizio As Date, fine As Date, dati1 As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse1 As Integer, dati2 As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), asse2 As Integer, colori As Dictionary(Of String, String), visibilita As Dictionary(Of String, Boolean), animazione As Boolean)
        Dim n As Integer = 0
        Dim sb As New System.Text.StringBuilder
        For Each dati In {dati1, dati2}
            If dati Is Nothing Then Continue For
            For Each kv In dati
                n = Math.Max(n, kv.Value.Count)
                sb.Append(SerieOraria(kv.Key, kv.Value.Select(Function(t) t.Item3).ToList(), colori, visibilita))
                sb.Append(SerieOraria(kv.Key & " min", kv.Value.Select(Function(t) t.Item1).ToList(), ColoreDi(colori, kv.Key), VisibileDi(visibilita, kv.Key)))
                sb.Append(SerieOraria(kv.Key & " max", kv.Value.Select(Function(t) t.Item2).ToList(), ColoreDi(colori, kv.Key), VisibileDi(visibilita, kv.Key)))
            Next
        Next
        Dim etichette As New List(Of String)
        For i As Integer = 0 To n - 1
            etichette.Add(inizio.AddDays(i).ToString("dd/MM"))
        Next
        ScriviLinee(titolo, etichette, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes the monthly under/overheating page: columns of the hours (ore) and lines of the degree-hours (temperature)
    ''' per month of mesi, coloured by colori where given.
    ''' </summary>
    Public Sub SetGrafico_OrarioUnderOverH(mesi As String(), ore As Dictionary(Of String, List(Of Integer)), temperature As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String))
        Dim sb As New System.Text.StringBuilder
        For Each kv In ore
            sb.Append(SerieOraria(kv.Key, kv.Value.Select(Function(v) CDbl(v)).ToList(), colori, Nothing, "column"))
        Next
        For Each kv In temperature
            sb.Append(SerieOraria(kv.Key, kv.Value, colori, Nothing, "line"))
        Next
        ScriviColonneMiste("", "", mesi, sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes the monthly temperature statistics page: for each key of temperature (radiant, air, operative) the monthly
    ''' mean as a line and the minimum and maximum as thin lines, each value a (minimum, maximum, mean) tuple; colori
    ''' gives the colour of a key where it has one.
    ''' </summary>
    Public Sub SetGrafico_OrarioTemperature(mesi As String(), temperature As Dictionary(Of String, List(Of Tuple(Of Double, Double, Double))), colori As Dictionary(Of String, String))
        Dim sb As New System.Text.StringBuilder
        For Each kv In temperature
            sb.Append(SerieOraria(kv.Key, kv.Value.Select(Function(t) t.Item3).ToList(), colori, Nothing))
            sb.Append(SerieOraria(kv.Key & " min", kv.Value.Select(Function(t) t.Item1).ToList(), ColoreDi(colori, kv.Key), Nothing))
            sb.Append(SerieOraria(kv.Key & " max", kv.Value.Select(Function(t) t.Item2).ToList(), ColoreDi(colori, kv.Key), Nothing))
        Next
        ScriviLinee("", mesi.ToList(), sb.ToString())
    End Sub

    ''' <summary>
    ''' Writes the monthly load statistics page: stacked columns of the hours in each load band (ore, up to ymaxOre) and
    ''' lines of the power (potenza: minimum, mean, maximum) per month of mesi, coloured by colori; the season totals
    ''' of heating (totaliH) and cooling (totaliC) go in the subtitle.
    ''' </summary>
    Public Sub SetGrafico_OrarioStatistiche(mesi As String(), ore As Dictionary(Of String, List(Of Double)), ymaxOre As Double, potenza As Dictionary(Of String, List(Of Double)), colori As Dictionary(Of String, String), totaliH As Dictionary(Of String, Double), totaliC As Dictionary(Of String, Double))
        Dim sb As New System.Text.StringBuilder
        For Each kv In ore
            sb.Append(SerieOraria(kv.Key, kv.Value, colori, Nothing, "column").Replace(" }, ", ", stack: 'ore' }, "))
        Next
        For Each kv In potenza
            sb.Append(SerieOraria(kv.Key, kv.Value, colori, Nothing, "line"))
        Next
        Dim totali As IEnumerable(Of String) = If(totaliH, New Dictionary(Of String, Double)).Concat(If(totaliC, New Dictionary(Of String, Double))).Select(Function(kv) kv.Key & ": " & kv.Value.ToString("N0"))
        ScriviColonneMiste("", String.Join(" - ", totali), mesi, sb.ToString())
    End Sub

    Private Shared Function ColoreDi(colori As Dictionary(Of String, String), chiave As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        If colori IsNot Nothing AndAlso colori.ContainsKey(chiave) Then
            d.Add(chiave & " min", colori(chiave))
            d.Add(chiave & " max", colori(chiave))
        End If
        Return d
    End Function

    Private Shared Function VisibileDi(visibilita As Dictionary(Of String, Boolean), chiave As String) As Dictionary(Of String, Boolean)
        Dim d As New Dictionary(Of String, Boolean)
        If visibilita IsNot Nothing AndAlso visibilita.ContainsKey(chiave) Then
            d.Add(chiave & " min", visibilita(chiave))
            d.Add(chiave & " max", visibilita(chiave))
        End If
        Return d
    End Function

    Private Shared Function SerieOraria(nome As String, valori As List(Of Double), colori As Dictionary(Of String, String), visibilita As Dictionary(Of String, Boolean), Optional tipo As String = Nothing) As String
        Dim s As String = "{ name: '" & nome.Replace("'", "\'") & "', data: [" & String.Join(", ", valori.Select(Function(v) If(Double.IsNaN(v), "null", Str(v).Trim()))) & "]"
        If colori IsNot Nothing AndAlso colori.ContainsKey(nome) Then s &= ", color: " & colori(nome)
        If visibilita IsNot Nothing AndAlso visibilita.ContainsKey(nome) AndAlso Not visibilita(nome) Then s &= ", visible: false"
        If tipo IsNot Nothing Then s &= ", type: '" & tipo & "'"
        Return s & " }, "
    End Function

    Private Sub ScriviLinee(titolo As String, etichette As IEnumerable(Of String), serie As String)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        ChartHelper.GeneraChart_Line(NomeFile, Width, Height, titolo, "", "", categorie, serie, "null", False)
    End Sub

    Private Sub ScriviColonneMiste(titolo As String, sottotitolo As String, etichette As String(), serie As String)
        If String.IsNullOrEmpty(NomeFile) Then NomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Name & "_" & Guid.NewGuid().ToString("N") & ".html")
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'") & "'"))
        ChartHelper.GeneraChart_StackedColumn(NomeFile, Width, Height, titolo, sottotitolo, "", categorie, serie)
    End Sub

End Class
End Namespace

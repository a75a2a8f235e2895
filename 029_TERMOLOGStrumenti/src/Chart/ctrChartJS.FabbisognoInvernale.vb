Namespace Chart
Partial Public Class ctrChartJS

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

Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' Writes the page of the summer loads of 021's ctrDISPERSIONI_Fabbisogno (the FabbisognoEstivo template): for each
    ''' label of etichette (a room or zone) the split of the load (frazione: one series per key, latent and sensible) and
    ''' its contributions (contributi: one series per key, transmission, radiation, internal gains, air changes).
    ''' Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_FabbisognoEstivo(titolo As String, etichette As String(), frazione As Dictionary(Of String, List(Of Double)), contributi As Dictionary(Of String, List(Of Double)))
        NomeFileTemporaneo()
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'").Replace("|", " ") & "'"))
        Dim serie As String = String.Join(", ", frazione.Select(Function(kv) SerieJS(kv.Key.Replace("'", "\'").Replace("|", " "), kv.Value))) & "|" &
                              String.Join(", ", contributi.Select(Function(kv) SerieJS(kv.Key.Replace("'", "\'").Replace("|", " "), kv.Value)))
        ChartHelper.GeneraChart_FabbisognoEstivo(NomeFile, Width, Height, If(titolo, "").Replace("|", " "), categorie, "", serie)
    End Sub

    ''' <summary>
    ''' Writes the page of the lighting needs of 021's ctrDISPERSIONI_Fabbisogno (the FabbisognoIlluminazione template):
    ''' the twelve monthly values of each key of mensili (external, internal, parasitic) and, for each label of etichette
    ''' (a room), the seasonal values of each key of interna. Call CaricaGrafico afterwards.
    ''' </summary>
    Public Sub SetGrafico_FabbisognoIlluminazione(titolo As String, mensili As Dictionary(Of String, List(Of Double)), etichette As String(), interna As Dictionary(Of String, List(Of Double)))
        NomeFileTemporaneo()
        Dim categorie As String = String.Join(", ", etichette.Select(Function(e) "'" & If(e, "").Replace("'", "\'").Replace("|", " ") & "'"))
        Dim serie As String = String.Join(", ", mensili.Select(Function(kv) SerieJS(kv.Key.Replace("'", "\'").Replace("|", " "), kv.Value))) & "|" &
                              String.Join(", ", interna.Select(Function(kv) SerieJS(kv.Key.Replace("'", "\'").Replace("|", " "), kv.Value)))
        ChartHelper.GeneraChart_FabbisognoIlluminazione(NomeFile, Width, Height, If(titolo, "").Replace("|", " "), categorie, serie)
    End Sub

End Class
End Namespace

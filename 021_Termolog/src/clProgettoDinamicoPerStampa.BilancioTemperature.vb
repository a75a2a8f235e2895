' EsportaGraficoBilancioCoolingHeating (never called in this build) hands this chart its series
' as (key, (column, column, 0, title)) with the numbers 7, 2 and 3; nothing in the repo says what they select, so the
' chart is not drawn: the log says so and the print goes on without it.
Partial Public Class clProgettoDinamicoPerStampa
    Private Sub EsportaGraficoBilancioTemperatureTHC(ByVal grafico As Integer, ByVal titolo As String, ByVal serie As List(Of Tuple(Of String, (Integer, Integer, Integer, String))), ByVal visibile As Boolean, ByVal asse1 As Integer, ByVal asse2 As Integer)
        Strumenti.LogWriter.Log.WriteMessage("EsportaGraficoBilancioTemperatureTHC: the temperature balance chart is not available in this build")
    End Sub
End Class

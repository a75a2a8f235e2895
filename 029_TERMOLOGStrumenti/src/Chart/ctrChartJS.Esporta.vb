Namespace Chart
Partial Public Class ctrChartJS

    ''' <summary>
    ''' The envelope's heat balance page as the diagnosis print asks it (stampa: the page goes into a print; it is the
    ''' same page).
    ''' </summary>
    Public Sub SetGrafico_RisultatiInvolucro(titolo As String, sottotitolo As String, QHtr As List(Of Double), QHve As List(Of Double), QsolEsterni As List(Of Double), QsolInterni As List(Of Double), Qint As List(Of Double),
                                             sfasamentoH As Double, sfasamentoPercH As Double, sfasamentoC As Double, sfasamentoPercC As Double, lombardia As Boolean, stampa As Boolean)
        SetGrafico_RisultatiInvolucro(titolo, sottotitolo, QHtr, QHve, QsolEsterni, QsolInterni, Qint, sfasamentoH, sfasamentoPercH, sfasamentoC, sfasamentoPercC, lombardia)
    End Sub

End Class
End Namespace

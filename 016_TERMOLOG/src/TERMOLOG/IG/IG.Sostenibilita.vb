Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
    ' The structure that the sustainability program's element panels edit: the last one selected in the drawing.
    Partial Public Class IG
        Public Function selezione_GeUltimaStrutturaSelezionata() As Struttura
            On Error Resume Next
            Dim ultima As Struttura = Nothing
            For Each livello In pEdificio.Livelli
                For Each s As Struttura In livello.Strutture
                    If s.Grafica.Selezionata Then ultima = s
                Next
            Next
            Return ultima
        End Function
    End Class
End Namespace

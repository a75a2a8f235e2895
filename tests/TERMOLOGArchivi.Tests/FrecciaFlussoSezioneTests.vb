Imports System.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The heat-flow arrow drawn across the section of a structure in the Glaser view.
Public Class FrecciaFlussoSezioneTests

    ' A 300 mm floor drawn at 1 px/mm from (50, 100): its layers span y 100 to 400, and the
    ' downward arrow crosses them, its head just below the bottom face.
    <Fact> Sub Freccia_del_pavimento_attraversa_la_sezione()
        Dim d As New Draw.DrawOpaca With {.Nome = "Solaio", .Tipo = Opaca.TIPO_FRM_DB_PAVIMENTO, .Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE, .DrawFreccia = True}
        For k = 1 To 3
            d.Materiali.Add(New Materiale With {.Nome = "Strato " & k, .Tipo = 1, .Spessore = 100, .TipoFill = 1})
        Next
        Using bm As New Bitmap(500, 600), g = Graphics.FromImage(bm)
            g.Clear(Color.White)
            d.Disegna(g, 50, 100, 1, 300)
            Assert.NotEqual(Color.White.ToArgb(), bm.GetPixel(200, 430).ToArgb())
        End Using
    End Sub

End Class

Imports System.Drawing
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The section drawing of a wall, with one of its layers highlighted as when the user clicks it.
Public Class DisegnoStratiEvidenziatiTests

    ' Three 100 mm layers drawn at 1 px/mm from (50, 50), side by side or stacked.
    Private Shared Function ColoriDegliStrati(orientamento As Opaca.E_ORIENTAMENTO_OPACA, evidenziato As Integer) As Color()
        Dim d As New Draw.DrawOpaca With {.Nome = "Muro", .Tipo = Opaca.TIPO_FRM_DB_PARETE, .Orientamento = orientamento, .EvidenzaStratoNumero = evidenziato}
        For k = 1 To 3
            d.Materiali.Add(New Materiale With {.Nome = "Strato " & k, .Tipo = 1, .Spessore = 100, .TipoFill = 0, .ColoreFill = Color.Tan.ToArgb()})
        Next
        Using bm As New Bitmap(500, 500), g = Graphics.FromImage(bm)
            g.Clear(Color.White)
            d.Disegna(g, 50, 50, 1, 200)
            If orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Then
                Return {bm.GetPixel(100, 150), bm.GetPixel(200, 150), bm.GetPixel(300, 150)}
            End If
            ' Walls stack their first layer at the bottom.
            Return {bm.GetPixel(150, 300), bm.GetPixel(150, 200), bm.GetPixel(150, 100)}
        End Using
    End Function

    <Fact> Sub Strato_evidenziato_in_blu_con_strati_affiancati()
        Dim c = ColoriDegliStrati(Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE, 3)
        Assert.Equal(Color.RoyalBlue.ToArgb(), c(2).ToArgb())
        Assert.Equal(Color.White.ToArgb(), c(0).ToArgb())
    End Sub

    <Fact> Sub Strato_evidenziato_in_blu_con_strati_sovrapposti()
        Dim c = ColoriDegliStrati(Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE, 2)
        Assert.Equal(Color.RoyalBlue.ToArgb(), c(1).ToArgb())
        Assert.Equal(Color.White.ToArgb(), c(0).ToArgb())
    End Sub

    ' The same highlight in the section drawn from a structure, three 60 px strips from x = 110.
    <Fact> Sub Strato_evidenziato_in_blu_nella_sezione_della_struttura()
        Dim muro As New Opaca With {.Nome = "Muro", .Tipo = Opaca.TIPO_FRM_DB_PARETE, .Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE}
        For k = 1 To 3
            muro.Materiali.Add(New Materiale With {.Nome = "Strato " & k, .Tipo = 1, .Spessore = 100, .TipoFill = 0, .ColoreFill = Color.Tan.ToArgb()})
        Next
        Dim d As New Draw.DrawOpacaEnh With {.Struttura = muro, .EvidenzaStratoNumero = 3}
        Using bm As New Bitmap(400, 300), g = Graphics.FromImage(bm)
            g.Clear(Color.White)
            d.Disegna(g, New Rectangle(0, 0, 400, 300))
            Assert.Equal(Color.RoyalBlue.ToArgb(), bm.GetPixel(260, 150).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bm.GetPixel(140, 150).ToArgb())
        End Using
    End Sub

End Class

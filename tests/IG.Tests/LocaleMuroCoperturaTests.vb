Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class LocaleMuroCoperturaTests

    ' A U-shaped room (6 x 4 m less the 2 x 3 m notch, 18 m²) divided along y = 2 across both arms: the line
    ' leaves three pieces, the bottom and the two arms, and the three rooms keep the whole 18 m².
    <Fact>
    Public Sub LocaleAUDivisoInTrePezziTieneLaSuaArea()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New TERMOLOG.Archivi.clProgetto
            Dim angoli As New List(Of PointF) From {New PointF(0, 0), New PointF(6, 0), New PointF(6, 4), New PointF(4, 4),
                                                     New PointF(4, 1), New PointF(2, 1), New PointF(2, 4), New PointF(0, 4)}
            ig.Aggiungi_Involucro_LocaleClimatizzato(angoli, 0, 0.3)
            ig.Modifica_Poligono_TagliaLungoSegmento(-1, 2, 7, 2)
            Dim locali = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Where(Function(s) s.IsLocale()).ToList()
            Assert.Equal(3, locali.Count)
            Assert.Equal(18.0, locali.Sum(Function(l) Math.Abs(l.Grafica.GetPoligono().GetArea())), 3)
        End Using
    End Sub

    ' A wall drawn at right angles onto a 45° wall, ending on its axis: the 45° wall is split there, as a
    ' horizontal one would be.
    <Fact>
    Public Sub MuroPerpendicolareSpezzaIlMuroA45Gradi()
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = New TERMOLOG.Archivi.clProgetto
            ig.Aggiungi_Involucro_Parete(0, 0, 4, 4, 1, 0.3)
            ig.Aggiungi_Involucro_Parete(3, 1, 2, 2, 1, 0.3)
            Assert.Equal(3, ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Count(Function(s) s.IsParete()))
        End Using
    End Sub

    ' The roof command clicked on three points in a row: they enclose no surface, the IG says so and adds no roof.
    <Fact>
    Public Sub CoperturaSuTrePuntiAllineatiNonAggiunta()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.pInputIDStruttura = 1
            ig.p_Modo = TERMOLOG.IG.IG.E_MODO.E_INSERT_COPERTURA
            Dim suMouseUp = GetType(TERMOLOG.IG.IG).GetMethod("D2DImpianto_eMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim messaggi As New List(Of Form)
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       For Each m In Application.OpenForms.Cast(Of Form).ToList()
                                           If m.GetType.Name = "MessageBoxForm" AndAlso Not messaggi.Contains(m) Then
                                               messaggi.Add(m)
                                               m.BeginInvoke(New Action(AddressOf m.Close))
                                           End If
                                       Next
                                   End Sub
                t.Start()
                ' three left clicks along y = 0, then the right click that ends the roof
                Dim clic = {0.0F, 2.0F, 4.0F, 4.0F}
                For k = 0 To 3
                    Dim px, py As Single
                    ig.D2DImpianto.FromUserToPixel(clic(k), 0, px, py)
                    suMouseUp.Invoke(ig, {ig.D2DImpianto, New Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs(If(k < 3, MouseButtons.Left, MouseButtons.Right), 1, CInt(px) + 1, CInt(py), 0)})
                Next
            End Using
            Assert.DoesNotContain(ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura), Function(s) s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA)
            Assert.Single(messaggi)
        End Using
    End Sub
End Class

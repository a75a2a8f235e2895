Imports Bralerex.XCAD2D.D2D.Designer
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
    ''' <summary>
    ''' The IG pieces the other pieces call and no file holds: the 2D drawing of a level's structures, the picks on the
    ''' plant's objects, and the filters of the ground-floor calculation.
    ''' </summary>
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        ''' <summary>Model distance under which two points of the plant count as the same point.</summary>
        Private Const TOLLERANZA_CLIC As Single = 0.2F

        ''' <summary>
        ''' Draws the structures of a level (the current one when idlive is -1) on the designer, each as the outline of its
        ''' graphic (chosen by the colouring in use, Disegna_GetGrafica) with the structure's GUID as the shape's id;
        ''' a level drawn in the background is passive.
        ''' </summary>
        Private Sub Disegna_Strutture(ByVal dove As Designer2D, ByVal LivelloPrecedente As Boolean, ByVal idlive As Integer)
            On Error Resume Next
            Dim liv As Integer = If(idlive >= 0, idlive, Livelli_LivelloCorrente())
            Dim ox As Single = pEdificio.OxZ + pEdificio.Dx
            Dim oy As Single = pEdificio.OyZ + pEdificio.Dy
            For Each stru As Struttura In pEdificio.Livelli(liv).Strutture
                Dim colore As Drawing.Color
                Dim g As Primitiva = Disegna_GetGrafica(stru, colore)
                If g Is Nothing OrElse g.Punti Is Nothing OrElse g.Punti.Count < 2 Then Continue For
                Dim sh As New XCad.drawPolilinea With {.Grafica = g}
                sh.Disegna(g.Punti, ox, oy, pEdificio.Scala, If(pEdificio.My_Settings_TREDNomi, stru.Nome, ""), stru.Nome)
                sh.Id = stru.GUID
                sh.Passive = LivelloPrecedente OrElse g.Bloccato
                sh.Selected = g.Selezionata AndAlso Not LivelloPrecedente
                dove.LayerCollection.SelectedLayer.AddNewShape(sh)
            Next
        End Sub

        ''' <summary>Whether two points are within the given distance of each other.</summary>
        Private Shared Function Impianti_PuntiVicini(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal tolleranza As Single) As Boolean
            Return Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2) <= tolleranza
        End Function

        ''' <summary>
        ''' The plant object of the current level at a point: a pipe whose end is there (inizio True at its first point),
        ''' or another object one of whose points is there. False when none.
        ''' </summary>
        Private Function Impianti_ClicOnObject(ByVal x As Single, ByVal y As Single, ByRef oggetto As clClasseBase, ByRef inizio As Boolean) As Boolean
            Dim nomeLivello As String = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
            For Each o As clClasseBase In pImpianto.collOggetti
                If o.istanzaDisegno Is Nothing OrElse o.istanzaDisegno.Livello <> nomeLivello OrElse o.istanzaDisegno.Punti.Count = 0 Then Continue For
                Dim p = o.istanzaDisegno.Punti
                If o.isTubo OrElse o.isAdduzione Then
                    If Impianti_PuntiVicini(x, y, p(0).X, p(0).Y, TOLLERANZA_CLIC) Then
                        oggetto = o : inizio = True : Return True
                    End If
                    If Impianti_PuntiVicini(x, y, p(p.Count - 1).X, p(p.Count - 1).Y, TOLLERANZA_CLIC) Then
                        oggetto = o : inizio = False : Return True
                    End If
                ElseIf p.Any(Function(q) Impianti_PuntiVicini(x, y, q.X, q.Y, TOLLERANZA_CLIC)) Then
                    oggetto = o : inizio = False : Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>The plant object at the last click (none while CTRL, which draws freely, is held).</summary>
        Private Function Impianti_LastClicOnObject(ByRef oggetto As clClasseBase, ByVal CTRL As Boolean) As Boolean
            If CTRL OrElse pListaCLIC.Count = 0 Then Return False
            Dim inizio As Boolean
            Return Impianti_ClicOnObject(pListaCLIC(pListaCLIC.Count - 1).X, pListaCLIC(pListaCLIC.Count - 1).Y, oggetto, inizio)
        End Function

        ''' <summary>Takes away the inner point of a selected pipe of the current level that lies at (x, y); the ends stay.</summary>
        Private Sub Impianti_EliminaPunto(ByVal x As Single, ByVal y As Single)
            Dim nomeLivello As String = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
            For Each o As clClasseBase In pImpianto.collOggetti
                If Not (o.isTubo OrElse o.isAdduzione) OrElse Not o.Selezionato OrElse o.istanzaDisegno.Livello <> nomeLivello Then Continue For
                Dim p = o.istanzaDisegno.Punti
                For i As Integer = 1 To p.Count - 2
                    If Impianti_PuntiVicini(x, y, p(i).X, p(i).Y, TOLLERANZA_CLIC) Then
                        Undo_Push(True)
                        p.RemoveAt(i)
                        Aggiorna(False)
                        Return
                    End If
                Next
            Next
        End Sub

        ''' <summary>Selects the structure or plant object a node of the elements tree stands for (the node's name is its GUID).</summary>
        Private Sub Selezione_ClicTreeview(ByVal nodo As DevComponents.AdvTree.Node)
            If nodo Is Nothing OrElse String.IsNullOrEmpty(nodo.Name) Then Return
            Selezione_SelezionaTutto(False)
            Dim trovato As Boolean = False
            For Each stru As Struttura In pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture
                If stru.GUID = nodo.Name Then stru.Grafica.Selezionata = True : trovato = True
            Next
            For Each o As clClasseBase In pImpianto.collOggetti
                If o.GUID = nodo.Name Then o.Selezionato = True : trovato = True
            Next
            If trovato Then Aggiorna(False)
        End Sub

        ''' <summary>Exports the section of the 3D view the floating button stands on: the drawing, as DXF.</summary>
        Private Sub DXF_EsportaSezioneDXF()
            DXF_EsportaDXF()
        End Sub

        ' The ground-floor calculation's filters (List.FindAll): rooms and unheated rooms that have an outline, walls that
        ' give heat to the outside or to the ground, floors that are not on the ground (the slabs over a lower level).
        Private Shared Function LocaliPoligonSelection(ByVal s As Struttura) As Boolean
            Return s.Grafica IsNot Nothing AndAlso s.Grafica.Punti IsNot Nothing AndAlso s.Grafica.Punti.Count > 2
        End Function

        Private Shared Function LocaliNonPoligonSelection(ByVal s As Struttura) As Boolean
            Return LocaliPoligonSelection(s)
        End Function

        Private Shared Function PavimentoPerimetriSelection(ByVal s As Struttura) As Boolean
            Return s.DisperdeVersoEsterno() OrElse s.DisperdeVersoTerreno()
        End Function

        Private Shared Function PavimentoPerimetriSelection2(ByVal s As Struttura) As Boolean
            Return PavimentoPerimetriSelection(s)
        End Function

        Private Shared Function Pavimento_soffittiSelection(ByVal s As Struttura) As Boolean
            Return s.Verso <> "Terreno" AndAlso LocaliPoligonSelection(s)
        End Function
        ''' <summary>The generic snap grid back to the drawing's axes, from the origin.</summary>
        Public Sub Impianti_ResetGriglia()
            grid_ox = 0 : grid_oy = 0
            grid_versore_x = WW.Math.Vector2D.XAxis
            grid_versore_y = WW.Math.Vector2D.YAxis
            D2DImpianto.griglia_ox = 0
            D2DImpianto.griglia_oy = 0
            D2DImpianto.griglia_angolo = 0
        End Sub

        ''' <summary>The selected pipes of the current level that have at least two points.</summary>
        Private Function Impianti_TubiSelezionati() As List(Of clClasseBase)
            Dim nomeLivello As String = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
            Return pImpianto.collOggetti.Cast(Of clClasseBase).Where(Function(o) (o.isTubo OrElse o.isAdduzione) AndAlso o.Selezionato AndAlso o.istanzaDisegno.Livello = nomeLivello AndAlso o.istanzaDisegno.Punti.Count > 1).ToList()
        End Function

        ''' <summary>Makes the selected pipes horizontal: every point takes the Y of the pipe's first point.</summary>
        Public Sub Impianti_Tubi_Rendi_H()
            Dim tubi = Impianti_TubiSelezionati()
            If tubi.Count = 0 Then Return
            Undo_Push(True)
            For Each t In tubi
                Dim p = t.istanzaDisegno.Punti
                For i As Integer = 1 To p.Count - 1
                    p(i) = New PointF(p(i).X, p(0).Y)
                Next
            Next
            Aggiorna(False)
        End Sub

        ''' <summary>Makes the selected pipes vertical: every point takes the X of the pipe's first point.</summary>
        Public Sub Impianti_Tubi_Rendi_V()
            Dim tubi = Impianti_TubiSelezionati()
            If tubi.Count = 0 Then Return
            Undo_Push(True)
            For Each t In tubi
                Dim p = t.istanzaDisegno.Punti
                For i As Integer = 1 To p.Count - 1
                    p(i) = New PointF(p(0).X, p(i).Y)
                Next
            Next
            Aggiorna(False)
        End Sub

        ''' <summary>
        ''' Turns the other selected pipes about their first point so that each runs the way the first selected one runs
        ''' (from its first to its last point), keeping their lengths.
        ''' </summary>
        Public Sub Impianti_Tubi_Rendi_Paralleli()
            Dim tubi = Impianti_TubiSelezionati()
            If tubi.Count < 2 Then Return
            Dim r = tubi(0).istanzaDisegno.Punti
            Dim dx As Double = r(r.Count - 1).X - r(0).X, dy As Double = r(r.Count - 1).Y - r(0).Y
            Dim l0 As Double = Math.Sqrt(dx * dx + dy * dy)
            If l0 = 0 Then Return
            Undo_Push(True)
            For Each t In tubi.Skip(1)
                Dim p = t.istanzaDisegno.Punti
                Dim lung As Double = Math.Sqrt((p(p.Count - 1).X - p(0).X) ^ 2 + (p(p.Count - 1).Y - p(0).Y) ^ 2)
                Dim inizio = p(0)
                p.Clear()
                p.Add(inizio)
                p.Add(New PointF(CSng(inizio.X + dx / l0 * lung), CSng(inizio.Y + dy / l0 * lung)))
            Next
            Aggiorna(False)
        End Sub

        ''' <summary>
        ''' Connects the selected emitters (radiators, fan coils, panels) of the current level to the selected manifold, each
        ''' with a new pipe from the manifold to the emitter.
        ''' </summary>
        Public Sub Impianti_ConnettiTerminali()
            Dim nomeLivello As String = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome
            Dim sel = pImpianto.collOggetti.Cast(Of clClasseBase).Where(Function(o) o.Selezionato AndAlso o.istanzaDisegno.Livello = nomeLivello AndAlso o.istanzaDisegno.Punti.Count > 0).ToList()
            Dim collettore = sel.FirstOrDefault(Function(o) o.isCollettore)
            If collettore Is Nothing Then Return
            Dim terminali = sel.Where(Function(o) o.isRadiatore OrElse o.isVentilConvettore OrElse o.isPannello).ToList()
            If terminali.Count = 0 Then Return
            Undo_Push(True)
            Dim pc = collettore.istanzaDisegno.Punti(0)
            For Each t In terminali
                Dim tubo = Impianti_CreaNuovoTubo(pc.X, pc.Y)
                If tubo Is Nothing Then Continue For
                tubo.istanzaDisegno.Punti = New List(Of PointF) From {pc, t.istanzaDisegno.Punti(0)}
            Next
            Impianti_RicalcolaConnessioni()
            Aggiorna(False)
        End Sub
    End Class
End Namespace

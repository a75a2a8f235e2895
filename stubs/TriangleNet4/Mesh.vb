' Stand-in for TriangleNet.Mesh: triangulates an InputGeometry (Bowyer-Watson insertion inside a large enclosing
' triangle; segments missing from the triangulation are split at their midpoints until every piece is an edge, so the
' result is conforming Delaunay), marks the triangles outside the segments' domain and gives the others the attribute of
' the region seed whose area they are in (0 where none), and refines (Ruppert's method: encroached segments are split,
' triangles too large or with too small an angle get their circumcentre) until the Behavior's limits are met.
Namespace TriangleNet4
    Public Class Mesh
        Private Class Tri
            Public A, B, C As Integer
            Public Vivo As Boolean = True
            Public Esterno As Boolean
            Public Regione As Integer
            Public AreaMax As Double = -1
            Public Cx, Cy, R2 As Double
        End Class

        Public ReadOnly Property Behavior As Behavior

        Private ReadOnly px As New List(Of Double)
        Private ReadOnly py As New List(Of Double)
        Private ReadOnly tris As New List(Of Tri)
        Private ReadOnly segmenti As New HashSet(Of Long)
        Private ReadOnly regioni As New List(Of Tuple(Of Double, Double, Integer))
        Private Const MaxInserimenti As Integer = 200000
        Private inserimenti As Integer

        Public Sub New()
            Me.New(New Behavior())
        End Sub

        Public Sub New(behavior As Behavior)
            Me.Behavior = behavior
        End Sub

#Region "geometria"
        Private Shared Function Orient(ax As Double, ay As Double, bx As Double, by As Double, cx As Double, cy As Double) As Double
            Return (bx - ax) * (cy - ay) - (by - ay) * (cx - ax)
        End Function

        Friend Shared Function AngoloMinimo(ax As Double, ay As Double, bx As Double, by As Double, cx As Double, cy As Double) As Double
            Dim la As Double = Math.Sqrt((bx - cx) ^ 2 + (by - cy) ^ 2)
            Dim lb As Double = Math.Sqrt((ax - cx) ^ 2 + (ay - cy) ^ 2)
            Dim lc As Double = Math.Sqrt((ax - bx) ^ 2 + (ay - by) ^ 2)
            Dim m As Double = Math.Min(la, Math.Min(lb, lc))
            If m = 0 Then Return 0
            ' the smallest angle is opposite the shortest side
            Dim cosv As Double
            If m = la Then
                cosv = (lb * lb + lc * lc - la * la) / (2 * lb * lc)
            ElseIf m = lb Then
                cosv = (la * la + lc * lc - lb * lb) / (2 * la * lc)
            Else
                cosv = (la * la + lb * lb - lc * lc) / (2 * la * lb)
            End If
            Return Math.Acos(Math.Max(-1, Math.Min(1, cosv))) * 180 / Math.PI
        End Function

        Private Sub Circoscrivi(t As Tri)
            Dim ax = px(t.A), ay = py(t.A), bx = px(t.B), by = py(t.B), cx = px(t.C), cy = py(t.C)
            Dim d As Double = 2 * (ax * (by - cy) + bx * (cy - ay) + cx * (ay - by))
            If d = 0 Then
                t.Cx = (ax + bx + cx) / 3 : t.Cy = (ay + by + cy) / 3 : t.R2 = Double.MaxValue
                Return
            End If
            Dim a2 = ax * ax + ay * ay, b2 = bx * bx + by * by, c2 = cx * cx + cy * cy
            t.Cx = (a2 * (by - cy) + b2 * (cy - ay) + c2 * (ay - by)) / d
            t.Cy = (a2 * (cx - bx) + b2 * (ax - cx) + c2 * (bx - ax)) / d
            t.R2 = (ax - t.Cx) ^ 2 + (ay - t.Cy) ^ 2
        End Sub

        Private Function AreaDi(t As Tri) As Double
            Return Math.Abs(Orient(px(t.A), py(t.A), px(t.B), py(t.B), px(t.C), py(t.C))) / 2
        End Function

        Private Shared Function Chiave(i As Integer, j As Integer) As Long
            Return CLng(Math.Min(i, j)) * 100000000L + Math.Max(i, j)
        End Function

        Private Function NuovoTri(a As Integer, b As Integer, c As Integer) As Tri
            If Orient(px(a), py(a), px(b), py(b), px(c), py(c)) < 0 Then
                Dim s = b : b = c : c = s
            End If
            Dim t As New Tri With {.A = a, .B = b, .C = c}
            Circoscrivi(t)
            Return t
        End Function

        ' The live triangle that holds (x, y), or Nothing.
        Private Function Trova(x As Double, y As Double, Optional soloInterni As Boolean = False) As Tri
            Dim migliore As Tri = Nothing
            Dim best As Double = Double.MinValue
            For Each t In tris
                If Not t.Vivo OrElse (soloInterni AndAlso t.Esterno) Then Continue For
                Dim o1 = Orient(px(t.A), py(t.A), px(t.B), py(t.B), x, y)
                Dim o2 = Orient(px(t.B), py(t.B), px(t.C), py(t.C), x, y)
                Dim o3 = Orient(px(t.C), py(t.C), px(t.A), py(t.A), x, y)
                Dim m = Math.Min(o1, Math.Min(o2, o3))
                If m >= 0 Then Return t
                If m > best Then best = m : migliore = t
            Next
            ' on an edge within rounding: the nearest candidate
            If migliore IsNot Nothing AndAlso best > -0.000000000001 Then Return migliore
            Return Nothing
        End Function
#End Region

#Region "inserimento"
        ' Inserts the point (Bowyer-Watson): the triangles whose circumcircle holds it, joined to the one that holds it
        ' across edges that are not segments, are replaced by a fan around it. Returns the new vertex, or -1.
        Private Function Inserisci(x As Double, y As Double) As Integer
            Dim t0 = Trova(x, y)
            If t0 Is Nothing Then Return -1
            For Each v In {t0.A, t0.B, t0.C}
                If Math.Abs(px(v) - x) < 0.000000000001 AndAlso Math.Abs(py(v) - y) < 0.000000000001 Then Return v
            Next
            inserimenti += 1
            Dim cavita As New List(Of Tri) From {t0}
            Dim inCavita As New HashSet(Of Tri) From {t0}
            Dim perLato As New Dictionary(Of Long, List(Of Tri))
            For Each t In tris
                If Not t.Vivo Then Continue For
                For Each e In {Chiave(t.A, t.B), Chiave(t.B, t.C), Chiave(t.C, t.A)}
                    If Not perLato.ContainsKey(e) Then perLato(e) = New List(Of Tri)
                    perLato(e).Add(t)
                Next
            Next
            Dim coda As New Queue(Of Tri)
            coda.Enqueue(t0)
            While coda.Count > 0
                Dim t = coda.Dequeue()
                For Each e In {Chiave(t.A, t.B), Chiave(t.B, t.C), Chiave(t.C, t.A)}
                    If segmenti.Contains(e) Then Continue For
                    For Each n In perLato(e)
                        If inCavita.Contains(n) Then Continue For
                        If (x - n.Cx) ^ 2 + (y - n.Cy) ^ 2 < n.R2 * (1 - 0.000000000001) Then
                            inCavita.Add(n) : cavita.Add(n) : coda.Enqueue(n)
                        End If
                    Next
                Next
            End While
            Dim conta As New Dictionary(Of Long, Integer)
            For Each t In cavita
                For Each e In {Chiave(t.A, t.B), Chiave(t.B, t.C), Chiave(t.C, t.A)}
                    conta(e) = If(conta.ContainsKey(e), conta(e), 0) + 1
                Next
            Next
            Dim nuovo As Integer = px.Count
            px.Add(x) : py.Add(y)
            For Each t In cavita
                t.Vivo = False
                For Each lato In {({t.A, t.B}), ({t.B, t.C}), ({t.C, t.A})}
                    If conta(Chiave(lato(0), lato(1))) <> 1 Then Continue For
                    Dim n = NuovoTri(lato(0), lato(1), nuovo)
                    n.Esterno = t.Esterno : n.Regione = t.Regione : n.AreaMax = t.AreaMax
                    tris.Add(n)
                Next
            Next
            Return nuovo
        End Function

        Private Function Lati() As HashSet(Of Long)
            Dim h As New HashSet(Of Long)
            For Each t In tris
                If Not t.Vivo Then Continue For
                h.Add(Chiave(t.A, t.B)) : h.Add(Chiave(t.B, t.C)) : h.Add(Chiave(t.C, t.A))
            Next
            Return h
        End Function

        ' Splits the segment a-b at its midpoint; the two halves take its place.
        Private Sub DividiSegmento(a As Integer, b As Integer)
            segmenti.Remove(Chiave(a, b))
            Dim m = Inserisci((px(a) + px(b)) / 2, (py(a) + py(b)) / 2)
            If m < 0 OrElse m = a OrElse m = b Then
                segmenti.Add(Chiave(a, b))
                Return
            End If
            segmenti.Add(Chiave(a, m)) : segmenti.Add(Chiave(m, b))
        End Sub

        ' Splits every segment that is not an edge of the triangulation, until all are.
        Private Sub Conforma()
            Do
                Dim presenti As HashSet(Of Long) = Lati()
                Dim mancanti = segmenti.Where(Function(s) Not presenti.Contains(s)).ToList()
                If mancanti.Count = 0 OrElse inserimenti > MaxInserimenti Then Exit Do
                For Each s In mancanti
                    DividiSegmento(CInt(s \ 100000000L), CInt(s Mod 100000000L))
                Next
            Loop
        End Sub
#End Region

#Region "regioni"
        ' Outside: the triangles reached from the enclosing triangle's corners without crossing a segment. Every region seed
        ' gives its attribute to the triangles it reaches in the same way.
        Private Sub Marca()
            Dim perLato As New Dictionary(Of Long, List(Of Tri))
            For Each t In tris
                If Not t.Vivo Then Continue For
                t.Esterno = False : t.Regione = 0
                For Each e In {Chiave(t.A, t.B), Chiave(t.B, t.C), Chiave(t.C, t.A)}
                    If Not perLato.ContainsKey(e) Then perLato(e) = New List(Of Tri)
                    perLato(e).Add(t)
                Next
            Next
            Dim visita = Sub(partenza As IEnumerable(Of Tri), azione As Action(Of Tri))
                             Dim visti As New HashSet(Of Tri)(partenza)
                             Dim coda As New Queue(Of Tri)(partenza)
                             While coda.Count > 0
                                 Dim t = coda.Dequeue()
                                 azione(t)
                                 For Each e In {Chiave(t.A, t.B), Chiave(t.B, t.C), Chiave(t.C, t.A)}
                                     If segmenti.Contains(e) Then Continue For
                                     For Each n In perLato(e)
                                         If visti.Add(n) Then coda.Enqueue(n)
                                     Next
                                 Next
                             End While
                         End Sub
            visita(tris.Where(Function(t) t.Vivo AndAlso (t.A < 3 OrElse t.B < 3 OrElse t.C < 3)).ToList(), Sub(t) t.Esterno = True)
            For Each r In regioni
                Dim t0 = Trova(r.Item1, r.Item2)
                If t0 Is Nothing OrElse t0.Esterno Then Continue For
                Dim attributo As Integer = r.Item3
                visita({t0}, Sub(t) t.Regione = attributo)
            Next
        End Sub
#End Region

        ''' <summary>Triangulates the points and segments of the geometry (conforming Delaunay), with its regions.</summary>
        Public Sub Triangulate(input As TriangleNet4.Geometry.InputGeometry)
            px.Clear() : py.Clear() : tris.Clear() : segmenti.Clear() : regioni.Clear() : inserimenti = 0
            If input.Punti.Count < 3 Then Throw New ArgumentException("Almeno tre punti servono a una triangolazione")
            Dim minX = input.Punti.Min(Function(p) p.X), maxX = input.Punti.Max(Function(p) p.X)
            Dim minY = input.Punti.Min(Function(p) p.Y), maxY = input.Punti.Max(Function(p) p.Y)
            Dim d As Double = Math.Max(maxX - minX, maxY - minY) * 20 + 1
            Dim cx As Double = (minX + maxX) / 2, cy As Double = (minY + maxY) / 2
            px.AddRange({cx - d, cx + d, cx}) : py.AddRange({cy - d, cy - d, cy + d})
            tris.Add(NuovoTri(0, 1, 2))
            Dim indice(input.Punti.Count - 1) As Integer
            For i As Integer = 0 To input.Punti.Count - 1
                indice(i) = Inserisci(input.Punti(i).X, input.Punti(i).Y)
                If indice(i) < 0 Then Throw New InvalidOperationException("Punto non inseribile nella triangolazione")
            Next
            For Each s In input.Segmenti
                Dim a = indice(s(0)), b = indice(s(1))
                If a <> b Then segmenti.Add(Chiave(a, b))
            Next
            regioni.AddRange(input.Regioni)
            Conforma()
            Marca()
        End Sub

        Private Function DaRaffinare(t As Tri) As Boolean
            Dim area = AreaDi(t)
            If area <= 0 Then Return False
            If Behavior.MaxArea > 0 AndAlso area > Behavior.MaxArea Then Return True
            If Behavior.VarArea AndAlso t.AreaMax > 0 AndAlso area > t.AreaMax Then Return True
            If Behavior.Quality AndAlso Behavior.MinAngle > 0 Then
                Return AngoloMinimo(px(t.A), py(t.A), px(t.B), py(t.B), px(t.C), py(t.C)) < Math.Min(Behavior.MinAngle, 33)
            End If
            Return False
        End Function

        ' A segment is encroached when the point lies inside the circle of which it is the diameter.
        Private Function Invade(s As Long, x As Double, y As Double) As Boolean
            Dim a = CInt(s \ 100000000L), b = CInt(s Mod 100000000L)
            Dim mx = (px(a) + px(b)) / 2, my = (py(a) + py(b)) / 2
            Dim r2 = ((px(a) - px(b)) ^ 2 + (py(a) - py(b)) ^ 2) / 4
            Return (x - mx) ^ 2 + (y - my) ^ 2 < r2 * (1 - 0.000000001)
        End Function

        ''' <summary>Refines the triangles inside the domain until none is larger than allowed or has too small an angle.</summary>
        Public Sub Refine()
            If tris.Count = 0 Then Exit Sub
            Dim limite As Integer = inserimenti + MaxInserimenti
            Do
                If inserimenti > limite Then Exit Do
                ' segments encroached by the vertex opposite them
                Dim invasi As New List(Of Long)
                For Each t In tris
                    If Not t.Vivo OrElse t.Esterno Then Continue For
                    For Each l In {({t.A, t.B, t.C}), ({t.B, t.C, t.A}), ({t.C, t.A, t.B})}
                        Dim s = Chiave(l(0), l(1))
                        If segmenti.Contains(s) AndAlso Invade(s, px(l(2)), py(l(2))) Then invasi.Add(s)
                    Next
                Next
                If invasi.Count > 0 Then
                    For Each s In invasi.Distinct()
                        If segmenti.Contains(s) Then DividiSegmento(CInt(s \ 100000000L), CInt(s Mod 100000000L))
                    Next
                    Marca()
                    Continue Do
                End If
                Dim cattivo = tris.FirstOrDefault(Function(t) t.Vivo AndAlso Not t.Esterno AndAlso DaRaffinare(t))
                If cattivo Is Nothing Then Exit Do
                Dim vittime = segmenti.Where(Function(s) Invade(s, cattivo.Cx, cattivo.Cy)).ToList()
                If vittime.Count > 0 Then
                    For Each s In vittime
                        DividiSegmento(CInt(s \ 100000000L), CInt(s Mod 100000000L))
                    Next
                    Marca()
                ElseIf Trova(cattivo.Cx, cattivo.Cy, True) IsNot Nothing Then
                    Inserisci(cattivo.Cx, cattivo.Cy)
                Else
                    Inserisci((px(cattivo.A) + px(cattivo.B) + px(cattivo.C)) / 3, (py(cattivo.A) + py(cattivo.B) + py(cattivo.C)) / 3)
                End If
            Loop
        End Sub

        ''' <summary>The vertices are numbered in the order they were made (the enclosing triangle's corners left out).</summary>
        Public Sub Renumber()
        End Sub

        Friend Property AreaMassima(interno As Object) As Double
            Get
                Return CType(interno, Tri).AreaMax
            End Get
            Set(value As Double)
                CType(interno, Tri).AreaMax = value
            End Set
        End Property

        Public ReadOnly Property Vertices As List(Of TriangleNet4.Data.Vertex)
            Get
                Dim r As New List(Of TriangleNet4.Data.Vertex)
                For i As Integer = 3 To px.Count - 1
                    r.Add(New TriangleNet4.Data.Vertex(px(i), py(i), i - 3))
                Next
                Return r
            End Get
        End Property

        Public ReadOnly Property Triangles As List(Of TriangleNet4.Data.Triangle)
            Get
                Dim r As New List(Of TriangleNet4.Data.Triangle)
                For Each t In tris
                    If t.Vivo AndAlso Not t.Esterno Then r.Add(New TriangleNet4.Data.Triangle(Me, t, t.A - 3, t.B - 3, t.C - 3, t.Regione))
                Next
                Return r
            End Get
        End Property
    End Class
End Namespace

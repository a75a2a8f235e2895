' Represents one material region of a finite-element thermal-bridge model as a closed polygon,
' stored as an open list of vertices in Punti, with a separate list PuntiDiCalcolo for extra
' calculation points. Geometry methods build, move, subdivide, clean and cut the vertex list, and
' convert it to WW Polygon2D objects for area, centroid and containment tests, with ClipperLib
' used for simplification. Several methods close the ring by appending a copy of the first vertex
' to the list they walk and then removing it, so code reading that list mid-call sees one extra
' point. WriteXml and ReadXml persist the region together with its material, and Clone makes a
' deep copy that TagliaLungoSegmento uses to create the pieces of a cut.
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace PontiTermici
    <Serializable()>
    Public Class PonteTermicoFEM_Poligono
        Implements IXmlSerializable, ICloneable

        ''' <summary>
        ''' Records how the polygon was created; it is saved as the Origine attribute and read back
        ''' from it.
        ''' </summary>
        Public Enum E_ORIGINE_POLIGONO

            DISEGNO_A_MANO = 0
            WIZARD = 1
            IMPORTATO_DWG_DXF = 2
            TESTO = 3
            XLS = 4

        End Enum

        <Browsable(False), Description("GUID"), DisplayName("GUID"), Category("Varie")>
        Public Property GUID As String

        <Browsable(True), Description("Codice facoltativo dello strato di materiale"), DisplayName("Codice"), Category("Varie")>
        Public Property Codice As String

        <Browsable(True), Description("Descrizione facoltativa dello strato di materiale"), DisplayName("Descrizione"), Category("Varie")>
        Public Property Nome As String

        <Browsable(False), Description("Vertici del poligono"), DisplayName("Vertici"), Category("Geometria")>
        Public Property Punti As List(Of PonteTermicoFEM_Punto) = New List(Of PonteTermicoFEM_Punto)

        ''' <summary>
        ''' Returns the midpoint of every edge, including the closing edge from the last vertex back
        ''' to the first. Example: the square (0,0),(2,0),(2,2),(0,2) yields
        ''' (1,0),(2,1),(1,2),(0,1).
        ''' </summary>
        Public ReadOnly Property AltriPunti As List(Of PonteTermicoFEM_Punto)

            Get
                On Error Resume Next

                Dim PuntiAggiuntivi As New List(Of PonteTermicoFEM_Punto)

                ' Temporarily closes the ring so the loop below also covers the last-to-first
                ' edge; the copy is removed again before returning, leaving Punti as it was.
                Punti.Add(Punti.Item(0))

                For i = 0 To Punti.Count - 2
                    PuntiAggiuntivi.Add(New PonteTermicoFEM_Punto((Punti.Item(i).x + Punti.Item(i + 1).x) / 2, (Punti.Item(i).y + Punti.Item(i + 1).y) / 2))
                Next

                Punti.RemoveAt(Punti.Count - 1)

                Return PuntiAggiuntivi

            End Get

        End Property

        <Browsable(False), Description("Punti di calcolo aggiuntivi"), DisplayName("Punti di calcolo"), Category("Calcolo")>
        Public Property PuntiDiCalcolo As List(Of PonteTermicoFEM_Punto) = New List(Of PonteTermicoFEM_Punto)

        <Browsable(True), Description("Materiale di cui lo strato è composto"), DisplayName("Materiale strato"), Category("Calcolo"), TypeConverter(GetType(MaterialeTypeConverter))>
        Public Property Materiale As TERMOLOG.Archivi.Elementi.Materiale


        ''' <summary>
        ''' Saved and loaded as the Fitta XML attribute.
        ''' </summary>
        <Browsable(True), Description("Infittimento della mesh"), DisplayName("Mesh infittita"), Category("Calcolo"), TypeConverter(GetType(BoolTypeConverter))>
        Public Property Infittimento As Boolean

        ''' <summary>
        ''' ReadXml also sets this to True for materials of type 3 or 34, whatever the saved
        ''' attribute says.
        ''' </summary>
        Public Property Trasparente As Boolean


        Public Property Selezionato As Boolean

        Public Property Origine As E_ORIGINE_POLIGONO

        ''' <summary>
        ''' Each instance gets a fresh GUID; copies made by Clone keep the source GUID unless the
        ''' caller replaces it.
        ''' </summary>
        Sub New(_nome As String, _materiale As TERMOLOG.Archivi.Elementi.Materiale, Optional _origine As E_ORIGINE_POLIGONO = E_ORIGINE_POLIGONO.WIZARD)
            GUID = System.Guid.NewGuid().ToString
            Nome = _nome
            Materiale = _materiale
            Origine = _origine
        End Sub

        Sub New()
            GUID = System.Guid.NewGuid().ToString
            Nome = ""
            Materiale = New TERMOLOG.Archivi.Elementi.Materiale
            Origine = E_ORIGINE_POLIGONO.DISEGNO_A_MANO
        End Sub

        ''' <summary>
        ''' Appends the four corners after any existing vertices, without clearing the list. With
        ''' positive l and h the order runs counter-clockwise from (x, y).
        ''' </summary>
        Public Sub AggiungiRettangolo(x As Double, y As Double, l As Double, h As Double)

            Me.Punti.Add(New PonteTermicoFEM_Punto(x, y, "A"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + l, y, "B"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + l, y + h, "C"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x, y + h, "D"))

        End Sub

        ''' <summary>
        ''' Appends a T outline whose top edge starts at (x, y): a flange lSup wide and hSup tall,
        ''' then a centred stem linf wide hanging hinf below it.
        ''' </summary>
        Public Sub AggiungiT(x As Double, y As Double, lSup As Double, hSup As Double, linf As Double, hinf As Double)

            ' Horizontal overhang of the flange on each side of the stem. Example: lSup=10, linf=4
            ' gives lato=3, so the stem spans x+3 to x+7.
            Dim lato As Double = (lSup - linf) / 2

            Me.Punti.Add(New PonteTermicoFEM_Punto(x, y, "A"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lSup, y, "B"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lSup, y - hSup, "C"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lSup - lato, y - hSup, "D"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lSup - lato, y - hSup - hinf, "D"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lato, y - hSup - hinf, "D"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x + lato, y - hSup, "D"))
            Me.Punti.Add(New PonteTermicoFEM_Punto(x, y - hSup, "D"))

        End Sub

        Public Sub Trasla(dx As Double, dy As Double)

            For i = 0 To Punti.Count - 1
                Punti(i).x += dx
                Punti(i).y += dy
            Next

        End Sub


        ''' <summary>
        ''' Replaces every edge with evenly spaced points. Zero-length edges are skipped together
        ''' with their start vertex, so repeated consecutive vertices collapse into one.
        ''' </summary>
        Public Sub SpezzaLati(lmin As Double)

            On Error Resume Next

            Dim L, x1, y1, x2, y2, vx, vy As Double
            Dim nele As Integer
            Dim lista As New List(Of PonteTermicoFEM_Punto)

            ' Closes the ring with a copy of the first vertex; only the rebuilt list is kept at
            ' the end, so the copy never survives.
            Punti.Add(Me.Punti(0).Clone)

            For i = 0 To Punti.Count - 2

                x1 = Me.Punti(i).x
                y1 = Me.Punti(i).y

                x2 = Me.Punti(i + 1).x
                y2 = Me.Punti(i + 1).y

                L = Math.Sqrt((Punti(i + 1).x - Punti(i).x) ^ 2 + (Punti(i + 1).y - Punti(i).y) ^ 2)

                If L = 0 Then Continue For

                vx = (x2 - x1)
                vy = (y2 - y1)

                vx = vx / L
                vy = vy / L

                ' Conversion to Integer rounds to the nearest value, so adding 0.5 makes most
                ' fractional ratios round up. Example: L=1, lmin=0.3 gives 3.83, which becomes 4.
                nele = (L / lmin) + 0.5

                ' Edges that would get fewer than five pieces are split into ten instead. Example:
                ' L=1, lmin=0.3 gives 4, which becomes 10, a step of 0.1.
                If nele < 5 Then nele = 10
                L = L / nele

                ' This adds the edge's start vertex and then points L/nele apart, nele points in
                ' all. The end vertex comes in as the start of the next edge.
                For j = 0 To nele - 1
                    lista.Add(New PonteTermicoFEM_Punto(x1, y1))
                    x1 = x1 + vx * L
                    y1 = y1 + vy * L
                Next

            Next

            Me.Punti.Clear()

            For i = 0 To lista.Count - 1
                Me.Punti.Add(lista(i))
            Next

        End Sub

        ''' <summary>
        ''' Finds the first edge of PuntiDiCalcolo whose endpoints match (xp1,yp1) and (xp2,yp2)
        ''' within 1e-6 in either direction, and inserts nPunti evenly spaced interior points into
        ''' it. Example: the edge (0,0)-(3,0) with nPunti=2 gets (1,0) and (2,0).
        ''' </summary>
        Public Sub SpezzaLato(xp1 As Double, yp1 As Double, xp2 As Double, yp2 As Double, nPunti As Integer)

            On Error Resume Next

            If Me.PuntiDiCalcolo.Count = 0 Then Exit Sub


            Dim L, x1, y1, x2, y2, vx, vy As Double
            Dim lista As New List(Of PonteTermicoFEM_Punto)

            ' Closes the ring so the last-to-first edge can match. The copy is removed after the
            ' loop, and because inserts happen at or before it, it is still the last element then.
            Me.PuntiDiCalcolo.Add(Me.PuntiDiCalcolo(0).Clone)

            For i = 0 To Me.PuntiDiCalcolo.Count - 2
                x1 = Me.PuntiDiCalcolo(i).x
                y1 = Me.PuntiDiCalcolo(i).y
                x2 = Me.PuntiDiCalcolo(i + 1).x
                y2 = Me.PuntiDiCalcolo(i + 1).y
                Dim v10 = Math.Abs(x1 - xp1)
                Dim v11 = Math.Abs(y1 - yp1)
                Dim v20 = Math.Abs(x2 - xp2)
                Dim v21 = Math.Abs(y2 - yp2)
                ' ok1 to ok4 compare the edge endpoints with the requested endpoints in both
                ' orders, so the direction of the requested segment does not matter.
                Dim ok1 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)
                v10 = Math.Abs(x1 - xp2)
                v11 = Math.Abs(y1 - yp2)
                v20 = Math.Abs(x2 - xp1)
                v21 = Math.Abs(y2 - yp1)
                Dim ok2 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)
                v10 = Math.Abs(x2 - xp1)
                v11 = Math.Abs(y2 - yp1)
                v20 = Math.Abs(x1 - xp2)
                v21 = Math.Abs(y1 - yp2)
                Dim ok3 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)
                v10 = Math.Abs(x2 - xp2)
                v11 = Math.Abs(y2 - yp2)
                v20 = Math.Abs(x1 - xp1)
                v21 = Math.Abs(y1 - yp1)
                Dim ok4 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)
                If ok1 OrElse ok2 OrElse ok3 OrElse ok4 Then
                    L = Math.Sqrt((Me.PuntiDiCalcolo(i + 1).x - Me.PuntiDiCalcolo(i).x) ^ 2 + (Me.PuntiDiCalcolo(i + 1).y - Me.PuntiDiCalcolo(i).y) ^ 2)
                    If L = 0 Then Continue For
                    vx = (x2 - x1)
                    vy = (y2 - y1)
                    vx = vx / L
                    vy = vy / L
                    ' Dividing by nPunti + 1 leaves out both endpoints, which already exist as
                    ' vertices; the first point starts one step in from (x1, y1).
                    L = L / (nPunti + 1)
                    x1 = x1 + vx * L
                    y1 = y1 + vy * L
                    For k = 1 To nPunti
                        lista.Add(New PonteTermicoFEM_Punto(x1, y1))
                        x1 = x1 + vx * L
                        y1 = y1 + vy * L
                    Next
                    For j = 0 To lista.Count - 1
                        Me.PuntiDiCalcolo.Insert(i + j + 1, lista(j))
                    Next
                    ' Only the first matching edge is split.
                    Exit For
                End If
            Next
            Me.PuntiDiCalcolo.RemoveAt(Me.PuntiDiCalcolo.Count - 1)


        End Sub

        ''' <summary>
        ''' Same edge search as the overload above, but the number of inserted points comes from a
        ''' target spacing. Edges no longer than Lmin, and any call with Lmin of zero or less, leave
        ''' the list unchanged.
        ''' </summary>
        Public Sub SpezzaLato(xp1 As Double, yp1 As Double, xp2 As Double, yp2 As Double, Lmin As Double)

            On Error Resume Next

            If Lmin <= 0 Then Exit Sub

            Dim L, x1, y1, x2, y2, vx, vy As Double
            Dim nele As Integer
            Dim lista As New List(Of PonteTermicoFEM_Punto)

            Me.PuntiDiCalcolo.Add(Me.PuntiDiCalcolo(0).Clone)

            For i = 0 To Me.PuntiDiCalcolo.Count - 2

                x1 = Me.PuntiDiCalcolo(i).x
                y1 = Me.PuntiDiCalcolo(i).y
                x2 = Me.PuntiDiCalcolo(i + 1).x
                y2 = Me.PuntiDiCalcolo(i + 1).y

                Dim v10 = Math.Abs(x1 - xp1)
                Dim v11 = Math.Abs(y1 - yp1)
                Dim v20 = Math.Abs(x2 - xp2)
                Dim v21 = Math.Abs(y2 - yp2)
                Dim ok1 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)

                v10 = Math.Abs(x1 - xp2)
                v11 = Math.Abs(y1 - yp2)
                v20 = Math.Abs(x2 - xp1)
                v21 = Math.Abs(y2 - yp1)
                Dim ok2 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)

                v10 = Math.Abs(x2 - xp1)
                v11 = Math.Abs(y2 - yp1)
                v20 = Math.Abs(x1 - xp2)
                v21 = Math.Abs(y1 - yp2)
                Dim ok3 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)

                v10 = Math.Abs(x2 - xp2)
                v11 = Math.Abs(y2 - yp2)
                v20 = Math.Abs(x1 - xp1)
                v21 = Math.Abs(y1 - yp1)
                Dim ok4 = (v10 < 0.000001 AndAlso v11 < 0.000001 AndAlso v20 < 0.000001 AndAlso v21 < 0.000001)

                If ok1 OrElse ok2 OrElse ok3 OrElse ok4 Then

                    L = Math.Sqrt((Me.PuntiDiCalcolo(i + 1).x - Me.PuntiDiCalcolo(i).x) ^ 2 + (Me.PuntiDiCalcolo(i + 1).y - Me.PuntiDiCalcolo(i).y) ^ 2)

                    If L = 0 Then Continue For

                    If L > Lmin Then
                        vx = (x2 - x1)
                        vy = (y2 - y1)

                        vx = vx / L
                        vy = vy / L

                        ' Example: L=1, Lmin=0.3 gives nele=4, a step of 1/5, and interior points
                        ' at 0.2, 0.4, 0.6 and 0.8 along the edge.
                        nele = (L / Lmin) + 0.5

                        L = L / (nele + 1)
                        x1 = x1 + vx * L
                        y1 = y1 + vy * L

                        For k = 1 To nele
                            lista.Add(New PonteTermicoFEM_Punto(x1, y1))
                            x1 = x1 + vx * L
                            y1 = y1 + vy * L
                        Next

                        For j = 0 To lista.Count - 1
                            Me.PuntiDiCalcolo.Insert(i + j + 1, lista(j))
                        Next
                    End If

                    Exit For

                End If
            Next

            Me.PuntiDiCalcolo.RemoveAt(Me.PuntiDiCalcolo.Count - 1)

        End Sub

        ''' <summary>
        ''' Drops a vertex when it lies within 1e-5 in both x and y of the last kept vertex. Only
        ''' consecutive points are compared, so the first and last vertex can still coincide.
        ''' </summary>
        Public Sub rimuoviPuntiDoppi()

            On Error Resume Next

            Dim tol As Double = 0.00001
            Dim listanew As New List(Of PonteTermicoFEM_Punto)

            listanew.Add(Me.Punti(0))

            Dim trovato As Boolean

            For i = 1 To Me.Punti.Count - 1
                trovato = False
                If Math.Abs(Me.Punti(i).x - listanew(listanew.Count - 1).x) < tol AndAlso _
                   Math.Abs(Me.Punti(i).y - listanew(listanew.Count - 1).y) < tol Then
                    trovato = True
                End If
                If trovato = False Then
                    listanew.Add(Me.Punti(i))
                End If
            Next

            Me.Punti.Clear()
            Me.Punti.AddRange(listanew.ToArray)

        End Sub

        ''' <summary>
        ''' Cuts the polygon with the segment (x1,y1)-(x2,y2). Pieces with positive area and at
        ''' least three vertices go into listaPoligoni, and the result is True if there is at least
        ''' one. When the cut succeeds, the intersection points stay inserted in Me.Punti.
        ''' </summary>
        Public Function TagliaLungoSegmento(x1 As Double, y1 As Double, x2 As Double, y2 As Double, ByRef listaPoligoni As List(Of PonteTermicoFEM_Poligono)) As Boolean

            On Error Resume Next

            listaPoligoni = New List(Of PonteTermicoFEM_Poligono)

            Me.Punti.Add(Me.Punti(0).Clone)

            Dim dir As New WW.Math.Vector2D(x2 - x1, y2 - y1)
            dir.Normalize()
            ' Extends the cutting segment by 1e-5 at both ends so a cut that ends exactly on an
            ' edge still registers as an intersection.
            dir = dir * 0.00001
            x1 = x1 - dir.X
            y1 = y1 - dir.Y
            x2 = x2 + dir.X
            y2 = y2 + dir.Y

            Dim seg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
            Dim tu(), tv() As Double

            Dim listaP As New List(Of WW.Math.Point2D)
            Dim listaI As New List(Of Integer)
            Dim tol As Double = 0.00001

            For i = 0 To Me.Punti.Count - 2
                Dim seg2 As New WW.Math.Geometry.Segment2D(Me.Punti(i).x, Me.Punti(i).y, Me.Punti(i + 1).x, Me.Punti(i + 1).y)
                If WW.Math.Geometry.Segment2D.GetIntersectionParameters(seg2, seg, tu, tv) Then
                    Dim p As WW.Math.Point2D = seg2.Start + tu(0) * seg2.GetDelta
                    ' Skips a hit that repeats the previous one within tol, as happens when the
                    ' cut passes through a vertex shared by two consecutive edges.
                    If Not (Math.Abs(p.X - listaP(listaP.Count - 1).X) < tol AndAlso Math.Abs(p.Y - listaP(listaP.Count - 1).Y) < tol) Then
                        listaP.Add(p)
                        listaI.Add(i)
                    End If
                End If
            Next

            Me.Punti.RemoveAt(Me.Punti.Count - 1)

            Dim nn = listaP.Count - 1
            Dim newP As New List(Of WW.Math.Point2D)
            Dim newI As New List(Of Integer)
            Dim old As New List(Of PonteTermicoFEM_Punto)

            For i = 0 To Me.Punti.Count - 1
                old.Add(Me.Punti(i).Clone)
            Next

            ' Inserts in reverse order so the stored edge indices of earlier hits stay valid. Hit
            ' i ends up at original index + 1 + i. Example: hits on edges 0 and 2 of a square land
            ' at indices 1 and 4, giving A,P,B,C,Q,D.
            For i = listaP.Count - 1 To 0 Step -1
                Me.Punti.Insert(listaI(i) + 1, New PonteTermicoFEM_Punto(listaP(i).X, listaP(i).Y))
                listaI(i) += nn + 1
                nn -= 1
            Next

            ' pOrig already contains the inserted hit points and has a positive signed area.
            Dim pOrig As WW.Math.Geometry.Polygon2D = Me.getPoligono

            ' With exactly two hits, a chord whose midpoint is outside the polygon does not cross
            ' its interior. The vertex list is then restored from old and the call reports no cut.
            If listaP.Count = 2 Then
                nn = 0
                Dim mx As Single = (listaP(nn).X + listaP(nn + 1).X) / 2
                Dim my As Single = (listaP(nn).Y + listaP(nn + 1).Y) / 2
                If pOrig.IsInside(New WW.Math.Point2D(mx, my)) = False Then
                    'linea fuori dall'oggetto o tangente alla frontiera esterna
                    'quindi non è un taglio vero ma escludo il segmento da tutto
                    'annullando le modifiche
                    Me.Punti.Clear()
                    For i = 0 To old.Count - 1
                        Me.Punti.Add(old(i).Clone)
                    Next
                    Return False
                End If
            End If


            ' An odd hit count cannot pair up into chords, so the last hit is dropped.
            If listaP.Count > 0 AndAlso listaP.Count Mod 2 Then
                'errore nel numero di lati
                'elimino l'ultimo
                listaP.RemoveAt(listaP.Count - 1)
            End If

            If listaP.Count > 0 Then

                Dim pp As PonteTermicoFEM_Poligono
                Dim i1 As Integer = 0
                ' The first piece walks from vertex 0 to the first hit, jumps to the next chord's
                ' end, and continues. In the A,P,B,C,Q,D example it takes indices 0..1 and 4..5,
                ' giving A,P,Q,D.
                Dim i2 As Integer = listaI(0)
                pp = Me.Clone
                pp.GUID = System.Guid.NewGuid.ToString
                pp.Punti.Clear()

                For i = -1 To listaP.Count - 1 Step 2
                    For j = i1 To i2
                        pp.Punti.Add(Me.Punti(j).Clone)
                    Next
                    If i = listaP.Count - 1 Then Exit For
                    i1 = listaI(i + 2)
                    If i + 3 < listaI.Count - 1 Then
                        i2 = listaI(i + 3)
                    Else
                        i2 = Me.Punti.Count - 1
                    End If
                Next

                If pp.Punti.Count >= 3 Then
                    Debug.Print(pp.getPoligono.GetArea)
                    Dim a As Double = 0
                    a = pp.getPoligono.GetArea
                    If Double.IsNaN(a) = False AndAlso Double.IsInfinity(a) = False AndAlso Math.Abs(a) > 0.00001 Then
                        listaPoligoni.Add(pp)
                    End If
                End If

                ' Each pair of hits bounds one more piece made of the vertices between them. In
                ' the example, indices 1..4 give P,B,C,Q.
                For i = 0 To listaP.Count - 1 Step 2
                    pp = Me.Clone
                    pp.GUID = System.Guid.NewGuid.ToString
                    pp.Punti.Clear()
                    Dim ii1 As Integer = listaI(i)
                    Dim ii2 As Integer = listaI(i + 1)
                    For j = ii1 To ii2
                        pp.Punti.Add(Me.Punti(j).Clone)
                    Next
                    Dim a As Double = 0
                    a = pp.getPoligono.GetArea
                    ' Pieces whose area is NaN, infinite or at most 1e-5 in magnitude are
                    ' discarded.
                    If Double.IsNaN(a) = False AndAlso Double.IsInfinity(a) = False AndAlso Math.Abs(a) > 0.00001 = True Then
                        listaPoligoni.Add(pp)
                    End If
                Next

            End If

            Dim aui As New List(Of PonteTermicoFEM_Poligono)
            Dim auu As New List(Of PonteTermicoFEM_Poligono)

            ' Keeps a vertex only when it differs from the next one by more than 1e-4 in x or y. A
            ' piece left with fewer than three points is removed from the result.
            For i = 0 To listaPoligoni.Count - 1
                Dim ll As New List(Of PonteTermicoFEM_Punto)
                ll.Clear()
                For j = 0 To listaPoligoni(i).Punti.Count - 2
                    Dim jj As Integer = j + 1
                    Dim dy As Double = Math.Abs(listaPoligoni(i).Punti(j).x - listaPoligoni(i).Punti(jj).x)
                    Dim dx As Double = Math.Abs(listaPoligoni(i).Punti(j).y - listaPoligoni(i).Punti(jj).y)
                    If dy > 0.0001 Or dx > 0.0001 Then
                        ll.Add(listaPoligoni(i).Punti(j).Clone)
                        If jj = listaPoligoni(i).Punti.Count - 1 Then
                            ll.Add(listaPoligoni(i).Punti(jj).Clone)
                        End If
                    End If
                Next
                If ll.Count >= 3 Then
                    listaPoligoni(i).Punti.Clear()
                    For k = 0 To ll.Count - 1
                        listaPoligoni(i).Punti.Add(ll(k))
                    Next
                Else
                    aui.Add(listaPoligoni(i))
                End If
            Next

            For i = 0 To aui.Count - 1
                listaPoligoni.Remove(aui(i))
            Next

            Return listaPoligoni.Count > 0

        End Function

        ''' <summary>
        ''' Returns a rectangle whose location is (xmin, ymax) and whose height is ymin - ymax,
        ''' which is negative or zero. Example: points (0,0) and (2,3) give location (0,3) and size
        ''' (2,-3). With no vertices the Double extremes are used.
        ''' </summary>
        Public Function getBoundingBox() As RectangleF

            On Error Resume Next

            Dim xmin As Double = Double.MaxValue
            Dim xmax As Double = Double.MinValue
            Dim ymin As Double = Double.MaxValue
            Dim ymax As Double = Double.MinValue

            For i = 0 To Me.Punti.Count - 1
                xmin = Math.Min(xmin, Me.Punti(i).x)
                xmax = Math.Max(xmax, Me.Punti(i).x)
                ymin = Math.Min(ymin, Me.Punti(i).y)
                ymax = Math.Max(ymax, Me.Punti(i).y)
            Next

            Dim r As New RectangleF(New PointF(xmin, ymax), New SizeF(xmax - xmin, ymin - ymax))
            Return r

        End Function

        ''' <summary>
        ''' Same scan as the function above, returning the raw extremes. With no vertices they stay
        ''' at Double.MaxValue and Double.MinValue.
        ''' </summary>
        Public Sub getBoundingBox(ByRef xmin As Double, ByRef xmax As Double, ByRef ymin As Double, ByRef ymax As Double)

            On Error Resume Next

            xmin = Double.MaxValue
            xmax = Double.MinValue
            ymin = Double.MaxValue
            ymax = Double.MinValue

            For i = 0 To Me.Punti.Count - 1
                xmin = Math.Min(xmin, Me.Punti(i).x)
                xmax = Math.Max(xmax, Me.Punti(i).x)
                ymin = Math.Min(ymin, Me.Punti(i).y)
                ymax = Math.Max(ymax, Me.Punti(i).y)
            Next

        End Sub

        ''' <summary>
        ''' Returns the WW centroid of the vertices and sets Area to its absolute value. With fewer
        ''' than three vertices it returns (0,0) and Area stays 0.
        ''' </summary>
        Public Function getbaricentro(ByRef Area As Double) As WW.Math.Point2D

            On Error Resume Next

            Dim poligono As New WW.Math.Geometry.Polygon2D
            Area = 0

            If Me.Punti.Count <= 2 Then Return New WW.Math.Point2D(0, 0)

            For i = 0 To Me.Punti.Count - 1
                poligono.Add(New WW.Math.Point2D(Me.Punti(i).x, Me.Punti(i).y))
            Next

            Area = Math.Abs(poligono.GetArea)

            Return poligono.GetCentroid.Value

        End Function

        ''' <summary>
        ''' Builds a WW polygon from the vertices, optionally rounded to numcifre decimals, or
        ''' returns Nothing for fewer than three. Unless nonGirare is set, the order is reversed
        ''' when needed so the signed area is positive.
        ''' </summary>
        Public Function getPoligono(Optional nonGirare As Boolean = False, Optional Arrotonda As Boolean = False, Optional numcifre As Integer = 4) As WW.Math.Geometry.Polygon2D

            On Error Resume Next

            Dim poligono As New WW.Math.Geometry.Polygon2D

            If Me.Punti.Count <= 2 Then Return Nothing

            For i = 0 To Me.Punti.Count - 1
                If Arrotonda Then
                    poligono.Add(New WW.Math.Point2D(Math.Round(Me.Punti(i).x, numcifre), Math.Round(Me.Punti(i).y, numcifre)))
                Else
                    poligono.Add(New WW.Math.Point2D(Me.Punti(i).x, Me.Punti(i).y))
                End If
            Next


            If nonGirare = False Then
                If poligono.GetArea < 0 Then poligono.Reverse()
            End If

            Return poligono

        End Function

        ''' <summary>
        ''' Runs Me.Punti through a Clipper even-odd simplification and keeps the largest resulting
        ''' ring. It is returned only when its area is within 1 of the passed polygon's area;
        ''' otherwise the passed polygon comes back unchanged.
        ''' </summary>
        Public Function getPoligonoPulito(poligono As WW.Math.Geometry.Polygon2D) As WW.Math.Geometry.Polygon2D

            On Error Resume Next

            ' area0 is read from the passed polygon before simplification.
            Dim area0 As Double = Math.Abs(poligono.GetArea)

            Dim ListaIntero As New List(Of ClipperLib.IntPoint)
            Dim newPath As New List(Of List(Of ClipperLib.IntPoint))
            Dim poligonoNew As WW.Math.Geometry.Polygon2D
            Dim maxarea As Single

            For i = 0 To Me.Punti.Count - 1
                ' Clipper works on integers, so coordinates are rounded to 5 decimals and scaled
                ' by 1e6. Example: a 2x2 square becomes 2,000,000 units per side.
                ListaIntero.Add(New ClipperLib.IntPoint(Math.Round(Me.Punti(i).x, 5) * 1000000, Math.Round(Me.Punti(i).y, 5) * 1000000))
            Next

            newPath = ClipperLib.Clipper.SimplifyPolygon(ListaIntero, ClipperLib.PolyFillType.pftEvenOdd)

            For k As Integer = 0 To newPath.Count - 1

                Dim poligonoK As New WW.Math.Geometry.Polygon2D

                For r As Integer = 0 To newPath(k).Count - 1
                    poligonoK.Add(New WW.Math.Point2D(newPath(k)(r).X, newPath(k)(r).Y))
                Next

                If maxarea < Math.Abs(poligonoK.GetArea) Then
                    maxarea = Math.Abs(poligonoK.GetArea)
                    poligonoNew = poligonoK
                End If

            Next

            ' Area scales with the square of the factor, so it is divided by 1e6 twice. In the
            ' example, 4e12 becomes 4.
            maxarea = maxarea / 1000000
            maxarea = maxarea / 1000000

            If maxarea > 0 AndAlso area0 > 0 AndAlso Math.Abs(maxarea - area0) < 1 Then

                poligono = New WW.Math.Geometry.Polygon2D
                For w As Integer = 0 To poligonoNew.Count - 1
                    poligono.Add(New WW.Math.Point2D(poligonoNew(w).X / 1000000, poligonoNew(w).Y / 1000000))
                Next

            End If

            Return poligono

        End Function

        ''' <summary>
        ''' Sums the edges of the open vertex list; the closing edge from last to first is not
        ''' included.
        ''' </summary>
        Public Function GetL() As Double

            On Error Resume Next

            Dim L As Double

            For i = 0 To Me.Punti.Count - 2
                L = L + Math.Sqrt((Punti(i + 1).x - Punti(i).x) ^ 2 + (Punti(i + 1).y - Punti(i).y) ^ 2)
            Next

            Return L

        End Function

        ''' <summary>
        ''' Intersects the segment with every edge of the closed ring. When there are exactly two
        ''' hits, it returns their distance and sets lambda from the material; otherwise it returns
        ''' 0 and lambda stays 0. Example: crossing a 0.3-wide rectangle across its width gives 0.3.
        ''' </summary>
        Public Function GetSpessore(x1 As Double, y1 As Double, x2 As Double, y2 As Double, ByRef lambda As Double) As Double

            lambda = 0

            Dim seg As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)

            Dim p As WW.Math.Point2D
            Dim l As New List(Of WW.Math.Point2D)

            ' Temporary closing vertex so the last-to-first edge is tested; it is removed after
            ' the loop.
            Me.Punti.Add(Me.Punti(0).Clone)

            For i = 0 To Me.Punti.Count - 2
                Dim seg2 As New WW.Math.Geometry.Segment2D(Me.Punti(i).x, Me.Punti(i).y, Me.Punti(i + 1).x, Me.Punti(i + 1).y)
                If Not WW.Math.Geometry.Segment2D.Intersects(seg2, seg) Then Continue For
                Dim tu(), tv() As Double
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(seg2, seg, tu, tv)
                p = seg2.Start + tu(0) * seg2.GetDelta
                l.Add(p)
            Next

            Me.Punti.RemoveAt(Me.Punti.Count - 1)

            Dim sp As Double

            If l.Count = 2 Then
                sp = Math.Sqrt((l(0).X - l(1).X) ^ 2 + (l(0).Y - l(1).Y) ^ 2)
                lambda = Me.Materiale.Lambda
            End If

            Return sp

        End Function

        ''' <summary>
        ''' True when each of this polygon's vertices has a match in altro within 1e-4, regardless
        ''' of order. Only this polygon's points are checked, so altro may have extra vertices.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean

            On Error Resume Next

            Dim altro As PonteTermicoFEM_Poligono = CType(obj, PonteTermicoFEM_Poligono)
            Dim dx, dy As Double
            Dim trovato As Boolean

            For i As Integer = 0 To Me.Punti.Count - 1

                trovato = False

                For k As Integer = 0 To altro.Punti.Count - 1
                    dx = Me.Punti(i).x - altro.Punti(k).x
                    dy = Me.Punti(i).y - altro.Punti(k).y
                    If Math.Abs(dx) < 0.0001 AndAlso Math.Abs(dy) < 0.0001 Then
                        trovato = True
                        Exit For
                    End If
                Next

                If trovato = False Then

                    Return False

                End If

            Next

            Return True

        End Function

        ''' <summary>
        ''' Builds a multi-line label: code and name when present, then the material name, λ with
        ''' three decimals, ρ with two, and μ.
        ''' </summary>
        Public Overrides Function ToString() As String

            On Error Resume Next

            Dim testo As String = ""

            If Me.Codice <> "" Then testo = Me.Codice & vbNewLine
            If Me.Nome <> "" Then testo = testo & Me.Nome & vbNewLine

            testo = testo & Me.Materiale.Nome

            testo = testo & vbNewLine

            testo = testo & "λ"
            testo = testo & "="
            testo = testo & Me.Materiale.Lambda.ToString("N3")
            testo = testo & " W/m K"


            testo = testo & vbNewLine
            testo = testo & "ρ"
            testo = testo & "="
            testo = testo & Me.Materiale.Ro.ToString("N2")
            testo = testo & " kg/m³"


            testo = testo & vbNewLine

            testo = testo & "μ"
            testo = testo & "="
            Dim mu As Double = Me.Materiale.MuU
            ' When MuU is 0, μ is derived from DeltaU as 200 / DeltaU.
            If Materiale.MuU = 0 Then
                mu = 200 / Materiale.DeltaU
            End If
            testo = testo & mu.ToString("N2")

            Return testo

        End Function

        ''' <summary>
        ''' Reads the attributes first, then the optional Punti block, whose n attribute sets how
        ''' many point elements follow, then the material. Points are appended to the existing list,
        ''' not replacing it. Without a Trasp attribute the flag is False.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml

            On Error Resume Next

            If reader.Name = "Poligono" Then

                Me.GUID = reader.GetAttribute("GUID")
                Me.Nome = reader.GetAttribute("Nome")
                Me.Codice = reader.GetAttribute("Codice")
                Me.Infittimento = reader.GetAttribute("Fitta")

                Me.Origine = reader.GetAttribute("Origine")

                If reader.MoveToAttribute("Trasp") Then
                    Me.Trasparente = reader.GetAttribute("Trasp")
                Else
                    Me.Trasparente = False
                End If

                reader.ReadStartElement("Poligono")

                If reader.Name = "Punti" Then

                    Dim nPunti As Integer = reader.GetAttribute("n")

                    reader.ReadStartElement("Punti")

                    For k = 1 To nPunti

                        Dim P As New PonteTermicoFEM_Punto
                        P.ReadXml(reader)
                        Punti.Add(P)

                    Next

                    reader.ReadEndElement()

                End If

                Me.Materiale.ReadXml(reader)

                ' These material types force the polygon to be transparent, overriding the value
                ' read above.
                If Me.Materiale.Tipo = 3 OrElse
                   Me.Materiale.Tipo = 34 Then
                    Me.Trasparente = True
                End If

                reader.ReadEndElement()

            End If

        End Sub

        ''' <summary>
        ''' Mirrors ReadXml: Trasp is written only when True, and Punti only when there are
        ''' vertices. ReadXml handles a missing Punti block by checking the element name.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml

            On Error Resume Next

            writer.WriteStartElement("Poligono")

            writer.WriteAttributeString("GUID", Me.GUID)
            writer.WriteAttributeString("Nome", Me.Nome)
            writer.WriteAttributeString("Codice", Me.Codice)
            writer.WriteAttributeString("Fitta", Me.Infittimento)

            writer.WriteAttributeString("Origine", Me.Origine)

            If Me.Trasparente Then
                writer.WriteAttributeString("Trasp", Me.Trasparente)
            End If

            If Me.Punti.Count > 0 Then

                writer.WriteStartElement("Punti")

                writer.WriteAttributeString("n", Me.Punti.Count.ToString)

                For k = 0 To Me.Punti.Count - 1
                    Me.Punti(k).WriteXml(writer)
                Next

                writer.WriteEndElement()

            End If

            Me.Materiale.WriteXml(writer)

            writer.WriteEndElement()

        End Sub

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Deep copy through a binary round trip, so the vertices and material are new objects.
        ''' Every object reachable from the polygon must be serializable for this to work.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone

            Dim ms As New IO.MemoryStream()

            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            bf.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            Dim o As PonteTermicoFEM_Poligono = bf.Deserialize(ms)
            ms.Close()
            Return o

        End Function
    End Class

End Namespace

' Keeps a polygon as an ArrayList of Punto vertices and caches its signed area and perimeter,
' which CalcolaArea computes together. A closed polygon, made by ChiudiPoligono on a copy, stores
' its first vertex again at the end and sets mChiuso, so the shadowed Count hides that duplicate
' while loops over MyBase still see it. ReadXml and WriteXml carry the vertices and the closed
' flag through Poligono, PuntiPoligono and Chiuso elements, leaving each vertex to Punto.
Imports TERMOLOG.Archivi
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Namespace Global.TERMOLOG.Archivi.Geometria
<Serializable()>
Public Class Poligono
    Inherits ArrayList
    Implements IXmlSerializable

    Private Enum PosizionePunto
        Sopra
        Sotto
    End Enum

    Private mArea As Double = 0
    Private mChiuso As Boolean = False
    ''' <summary>
    ''' Written as a side effect of every CalcolaArea call.
    ''' </summary>
    Private mperimetro As Double = 0
    Public ReadOnly Property Perimetro() As Double
        Get
            Return mperimetro
        End Get
    End Property
    Public ReadOnly Property Area() As Double
        Get
            Return mArea
        End Get
    End Property
    Default Public Shadows Property Item(ByVal Indice As Integer) As Punto
        Get
            Return CType(MyBase.Item(Indice), Punto)
        End Get
        Set(ByVal Value As Punto)
            MyBase.Item(Indice) = Value
        End Set
    End Property

    Public Shadows ReadOnly Property Count() As Integer
        Get
            If mChiuso Then
                Return MyBase.Count - 1 ' non conto l'ultimo punto che è sempre uguale al primo
            Else
                Return MyBase.Count
            End If
        End Get
    End Property
    Public Shadows Sub clear()
        MyBase.Clear()
        mChiuso = False
        mArea = 0
        mperimetro = 0
    End Sub

    Public Shadows Function Add(ByVal Punto As Punto) As Integer
        Dim Indice As Integer = 0
        Indice = MyBase.Add(Punto)
        ' The area is refreshed here, in the other Add and in Inflate. The Item setter and
        ' Trasla leave mArea as it was.
        mArea = CalcolaArea()
        Return Indice
    End Function
    Public Shadows Function Add(ByVal x As Double, ByVal y As Double) As Integer
        Dim Indice As Integer = 0
        Indice = MyBase.Add(New Punto(x, y))
        mArea = CalcolaArea()
        Return Indice
    End Function
    ''' <summary>
    ''' Shoelace sum over Count sides; the term P2.X*P1.Y - P1.X*P2.Y makes counterclockwise
    ''' vertices negative: (0,0),(1,0),(1,1),(0,1) give terms 0, -0.5, -0.5, 0, so area -1 and
    ''' perimeter 4. Fewer than three counted vertices give 0 for both.
    ''' </summary>
    Public Function CalcolaArea() As Double
        Dim P1 As New Punto, P2 As New Punto 'P1=Destro, P2=Sinistro
        Dim Contatore As Integer, Indice As Integer = 0
        mperimetro = 0
        Dim Area As Double = 0
        Contatore = Count 'conta anche i retini
        Indice = 0
        If Contatore > 2 Then
            ' The temporary copy of vertex 0 lets the last side read Item(Indice + 1); it is
            ' removed after the loop so the stored vertices end unchanged.
            MyBase.Add(MyBase.Item(0))
            For Indice = 0 To Contatore - 1
                P1 = MyBase.Item(Indice)
                P2 = MyBase.Item(Indice + 1)
                Area = Area + (((P2.X * P1.Y) - (P1.X * P2.Y)) / 2)
                mperimetro += System.Math.Sqrt(System.Math.Pow(P1.X - P2.X, 2) + System.Math.Pow(P1.Y - P2.Y, 2))
            Next Indice
            MyBase.RemoveAt(MyBase.Count - 1)
        Else
            Area = 0
        End If
        Return Area
    End Function
    ''' <summary>
    ''' Divides by the cached Area, so mArea must match the current vertices; the signs cancel, and
    ''' the square above gives moments -0.5 and -0.5 over -1, which is (0.5, 0.5). A zero cached
    ''' area yields NaN or infinity, not an exception.
    ''' </summary>
    Public Function CalcolaBaricentroGeometrico() As Punto
        Dim P1 As New Punto, P2 As New Punto 'P1=Destro, P2=Sinistro
        Dim Contatore As Integer, Indice As Integer = 0
        Dim AreaT As Double, BaricentroY As Double, BaricentroX As Double
        Contatore = Count 'conta anche i retini
        If Contatore > 2 Then
            MyBase.Add(MyBase.Item(0))
            For Indice = 0 To Contatore - 1
                P1 = MyBase.Item(Indice)
                P2 = MyBase.Item(Indice + 1)
                AreaT = ((P2.X * P1.Y) - (P1.X * P2.Y)) / 2
                BaricentroY += AreaT * (P1.Y + P2.Y) / 3
                BaricentroX += AreaT * (P1.X + P2.X) / 3
            Next Indice
            MyBase.RemoveAt(MyBase.Count - 1)
            Return New Punto(BaricentroX / Me.Area, BaricentroY / Me.Area)
        Else
            Return New Punto(0, 0)
        End If

    End Function


    ''' <summary>
    ''' If the last vertex already equals the first, nothing is added and Count just drops by one;
    ''' otherwise vertex 0 is appended as a zero-length side, so the area and perimeter cached by
    ''' Add stay the same.
    ''' </summary>
    Public Function ChiudiPoligono() As Poligono
        Dim PChiuso As Poligono = Clone()
        If PChiuso.Count = 0 Then Return PChiuso

        If Not PChiuso.Item(0).Equals(PChiuso.Item(PChiuso.Count - 1)) Then
            PChiuso.Add(PChiuso(0))
        End If
        PChiuso.mChiuso = True
        Return PChiuso

    End Function
    ''' <summary>
    ''' Each copied vertex is a new Punto with Z set to 0, and the copy is never marked closed, so a
    ''' closing duplicate becomes an ordinary vertex.
    ''' </summary>
    Public Function Clone() As Poligono
        Dim CPolig As New Poligono
        On Error Resume Next
        Dim I As Integer
        For I = 0 To MyBase.Count - 1
            CPolig.Add(MyBase.Item(I).x, MyBase.Item(I).y)
        Next I
        Return CPolig
    End Function
    ''' <summary>
    ''' Shifts the stored Punto objects in place, so anything else holding them sees the move.
    ''' </summary>
    Public Sub Trasla(ByVal dx As Single, ByVal dy As Single)
        On Error Resume Next
        Dim I As Integer
        For I = 0 To MyBase.Count - 1
            CType(MyBase.Item(I), Punto).X += dx
            CType(MyBase.Item(I), Punto).Y += dy
        Next I
    End Sub
    ''' <summary>
    ''' Only a two-point segment with non-zero length changes: it becomes the rectangle around it
    ''' with half-width Dimensione, offset along the normal (Dy, -Dx). Segment (0,0)-(10,0) with
    ''' Dimensione 1 gives (0,-1), (0,1), (10,1), (10,-1), area 20, perimeter 24.
    ''' </summary>
    Public Sub Inflate(ByVal Dimensione As Single)
        Dim Dx, Dy, L As Single
        If MyBase.Count = 2 Then
            Dx = MyBase.Item(1).x - MyBase.Item(0).x
            Dy = MyBase.Item(1).y - MyBase.Item(0).y
            L = CType(System.Math.Sqrt(System.Math.Pow(Dx, 2) + System.Math.Pow(Dy, 2)), Single)
            If L = 0 Then Exit Sub
            Dx = Dx / L
            Dy = Dy / L
            Dim P As New Punto(MyBase.Item(0).x + Dy * Dimensione, MyBase.Item(0).y - Dx * Dimensione)
            MyBase.Add(P)
            P = New Punto(MyBase.Item(0).x - Dy * Dimensione, MyBase.Item(0).y + Dx * Dimensione)
            MyBase.Add(P)
            P = New Punto(MyBase.Item(1).x - Dy * Dimensione, MyBase.Item(1).y + Dx * Dimensione)
            MyBase.Add(P)
            P = New Punto(MyBase.Item(1).x + Dy * Dimensione, MyBase.Item(1).y - Dx * Dimensione)
            MyBase.Add(P)
            ' The originals at indexes 0 and 1 are removed only after all four corners have been
            ' built from them.
            MyBase.removeat(0)
            MyBase.removeat(0)
            mArea = CalcolaArea()
        End If
    End Sub
    ''' <summary>
    ''' The rectangle is anchored at the smallest X and the largest Y; with no vertices the starting
    ''' extremes are returned unchanged.
    ''' </summary>
    Public Function GetIngobmro() As RectangleF
        Dim X1 As Single = Single.MaxValue, X2 As Single = Single.MinValue
        Dim Y1 As Single = Single.MaxValue, Y2 As Single = Single.MinValue
        Dim Indice As Integer

        For Indice = 0 To MyBase.Count - 1
            X1 = System.Math.Min(X1, CType(MyBase.Item(Indice), Punto).X)
            X2 = System.Math.Max(X2, CType(MyBase.Item(Indice), Punto).X)
            Y1 = System.Math.Min(Y1, CType(MyBase.Item(Indice), Punto).Y)
            Y2 = System.Math.Max(Y2, CType(MyBase.Item(Indice), Punto).Y)
        Next Indice
        Return New RectangleF(X1, Y2, X2 - X1, Y2 - Y1)
    End Function
    ''' <summary>
    ''' Any idLato at or past Count - 1 gives the closing side from the last counted vertex to
    ''' vertex 0, so on four vertices 3 and 10 both give side 3 to 0. After the shift, negative Y
    ''' values become 0 while X is never clamped.
    ''' </summary>
    Public Function GetLato(ByVal idLato As Integer, ByVal deltax As Double, ByVal deltay As Double) As WW.Math.Geometry.Segment2D
        Dim x1, x2, y1, y2 As Double

        If idLato >= Count - 1 Then
            x1 = Item(Count - 1).X
            y1 = Item(Count - 1).Y
            x2 = Item(0).X
            y2 = Item(0).Y
        Else
            x1 = Item(idLato).X
            y1 = Item(idLato).Y
            x2 = Item(idLato + 1).X
            y2 = Item(idLato + 1).Y
        End If

        y1 += deltay
        y2 += deltay
        If y1 < 0 Then
            y1 = 0
        End If
        If y2 < 0 Then
            y2 = 0
        End If
        Dim l As New WW.Math.Geometry.Segment2D((x1 + deltax), y1, (x2 + deltax), y2)
        Return l
    End Function
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim Vertice As Punto
        reader.ReadStartElement("Poligono")
        reader.ReadStartElement("PuntiPoligono")
        ' Each vertex goes through Add, so the area is recomputed per point while mChiuso is still
        ' false.
        Do While reader.Name = "Punto"
            Vertice = New Punto
            Vertice.ReadXml(reader)
            Add(Vertice)
            Vertice = Nothing
        Loop
        ' With no points WriteXml emits an empty PuntiPoligono element, which ReadStartElement
        ' consumes whole, leaving no end tag to read.
        If Count > 0 Then
            reader.ReadEndElement()
        End If
        mChiuso = reader.ReadElementString("Chiuso")
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        writer.WriteStartElement("Poligono")
        writer.WriteStartElement("PuntiPoligono")
        Dim Punto As Punto
        ' A closed polygon also writes its closing duplicate, which ReadXml restores as an
        ' ordinary vertex before setting the flag.
        For Each Punto In Me
            Punto.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteElementString("Chiuso", mChiuso)
        writer.WriteEndElement()
    End Sub
End Class
End Namespace

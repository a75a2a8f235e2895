' Derives the plane geometric properties of a polygon. A constructor takes the polygon and walks
' its closed edge list once, summing signed area, static moments, second moments and a mixed x·y
' moment from the triangle each edge forms with the origin. Those sums are shifted to the
' centroid, and from them come the principal axis angle, principal moments, Mohr circle and radii
' of gyration. BoundingBox holds the polygon's axis-aligned extremes and corner points, copies
' itself by a binary serialize-deserialize round trip, and reads and writes itself as XML in one
' fixed element order.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports TERMOLOG.Archivi.Geometria

Namespace TERMOLOG.Solare.Geometria

    <Serializable()>
    Public Class BoundingBox
        Implements ICloneable
        Implements IXmlSerializable
        ''' <summary>
        ''' Extremes start at the opposite limits so the first vertex seen replaces them; with no
        ''' vertices they keep these values.
        ''' </summary>
        Private mXMin As Double = Double.MaxValue
        Private mYMin As Double = Double.MaxValue
        Private mXMax As Double = Double.MinValue
        Private mYMax As Double = Double.MinValue
        Private mWidth As Double = 0
        Private mHeight As Double = 0
        Private mPuntoAltoSx As Punto
        Private mPuntoBassoDx As Punto

        Public Sub New()

        End Sub

        ''' <summary>
        ''' A single pass keeps running minima and maxima; e.g. vertices (0,0),(4,0),(4,3) give XMin
        ''' 0, XMax 4, YMin 0, YMax 3, width 4, height 3, corners (0,3) and (4,0).
        ''' </summary>
        Public Sub New(Poligono As Poligono)
            For Each Punto1 As Punto In Poligono
                If Punto1.X < mXMin Then mXMin = Punto1.X
                If Punto1.X > mXMax Then mXMax = Punto1.X
                If Punto1.Y < mYMin Then mYMin = Punto1.Y
                If Punto1.Y > mYMax Then mYMax = Punto1.Y
            Next

            mWidth = mXMax - mXMin
            mHeight = mYMax - mYMin
            mPuntoAltoSx = New Punto(mXMin, mYMax)
            mPuntoBassoDx = New Punto(mXMax, mYMin)
        End Sub

        Public ReadOnly Property XMin As Double
            Get
                Return mXMin
            End Get
        End Property

        Public ReadOnly Property YMin As Double
            Get
                Return mYMin
            End Get
        End Property

        Public ReadOnly Property XMax As Double
            Get
                Return mXMax
            End Get
        End Property

        Public ReadOnly Property YMax As Double
            Get
                Return mYMax
            End Get
        End Property

        ''' <summary>
        ''' Deep copy: the whole instance, corner points included, is written to memory with
        ''' BinaryFormatter and read back as a new object, so changes to the copy leave the source
        ''' untouched.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim mStr As New MemoryStream()
            Dim mIOB As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            mIOB.Serialize(mStr, Me)
            mStr.Seek(0, SeekOrigin.Begin)

            Clone = CType(mIOB.Deserialize(mStr), BoundingBox)
            mStr.Close()
        End Function

        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Expects exactly the layout WriteXml emits: xmin, ymin, xmax, ymax, width, height, then
        ''' the two corner elements. Changing the order in one method without the other breaks
        ''' reading. Element text becomes Double by implicit conversion, so reading and writing must
        ''' use the same number format.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            reader.ReadStartElement("BoundingBox")

            mXMin = reader.ReadElementString("xmin")
            mYMin = reader.ReadElementString("ymin")
            mXMax = reader.ReadElementString("xmax")
            mYMax = reader.ReadElementString("ymax")
            mWidth = reader.ReadElementString("width")
            mHeight = reader.ReadElementString("height")

            ' The corner points read their contents into the existing Punto objects, so those
            ' fields must already hold instances.
            reader.ReadStartElement("PuntoAltoSx")
            mPuntoAltoSx.ReadXml(reader)
            reader.ReadEndElement()

            reader.ReadStartElement("PuntoBassoDx")
            mPuntoBassoDx.ReadXml(reader)
            reader.ReadEndElement()

            reader.ReadEndElement()
        End Sub

        ''' <summary>
        ''' Each number is written as text by implicit conversion in its own named element, all
        ''' inside a BoundingBox element.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteStartElement("BoundingBox")

            writer.WriteElementString("xmin", mXMin)
            writer.WriteElementString("ymin", mYMin)
            writer.WriteElementString("xmax", mXMax)
            writer.WriteElementString("ymax", mYMax)
            writer.WriteElementString("width", mWidth)
            writer.WriteElementString("height", mHeight)

            writer.WriteStartElement("PuntoAltoSx")
            mPuntoAltoSx.WriteXml(writer)
            writer.WriteEndElement()

            writer.WriteStartElement("PuntoBassoDx")
            mPuntoBassoDx.WriteXml(writer)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub
    End Class

    <Serializable>
    Public Class ParametriGeometrici
        ''' <summary>
        ''' The accumulators below start at zero and CalcolaGeometria adds into them with +=, so its
        ''' results hold only when it runs once on a fresh instance, as the constructor does.
        ''' </summary>
        Private Property mPoligono As New Poligono
        Private Property mBuco As Boolean = False
        Private Property mArea As Double = 0
        ''' <summary>
        ''' Built from the still-empty default polygon, so it keeps its sentinel extremes until
        ''' CalcolaGeometria replaces it.
        ''' </summary>
        Private Property mBoudingBox As New BoundingBox(mPoligono)
        Private Property mBaricentroGeometrico As New Punto
        Private Property mMomentoStaticoRispettoX As Double = 0
        Private Property mMomentoStaticoRispettoY As Double = 0
        Private Property mInerziaRispettoXGlobale As Double = 0
        Private Property mInerziaRispettoYGlobale As Double = 0
        Private Property mInerziaPolareLocale As Double = 0
        Private Property mInerziaRispettoXLocale As Double = 0
        Private Property mInerziaRispettoYLocale As Double = 0
        Private Property mInerziaPrincipaleRispettoX As Double = 0
        Private Property mInerziaPrincipaleRispettoY As Double = 0
        Private Property mInerziaPrincipalePolare As Double = 0
        Private Property mAlfaRispettoX As Double = 0
        Private Property mAlfaRispettoY As Double = 0
        Private Property mCentroCerchioDiMohr As Double = 0
        Private Property mRaggioCerchioDiMohr As Double = 0
        Private Property mRaggioInerziaRispettoX As Double = 0
        Private Property mRaggioInerziaRispettoY As Double = 0
        Private Property mperimetro As Double

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Keeps the polygon as given and computes every derived value at once; the parameterless
        ''' constructor leaves all values at their defaults.
        ''' </summary>
        Public Sub New(Poligono As Poligono)
            mPoligono = Poligono
            CalcolaGeometria(Poligono)
        End Sub

        Public ReadOnly Property BoundingBox As BoundingBox
            Get
                Return mBoudingBox
            End Get
        End Property

        Public ReadOnly Property BaricentroGeometrico As Punto
            Get
                Return mBaricentroGeometrico
            End Get
        End Property

        ''' <summary>
        ''' Returns the global mixed x·y moment as accumulated in CalcolaGeometria.
        ''' </summary>
        Public ReadOnly Property InerziaPolareLocale As Double
            Get
                Return mInerziaPolareLocale
            End Get
        End Property

        ''' <summary>
        ''' Read from the polygon's own Area property, not from the mArea sum built in
        ''' CalcolaGeometria.
        ''' </summary>
        Public ReadOnly Property Area As Double
            Get
                Return mPoligono.Area
            End Get
        End Property

        Public ReadOnly Property InerziaRispettoXGlobale As Double
            Get
                Return mInerziaRispettoXGlobale
            End Get
        End Property

        Public ReadOnly Property InerziaRispettoYGlobale As Double
            Get
                Return mInerziaRispettoYGlobale
            End Get
        End Property

        Private Sub CalcolaGeometria(Poligono As Poligono)
            Dim mCounter As Integer = 0
            Dim mPrimoPunto As New Punto
            Dim mSecondoPunto As New Punto
            Dim mPArea As Double = 0
            Dim mMediaInerzie As Double = 0
            Dim mSemiDifferenzaInerzie As Double = 0

            mperimetro = 0

            ' Works on the closed polygon so each step can pair a vertex with the next one and the
            ' last edge returns to the start.
            Dim mPoligonoChiuso = Poligono.ChiudiPoligono

            For mCounter = 0 To mPoligonoChiuso.Count - 1
                mPrimoPunto = mPoligonoChiuso(mCounter)
                mSecondoPunto = mPoligonoChiuso(mCounter + 1)

                ' Signed area of the triangle formed by the origin and the edge; its sign depends
                ' on vertex order. For the unit square listed (0,0),(1,0),(1,1),(0,1), the four
                ' terms are 0, -0.5, -0.5 and 0, summing to -1.
                mPArea = (mSecondoPunto.X * mPrimoPunto.Y - mPrimoPunto.X * mSecondoPunto.Y) / 2

                mArea += mPArea
                ' Each triangle's centroid is (P1+P2+origin)/3, so its area times that centroid
                ' coordinate is its moment; for the square above these sum to -0.5 about x.
                mMomentoStaticoRispettoX += mPArea * (mPrimoPunto.Y + mSecondoPunto.Y) / 3
                mMomentoStaticoRispettoY += mPArea * (mPrimoPunto.X + mSecondoPunto.X) / 3
                ' Second moment of a triangle with one vertex at the origin: A·(a²+ab+b²)/6, with
                ' a and b the coordinates of the edge ends.
                mInerziaRispettoXGlobale += mPArea * (mPrimoPunto.Y ^ 2 + mPrimoPunto.Y * mSecondoPunto.Y + mPoligonoChiuso(mCounter + 1).Y ^ 2) / 6
                mInerziaRispettoYGlobale += mPArea * (mPrimoPunto.X ^ 2 + mPrimoPunto.X * mSecondoPunto.X + mPoligonoChiuso(mCounter + 1).X ^ 2) / 6
                ' Mixed moment of the same triangle, A·(x1y1 + x1y2/2 + x2y1/2 + x2y2)/6, summed
                ' into the global x·y moment.
                mInerziaPolareLocale += mPArea * (mPrimoPunto.X * mPrimoPunto.Y + mPrimoPunto.X * mSecondoPunto.Y / 2 + mSecondoPunto.X * mPrimoPunto.Y / 2 + mSecondoPunto.X * mSecondoPunto.Y) / 6
                ' Edge length is the Pythagorean distance between the two endpoints.
                mperimetro += Math.Sqrt(((mPrimoPunto.X - mSecondoPunto.X) ^ 2) + ((mPrimoPunto.Y - mSecondoPunto.Y) ^ 2))
            Next

            ' Each centroid coordinate is the moment about the other axis divided by area. The
            ' divisor is the closed polygon's Area property, so its sign must match that of the
            ' accumulated sums.
            mBaricentroGeometrico = New Punto(mMomentoStaticoRispettoY / mPoligonoChiuso.Area, mMomentoStaticoRispettoX / mPoligonoChiuso.Area)

            ' Parallel-axis shift from the origin to the centroid: subtract area times the squared
            ' centroid distance, and for the mixed term area times xG·yG.
            mInerziaRispettoXLocale = InerziaRispettoXGlobale - mPoligonoChiuso.Area * mBaricentroGeometrico.Y ^ 2
            mInerziaRispettoYLocale = InerziaRispettoYGlobale - mPoligonoChiuso.Area * mBaricentroGeometrico.X ^ 2
            mInerziaPrincipalePolare = InerziaPolareLocale - mPoligonoChiuso.Area * mBaricentroGeometrico.X * mBaricentroGeometrico.Y

            'Stabilisco la posizione degli assi di inerzia principale.
            If Math.Abs(mInerziaPrincipalePolare) < 0.0001 Then     'Se il momento di inerzia principale è uguale a 0, allora:
                mAlfaRispettoX = 0 'Gli assi di inerzia principale coincidono con gli assi cartesiani x ed y.
                mAlfaRispettoY = 0
            Else                                    'In caso contrario...

                ' Equal axial moments make the denominator of the angle formula zero, so the 45°
                ' value is set directly.
                If Math.Abs(mInerziaRispettoXLocale - mInerziaRispettoYLocale) < 0.0001 Then 'Se il momento di inerzia rispetto all'asse x è uguale al momento di inerzia rispetto all'asse y
                    mAlfaRispettoX = Math.PI / 4                                    'significa che gli assi di inerzia principale y formano un angolo di 45° rispetto agli assi cartesiani.
                    mAlfaRispettoY = Math.PI / 2 + mAlfaRispettoX
                Else
                    ' The principal angle comes from tan(2α) = 2·Ixy/(Iy − Ix). Atan returns a
                    ' value in (−π/2, π/2), so α lies in (−π/4, π/4), and the second axis is α +
                    ' π/2.
                    mAlfaRispettoX = Math.Atan(2 * mInerziaPrincipalePolare / (mInerziaRispettoYLocale - mInerziaRispettoXLocale)) / 2
                    mAlfaRispettoY = Math.PI / 2 + mAlfaRispettoX
                End If
            End If

            mMediaInerzie = (mInerziaRispettoXLocale + mInerziaRispettoYLocale) / 2
            mSemiDifferenzaInerzie = (mInerziaRispettoXLocale - mInerziaRispettoYLocale) / 2
            ' Rotates the centroidal moments to angle α: mean ± half-difference·cos2α ∓ Ixy·sin2α,
            ' stored as absolute values.
            mInerziaPrincipaleRispettoX += Math.Abs(mMediaInerzie + mSemiDifferenzaInerzie * Math.Cos(2 * mAlfaRispettoX) - mInerziaPrincipalePolare * Math.Sin(2 * mAlfaRispettoX))
            mInerziaPrincipaleRispettoY += Math.Abs(mMediaInerzie - mSemiDifferenzaInerzie * Math.Cos(2 * mAlfaRispettoX) + mInerziaPrincipalePolare * Math.Sin(2 * mAlfaRispettoX))

            ' The Mohr circle centre is the mean of the principal moments, and its radius is half
            ' their difference.
            mCentroCerchioDiMohr += (mInerziaPrincipaleRispettoX + mInerziaPrincipaleRispettoY) / 2
            mRaggioCerchioDiMohr += Math.Abs(mInerziaPrincipaleRispettoX - mInerziaPrincipaleRispettoY) / 2

            ' Radius of gyration is sqrt(I/A) for each principal axis; a zero area makes the
            ' quotient infinite or undefined.
            mRaggioInerziaRispettoX += Math.Sqrt(mInerziaPrincipaleRispettoX / mPoligonoChiuso.Area)
            mRaggioInerziaRispettoY += Math.Sqrt(mInerziaPrincipaleRispettoY / mPoligonoChiuso.Area)

            ' Rebuilt from the polygon as given rather than the closed one, replacing the box made
            ' at construction from the empty default.
            mBoudingBox = New BoundingBox(mPoligono)
        End Sub
    End Class

End Namespace

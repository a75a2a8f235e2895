Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Drawing.Printing
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Printing
Imports Bralerex.XCAD2D.Designer

Namespace Entities
    ''' <summary>
    ''' Oggetto Rettangolo: nella sua dinamica interna l'oggetto è una polilinea chiusa
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class D2DRectangle
        Inherits D2DPolyLine
#Region "Variabili"
        'Punti di controllo per il ridimensionamento/rotazione. I vertici dell'oggetto e il punto di rotazione vengono trattati
        'separatamente
        Private mNord As D2DPoint
        ''' <summary>
        ''' Control points sit at the midpoints of the sides around the centre. They are kept
        ''' outside mPoints, so transformations, Id renewal and XML handle them separately from the
        ''' vertices.
        ''' </summary>
        Private mEst As D2DPoint
        Private mSud As D2DPoint
        Private mOvest As D2DPoint
#End Region
#Region "Costruttori"
        ''' <summary>
        ''' Crea un nuovo rettangolo a partire da una Polyline. Non viene chiamato dall'utente, ma solo in sede di Deserializzazione
        ''' </summary>
        ''' <param name="Points">Lista dei punti che compongono il rettangolo</param>
        ''' <param name="Pattern">Stile grafico del rettangolo</param>
        ''' <remarks></remarks>
        Private Sub New(ByVal Points As List(Of D2DPoint), ByVal Pattern As DesignPattern)
            ' Used only by Deserialize. It leaves the control points as Nothing until Deserialize
            ' assigns them.
            MyBase.New(Points, Pattern)
        End Sub
#End Region
#Region "Proprietà e Metodi"

        ''' <summary>
        ''' Applica una trasformazione all'oggetto
        ''' </summary>
        ''' <param name="piTransformation">La trasformazione da applicare</param>
        ''' <remarks></remarks>
        Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)
            Try
                ' The base class handles the vertices. The four control points are not in mPoints,
                ' so they are transformed here too.
                MyBase.ApplyTransformation(piTransformation)

                'Trasforma l'oggetto stesso e tutti gli elementi collegati
                Me.mNord.ApplyTransformation(piTransformation)
                Me.mSud.ApplyTransformation(piTransformation)
                Me.mEst.ApplyTransformation(piTransformation)
                Me.mOvest.ApplyTransformation(piTransformation)
            Catch ex As Exception
                Throw New Exception("D2DEllipse.ApplyTransformation: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverta una trasformazione applicata all'oggetto
        ''' </summary> 
        ''' <param name="piTransformation">La trasformazione da annullare</param>
        ''' <remarks></remarks>
        Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
            Try
                ' The reverse step mirrors ApplyTransformation, so a reverted rectangle keeps its
                ' control points aligned with its vertices.
                MyBase.RevertTransformation(piTransformation)

                'Trasforma l'oggetto stesso e tutti gli elementi collegati
                Me.mNord.RevertTransformation(piTransformation)
                Me.mSud.RevertTransformation(piTransformation)
                Me.mEst.RevertTransformation(piTransformation)
                Me.mOvest.RevertTransformation(piTransformation)
            Catch ex As Exception
                Throw New Exception("D2DRectangle.RevertTransformation: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Restituisce se il puntatore cade all'interno della regione occupata dal rettangolo (tolleranza +\-10%)
        ''' </summary>
        ''' <param name="piGraphics">Contesto grafico della Picturebox</param>
        ''' <param name="CoordinateX">Coordinate X, già trasformata, del cursore</param>
        ''' <param name="CoordinateY">Coordinata Y, già trasformata, del cursore</param>
        ''' <returns>Un SelectedObjectEventArgs se il cursore si trova all'interno dell'oggetto, null altrimenti</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetMouseMoving(ByVal piGraphics As Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
            Try
                'effettua il test come se il rettangolo fosse una poly generica
                Dim liRet As SelectedObjectEventArgs = MyBase.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)

                'ma se è una polyline, allora è un rettangolo
                If Not liRet Is Nothing Then
                    ' The chain is GenericPoly in the base class, then PolyLine in D2DPolyLine,
                    ' then Rectangle here.
                    If liRet.ObjectType = SelectedObjectEventArgs.nmObjectType.PolyLine Then
                        liRet.ObjectType = SelectedObjectEventArgs.nmObjectType.Rectangle
                    End If
                End If

                Return liRet
            Catch ex As Exception
                Throw New Exception("D2DRectangle.GetMouseMoving: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Crea un nuovo rettangolo partendo dalle coordinate del centro, larghezza e altezza
        ''' </summary>
        ''' <param name="piX">Coordinata X del centro</param>
        ''' <param name="piY">Coordinata Y del centro</param>
        ''' <param name="piWidth">Larghezza del rettangolo (espressa in millimetri)</param>
        ''' <param name="piHeight">Altezza del rettangolo (espressa in millimetri)</param>
        ''' <param name="piPattern">DesignPattern per la gestione dell'oggetto</param>
        ''' <remarks></remarks>
        ''' <summary>A rectangle standing for an object of the drawing (piTipo: what it stands for, e.g. a picture); drawn as the plain one.</summary>
        Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single, ByVal piTipo As Integer, ByVal piPattern As DesignPattern)
            Me.New(piX, piY, piWidth, piHeight, piPattern)
        End Sub

        Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single, ByVal piPattern As DesignPattern)
            ' Vertices run from (piX, piY) to (piX + piWidth, piY + piHeight), and the control
            ' points sit at the side midpoints. For example, 0, 0, 10, 4 gives vertices
            ' (0,0), (10,0), (10,4), (0,4) and Nord at (5,0), Est at (10,2).
            Try
                Me.mClosed = True
                'Imposta i valori all'interno dei deltaPoint
                'Congiunge graficamente anche i singoli punti in modo che il rettangolo appaia come un rettangolo nel disegno
                Me.mNord = New D2DPoint(piX + piWidth / 2, piY, piPattern)
                Me.mSud = New D2DPoint(piX + piWidth / 2, piY + piHeight, piPattern)
                Me.mEst = New D2DPoint(piX + piWidth, piY + piHeight / 2, piPattern)
                Me.mOvest = New D2DPoint(piX, piY + piHeight / 2, piPattern)

                ' This constructor implicitly runs the protected parameterless base constructor,
                ' so the list is created here and w and h are not computed.
                Me.mPoints = New List(Of D2DPoint)
                Me.mPoints.Clear()

                Me.mPoints.Add(New D2DPoint(piX, piY, piPattern))
                Me.mPoints.Add(New D2DPoint(piX + piWidth, piY, piPattern))
                Me.mPoints.Add(New D2DPoint(piX + piWidth, piY + piHeight, piPattern))
                Me.mPoints.Add(New D2DPoint(piX, piY + piHeight, piPattern))

                Me.mPattern = piPattern
                Me.Editable = False
            Catch ex As Exception
                Throw New Exception("D2DRectangle.New: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Crea un cerchio
        ''' </summary>
        ''' <param name="piX"></param>
        ''' <param name="piY"></param>
        ''' <param name="pRaggio"></param>
        ''' <param name="piPattern"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal pRaggio As Single, ByVal piPattern As DesignPattern)
            ' lRad starts at 0, so the first point is (piX + pRaggio, piY). Control points sit
            ' half the radius from the centre; for example, a radius of 10 puts Nord at (piX, piY
            ' - 5).
            Dim lRad As Single
            Try
                Me.mClosed = True
                'Imposta i valori all'interno dei deltaPoint
                Me.mNord = New D2DPoint(piX, piY - pRaggio / 2, piPattern)
                Me.mSud = New D2DPoint(piX, piY + pRaggio / 2, piPattern)
                Me.mEst = New D2DPoint(piX + pRaggio / 2, piY, piPattern)
                Me.mOvest = New D2DPoint(piX - pRaggio / 2, piY, piPattern)

                Me.mPoints = New List(Of D2DPoint)
                Me.mPoints.Clear()

                ' Steps of pi/18 over 36 iterations sweep 360 degrees. Each of the 36 positions,
                ' 10 degrees apart, is added once.
                Dim lStepRad As Single = CSng(Math.PI / 18)
                For lnI As Integer = 1 To 36 Step 1
                    Me.mPoints.Add(New D2DPoint(CSng(piX + pRaggio * Math.Cos(lRad)), CSng(piY + pRaggio * Math.Sin(lRad)), piPattern))
                    lRad += lStepRad
                Next

                Me.mPattern = piPattern
                Me.Editable = False
            Catch ex As Exception
                Throw New Exception("D2DRectangle.New: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Crea un nuovo rettangolo con all'interno un'immagine i cui estremi contrari sonno determinati da p1 e p2. L'ultima coppia di punti sono sempre opposti
        ''' all'origine degli assi Cartesiani a prescindere dai valori delle coordinate
        ''' </summary>
        ''' <param name="piX">Coordinata X del centro</param>
        ''' <param name="piY">Coordinata Y del centro</param>
        ''' <param name="piWidth">Larghezza del rettangolo</param>
        ''' <param name="piHeight">Altezza del rettangolo</param>
        ''' <param name="piPattern">DesignPattern per il rettangolo</param>
        ''' <remarks></remarks>
        ''' <param name="_immagine">Immagine di background del rettangolo</param>
        Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single, ByVal _immagine As Image, ByVal piPattern As DesignPattern)
            Try
                Me.mClosed = True
                'Imposta i valori all'interno dei deltaPoint
                Me.mNord = New D2DPoint(piX + piWidth / 2, piY, piPattern)
                Me.mSud = New D2DPoint(piX + piWidth / 2, piY + piHeight, piPattern)
                Me.mEst = New D2DPoint(piX + piWidth, piY + piHeight / 2, piPattern)
                Me.mOvest = New D2DPoint(piX, piY + piHeight / 2, piPattern)

                Me.mPoints = New List(Of D2DPoint)
                Me.mPoints.Clear()

                ' Paint fits this image between Points(0) and Points(2), which are opposite
                ' corners in the list built below.
                immagine = _immagine

                Me.mPoints.Add(New D2DPoint(piX, piY, piPattern))
                Me.mPoints.Add(New D2DPoint(piX + piWidth, piY, piPattern))
                Me.mPoints.Add(New D2DPoint(piX + piWidth, piY + piHeight, piPattern))
                Me.mPoints.Add(New D2DPoint(piX, piY + piHeight, piPattern))

                Me.mPattern = piPattern
                Me.Editable = False
            Catch ex As Exception
                Throw New Exception("D2DRectangle.New: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Serializza il rettangolo in formato Xml
        ''' </summary>
        ''' <param name="piXMLWriter">Stream su cui scrivere la sequenza xml</param>
        ''' <remarks></remarks>
        Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
            Try
                ' Only vertices, control points and pattern are written. There are no CLOSED or
                ' EDITABLE attributes and no background image.
                piXMLWriter.WriteStartElement("RECTANGLE")
                piXMLWriter.WriteAttributeString("ID", Me.mId)
                piXMLWriter.WriteAttributeString("PENWIDTH", Me.mPenWidth.ToString)

                For Each lPoint As D2DPoint In Me.Points
                    lPoint.Serialize(piXMLWriter, "RECTANGLEPOINT")
                Next

                'Serializza i punti di controllo del rettangolo
                Me.mNord.Serialize(piXMLWriter, "NORD")
                Me.mSud.Serialize(piXMLWriter, "SUD")
                Me.mEst.Serialize(piXMLWriter, "EST")
                Me.mOvest.Serialize(piXMLWriter, "OVEST")

                'Serializza il design pattern
                mPattern.Serialize(piXMLWriter)

                piXMLWriter.WriteEndElement()

            Catch ex As Exception
                Throw New Exception("D2DRectangle.Serialize: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Crea un Rettangolo a partire da una sequenza XML
        ''' </summary>
        ''' <param name="piNode">Il codice XML sul quale eseguire l'operazione di parsing</param>
        ''' <returns>Un oggetto Rettangolo completo</returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function Deserialize(ByVal piNode As Xml.XmlNode) As D2DRectangle
            ' Shadows is required because the return type differs from D2DPolyLine.Deserialize.
            Try
                Dim lId As String = ""
                Dim lPenWidth As Single = 0.0

                Common.ReadAttributes(piNode, "ID", lId, True)
                Common.ReadAttributes(piNode, "PENWIDTH", lPenWidth, True)

                Dim lPoints As New List(Of D2DPoint)

                Dim lista As Xml.XmlNodeList = piNode.SelectNodes("RECTANGLEPOINT")

                If lista Is Nothing Then Throw New InvalidRectangleXmlFormatException

                For Each lNode As Xml.XmlNode In lista
                    lPoints.Add(D2DPoint.Deserialize(lNode))
                Next

                Dim lPattern As DesignPattern = Nothing

                'Crea il design pattern
                lPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

                'Crea un nuovo Rettangolo
                Dim lRectangle As New D2DRectangle(lPoints, lPattern)

                Dim lNode2 As Xml.XmlNode

                'Imposta i punti di controllo
                lNode2 = piNode.SelectSingleNode("NORD")
                ' Each of the four control points is mandatory. A missing one ends the load with
                ' an exception.
                If lNode2 Is Nothing Then Throw New InvalidRectangleXmlFormatException
                lRectangle.mNord = D2DPoint.Deserialize(lNode2)

                lNode2 = piNode.SelectSingleNode("SUD")
                If lNode2 Is Nothing Then Throw New InvalidRectangleXmlFormatException
                lRectangle.mSud = D2DPoint.Deserialize(lNode2)

                lNode2 = piNode.SelectSingleNode("EST")
                If lNode2 Is Nothing Then Throw New InvalidRectangleXmlFormatException
                lRectangle.mEst = D2DPoint.Deserialize(lNode2)

                lNode2 = piNode.SelectSingleNode("OVEST")
                If lNode2 Is Nothing Then Throw New InvalidRectangleXmlFormatException
                lRectangle.mOvest = D2DPoint.Deserialize(lNode2)

                lRectangle.Id = lId
                lRectangle.PenWidth = lPenWidth
                ' Closed and Editable are not stored in the XML. They are forced here to the
                ' values the public constructors set.
                lRectangle.mClosed = True
                lRectangle.Editable = False

                Return lRectangle
            Catch ex As Exception
                Throw New Exception("D2DRectangle.Deserialize: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Rigenera l'Id di tutti gli elementi dell'oggetto
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub RenewId()
            Try
                MyBase.RenewId()
                ' Control points are outside mPoints, so the base call does not renew their Ids.
                Me.mNord.RenewId()
                Me.mEst.RenewId()
                Me.mSud.RenewId()
                Me.mOvest.RenewId()
            Catch ex As Exception
                Throw New Exception("D2DRectangle.RenewId: " & ex.Message)
            End Try
        End Sub
#End Region

        Public Sub SetPos(ox As Single, oy As Single, w As Single, h As Single)
            ' With fewer than four points the missing assignments are skipped silently. For a
            ' circle only its first four points move.
            On Error Resume Next

            ' Unlike the constructors, (ox, oy) is the centre here. For example, 0, 0, 10, 4 gives
            ' (-5,2), (5,2), (5,-2), (-5,-2). Points 0 and 2 stay opposite corners for the image
            ' fit, and the control points move to the side midpoints.
            mPoints.Item(0).X = ox - w / 2
            mPoints.Item(0).Y = oy + h / 2

            mPoints.Item(1).X = ox + w / 2
            mPoints.Item(1).Y = oy + h / 2

            mPoints.Item(2).X = ox + w / 2
            mPoints.Item(2).Y = oy - h / 2

            mPoints.Item(3).X = ox - w / 2
            mPoints.Item(3).Y = oy - h / 2

            Me.mNord.X = ox
            Me.mNord.Y = oy - h / 2
            Me.mSud.X = ox
            Me.mSud.Y = oy + h / 2
            Me.mEst.X = ox + w / 2
            Me.mEst.Y = oy
            Me.mOvest.X = ox - w / 2
            Me.mOvest.Y = oy

        End Sub
    End Class
End Namespace

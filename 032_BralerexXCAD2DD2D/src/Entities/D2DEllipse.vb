Option Explicit On
Option Strict On
Imports System.Math
Namespace Entities
''' <summary>
''' An ellipse stored as a spline of sampled points, plus four axis points kept apart from the point
''' list. The axis points must be transformed, serialized and renewed together with the samples.
''' </summary>
Public Class D2DEllipse
    Inherits D2DSpline

#Region "Proprietà"

    Private mNord As D2DPoint
    Private mEst As D2DPoint
    Private mSud As D2DPoint
    Private mOvest As D2DPoint
    ''' <summary>
    ''' Only the constructor that takes dimensions sets mCenter. Deserialize leaves it Nothing, and
    ''' transformations do not move it.
    ''' </summary>
    Private mCenter As D2DPoint


    Public ReadOnly Property Center() As D2DPoint
        Get
            Return mCenter
        End Get
    End Property

    Public ReadOnly Property Height() As Single
        Get
            ' Measured between the north and south points, which follow every transformation, so
            ' it reflects the current shape, including after a rotation.
            Return Common.GetIpotenusa(mNord.X - mSud.X, mNord.Y - mSud.Y)
        End Get
    End Property


    Public ReadOnly Property Width() As Single
        Get
            ' Measured between the east and west points, by the same rule as Height.
            Return Common.GetIpotenusa(mOvest.X - mEst.X, mOvest.Y - mEst.Y)
        End Get
    End Property
#End Region

#Region "Metodi di servizio"

    ''' <summary>
    ''' Used only by Deserialize. It does not set the axis points, which Deserialize fills in right
    ''' after.
    ''' </summary>
    Private Sub New(ByVal Points As List(Of D2DPoint), ByVal Pattern As DesignPattern)

        MyBase.New(Points, Pattern)

    End Sub

    ''' <summary>
    ''' Restituisce true se l'ellisse è chiusa
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Closed() As Boolean
        Get
            Return mClosed

        End Get
    End Property


    Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)

        Try

            ' applico trasformazione normale
            MyBase.ApplyTransformation(piTransformation)

            ' The base moves only the sampled points. The axis points are not in that list, so
            ' they are moved one by one to keep Height and Width in step.
            mNord.ApplyTransformation(piTransformation)
            mSud.ApplyTransformation(piTransformation)
            mEst.ApplyTransformation(piTransformation)
            mOvest.ApplyTransformation(piTransformation)


        Catch ex As Exception
            Throw New Exception("D2DEllipse.ApplyTransformation: " & ex.Message)
        End Try

    End Sub

    Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
        Try

            ' applico la trasformazione inversa
            MyBase.RevertTransformation(piTransformation)

            ' Reverts the axis points in the same way, so Apply followed by Revert leaves all five
            ' sets of points consistent.
            mNord.RevertTransformation(piTransformation)
            mSud.RevertTransformation(piTransformation)
            mEst.RevertTransformation(piTransformation)
            mOvest.RevertTransformation(piTransformation)


        Catch ex As Exception
            Throw New Exception("D2DEllipse.RevertTransformation: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se il mouse viene mosso sopra o fuori a un elemento
    ''' </summary>
    ''' <param name="piGraphics">Riferimento al grafico</param>
    ''' <param name="CoordinateX">Coordinata x del puntatore</param>
    ''' <param name="CoordinateY">Coordinata y del puntatore</param>
    ''' <returns>L'elemento selezionato se il mouse viene mosso sull'elemento, altrimento Nothing</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs

        Try
            Dim oResult As SelectedObjectEventArgs = MyBase.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)
            If Not (oResult Is Nothing) Then
                ' The base reports a hit as Spline. It is retagged as Ellipse so callers can tell
                ' the two apart, and any other type passes through unchanged.
                If oResult.ObjectType = SelectedObjectEventArgs.nmObjectType.Spline Then
                    oResult.ObjectType = SelectedObjectEventArgs.nmObjectType.Ellipse
                End If
            End If
            Return oResult
        Catch ex As Exception
            Throw New Exception("D2DEllipse.GetMouseMoving: " & ex.Message)
        End Try


    End Function


#End Region

#Region "Metodi di costruzione"
    ''' <summary>
    ''' Costruttore standard della classe
    ''' </summary>
    ''' <param name="piX">La coordinata X del centro dell'ellisse</param>
    ''' <param name="piY">La coordinata Y dell'ellisse</param>
    ''' <param name="piWidth">La larghezza dell'ellisse</param>
    ''' <param name="piHeight">L'altezza dell'ellisse</param>
    ''' <param name="piNumDrawingPoint">Il numero di punti da costruire</param>
    ''' <param name="piPattern">Il pattern utilizzato per disegnare l'ellisse</param>
    ''' <param name="Chiusa">Se nothing o True l'ellisse è chiusa, altrimenti è aperta</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single, ByVal piNumDrawingPoint As Integer, ByVal piPattern As DesignPattern, Optional ByVal Chiusa As Boolean = True)

        Try

            mClosed = Chiusa

            ' costruisco i punti Nord, Sud, est ed ovest
            mNord = New D2DPoint(piX, piY - piHeight / 2, piPattern)
            mSud = New D2DPoint(piX, piY + piHeight / 2, piPattern)
            mEst = New D2DPoint(piX + piWidth / 2, piY, piPattern)
            mOvest = New D2DPoint(piX - piWidth / 2, piY, piPattern)
            mCenter = New D2DPoint(piX, piY, piPattern)

            ' calcolo lo step con cui incrementare l'angolazione del punto da generare
            Dim piDeltaAngle As Integer

            ' A count below 8, including zero or a negative count, falls back to a 45-degree step,
            ' which gives 8 points. Otherwise integer division sets the step: 100 points gives 3
            ' degrees and produces 120 points, from 0 to 357.
            If piNumDrawingPoint < 8 Then
                piDeltaAngle = 45
            Else
                piDeltaAngle = Max(1, 360 \ piNumDrawingPoint)
            End If

            ' inizializzo l'angolazione corrente
            Dim piCurrentAngle As Single = 0

            ' Inizializzo la collezione dei punti
            mPoints = New List(Of D2DPoint)

            ' svuoto la collezione dei punti 
            mPoints.Clear()

            ' Angle 0 yields (piX, piY + piHeight/2), the same position as mSud. X uses the sine
            ' and Y the cosine.
            For piCurrentAngle = 0 To 359 Step piDeltaAngle
                ' Verifico se devo inserire il punto x,y nella collezione
                Dim x As Single = Convert.ToSingle(Sin(piCurrentAngle * PI / 180)) * (piWidth / 2) + piX
                Dim y As Single = Convert.ToSingle(Cos(piCurrentAngle * PI / 180)) * (piHeight / 2) + piY
                Dim oTemp As New D2DPoint(x, y, piPattern)
                oTemp.Visible = True

                ' aggiungo il punto alla lista

                mPoints.Add(oTemp)

            Next piCurrentAngle

            ' se l'ellisse è aperta aggiungo al termina le coordinate del primo punto
            If Chiusa = False Then
                ' For an open ellipse, a clone of the first sample is appended, so the point list
                ' ends at its starting position.
                mPoints.Add(CType(Points(0).Clone(), D2DPoint))
            End If

            mPattern = piPattern

            ' Not editable, so the samples are meant to be changed only by transformations that
            ' also move the axis points.
            Me.Editable = False


        Catch ex As Exception
            Throw New Exception("D2DEllipse.New: " & ex.Message)
        End Try

    End Sub

#End Region

#Region "Metodi di serializzazione"
    ''' <summary>
    ''' Serializza l'ellisse corrente nel nodo XML passatto come parametro
    ''' </summary>
    ''' <param name="piXMLWriter">Il nodo XML</param>
    ''' <remarks></remarks>
    Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
        Try

            ' Layout: ELLIPSE with ID and PENWIDTH attributes, then ELLIPSEPOINT children, NORD,
            ' SUD, EST, OVEST and finally the pattern. The open or closed state is not written.
            piXMLWriter.WriteStartElement("ELLIPSE")

            ' scrivo l'id
            piXMLWriter.WriteAttributeString("ID", mId)

            ' scrivo la dimensione della penna per disegnare la linea
            piXMLWriter.WriteAttributeString("PENWIDTH", mPenWidth.ToString)
            ' ora scrivo i punti uno per volta

            For Each oP As D2DPoint In Points
                oP.Serialize(piXMLWriter, "ELLIPSEPOINT")
            Next oP

            ' scrivo i punti nord,sud, est, ovest
            mNord.Serialize(piXMLWriter, "NORD")
            mSud.Serialize(piXMLWriter, "SUD")
            mEst.Serialize(piXMLWriter, "EST")
            mOvest.Serialize(piXMLWriter, "OVEST")

            mPattern.Serialize(piXMLWriter)

            piXMLWriter.WriteEndElement()


        Catch ex As Exception
            Throw New Exception("D2DEllipse.Serialize: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Deserializza un nodo XML in una ellisse
    ''' </summary>
    ''' <param name="piNode">Il nodo da deserializzare</param>
    ''' <returns>L'oggetto deserializzato</returns>
    ''' <remarks></remarks>
    Public Shared Function Deserialize(ByVal piNode As System.Xml.XmlNode) As D2DEllipse

        Try
            Dim poEllipse As D2DEllipse
            Dim ID As String = ""
            Dim Smooth As Single = 0
            Common.ReadAttributes(piNode, "ID", ID, True)
            ' The pen width read here is applied as PenWidth below.
            Common.ReadAttributes(piNode, "PENWIDTH", Smooth, True)
            ' leggo la collezione dei punti

            Dim oPoints As New List(Of D2DPoint)
            ' Samples are read in document order, so the order written by Serialize is kept.
            Dim oNodeList As Xml.XmlNodeList = piNode.SelectNodes("ELLIPSEPOINT")
            If oNodeList Is Nothing Then
                Throw New InvalidEllipseXmlFormatException
            End If
            For Each oNode As Xml.XmlNode In oNodeList
                oPoints.Add(D2DPoint.Deserialize(oNode))
            Next

            Dim poDesignPattern As DesignPattern = Nothing
            ' leggo lo stile di disegno
            poDesignPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

            ' costruisco l'ellisse

            poEllipse = New D2DEllipse(oPoints, poDesignPattern)

            Dim poTemp As Xml.XmlNode

            ' leggo i punti nord, sud, est, ovest
            poTemp = piNode.SelectSingleNode("NORD")

            ' Each axis point is required. A missing one throws, and the catch below wraps it.
            If poTemp Is Nothing Then
                Throw New InvalidEllipseXmlFormatException
            End If
            poEllipse.mNord = D2DPoint.Deserialize(poTemp)

            poTemp = piNode.SelectSingleNode("SUD")

            If poTemp Is Nothing Then
                Throw New InvalidEllipseXmlFormatException
            End If
            poEllipse.mSud = D2DPoint.Deserialize(poTemp)

            poTemp = piNode.SelectSingleNode("EST")

            If poTemp Is Nothing Then
                Throw New InvalidEllipseXmlFormatException
            End If
            poEllipse.mEst = D2DPoint.Deserialize(poTemp)

            poTemp = piNode.SelectSingleNode("OVEST")

            If poTemp Is Nothing Then
                Throw New InvalidEllipseXmlFormatException
            End If
            poEllipse.mOvest = D2DPoint.Deserialize(poTemp)

            poEllipse.Id = ID
            poEllipse.PenWidth = Smooth
            ' Closedness is not stored, so every loaded ellipse is closed. An ellipse saved as
            ' open keeps its repeated first point in the list.
            poEllipse.mClosed = True
            poEllipse.Editable = False
            Return poEllipse
        Catch ex As Exception
            Throw New Exception("D2DEllipse.Deserialize: " & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Rinnova l'id dell'ellisse corrente
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RenewId()
        ' The axis points are not in the base point list, so their ids are renewed here, after the
        ' base ids.
        Try
            ' rinnovo l'id dell'ellisse corrente
            MyBase.RenewId()
            ' rinnovo l'id del punto nord
            mNord.RenewId()
            ' rinnovo l'id del punto est
            mEst.RenewId()
            ' rinnovo l'id del punto sud
            mSud.RenewId()
            ' rinnovo l'id del punto ovest
            mOvest.RenewId()
        Catch ex As Exception
            Throw New Exception("D2DEllipse.RenewId: " & ex.Message)
        End Try
    End Sub
#End Region


End Class
End Namespace

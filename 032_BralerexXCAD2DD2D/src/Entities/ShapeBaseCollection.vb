' Stores the primitive geometry of a shape (points, lines, splines, polylines, rectangles,
' ellipses and texts) in one list. Each typed read-only property builds a fresh filtered list on
' every call, and Serialize uses them to write the items grouped by kind in a fixed order. The
' string default member finds an item, or a point owned by one, by case-insensitive id.
' ContainBaseShape turns that lookup into a yes or no answer.
Namespace Entities
<Serializable()> Public Class ShapeBaseCollection
    Inherits List(Of D2DShapeBase)
    Implements ID2DSerializable

#Region "Properties"
    ''' <summary>
    ''' Each call scans the whole list and returns a new list, so adding to the result does not
    ''' change the collection. Only items that are themselves D2DPoint are returned, not endpoints
    ''' or vertices held inside other items.
    ''' </summary>
    Public ReadOnly Property Points() As List(Of D2DPoint)
        Get
            Dim V_ As New List(Of D2DPoint)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DPoint Then V_.Add(CType(I_, D2DPoint))
            Next I_
            Return V_
        End Get
    End Property
    Public ReadOnly Property Lines() As List(Of D2DLine)
        Get
            Dim V_ As New List(Of D2DLine)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DLine Then V_.Add(CType(I_, D2DLine))
            Next I_
            Return V_
        End Get
    End Property
    Public ReadOnly Property Texts() As List(Of D2DText)
        Get
            Dim V_ As New List(Of D2DText)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DText Then V_.Add(CType(I_, D2DText))
            Next I_
            Return V_
        End Get
    End Property
    ''' <summary>
    ''' Any item that is also a D2DEllipse is left out here and appears only in Ellipses, so
    ''' Serialize writes it once, under ELLIPSES.
    ''' </summary>
    Public ReadOnly Property Splines() As List(Of D2DSpline)
        Get
            Dim V_ As New List(Of D2DSpline)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DSpline And Not TypeOf I_ Is D2DEllipse Then
                    V_.Add(CType(I_, D2DSpline))
                End If
            Next I_
            Return V_
        End Get
    End Property
    Public ReadOnly Property PolyLines() As List(Of D2DPolyLine)
        Get
            Dim V_ As New List(Of D2DPolyLine)
            For Each I_ As D2DShapeBase In Me
                ' The same rule applies to rectangles: an item that is also a D2DRectangle goes
                ' only to Rectangles.
                If TypeOf I_ Is D2DPolyLine And Not TypeOf I_ Is D2DRectangle Then
                    V_.Add(CType(I_, D2DPolyLine))
                End If
            Next I_
            Return V_
        End Get
    End Property
    Public ReadOnly Property Rectangles() As List(Of D2DRectangle)
        Get
            Dim V_ As New List(Of D2DRectangle)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DRectangle Then V_.Add(CType(I_, D2DRectangle))
            Next I_
            Return V_
        End Get
    End Property
    Public ReadOnly Property Ellipses() As List(Of D2DEllipse)
        Get
            Dim V_ As New List(Of D2DEllipse)
            For Each I_ As D2DShapeBase In Me
                If TypeOf I_ Is D2DEllipse Then V_.Add(CType(I_, D2DEllipse))
            Next I_
            Return V_
        End Get
    End Property
    ''' <summary>
    ''' Scans items in order until one gives a match, checking first the item's own Id and then the
    ''' points it owns. Ids are compared after ToUpper, so "ab-1" matches "AB-1". Returns Nothing
    ''' when nothing matches, including on an empty list.
    ''' </summary>
    Public Default Overloads ReadOnly Property Item(ByVal piGuid As String) As D2DShapeBase
        Get
            Try
                Dim RetValue As D2DShapeBase = Nothing
                Dim X As Integer = 0
                Do While (X < Me.Count And RetValue Is Nothing)
                    If Me(X).Id.ToUpper = piGuid.ToUpper Then
                        RetValue = Me(X)
                    Else
                        If TypeOf Me(X) Is D2DLine Then
                            Dim CurrentLine As D2DLine = CType(Me(X), D2DLine)
                            If CurrentLine.RightPoint.Id.ToUpper = piGuid.ToUpper Then
                                RetValue = CurrentLine.RightPoint
                            ElseIf CurrentLine.LeftPoint.Id.ToUpper = piGuid.ToUpper Then
                                RetValue = CurrentLine.LeftPoint

                            End If
                        ElseIf TypeOf Me(X) Is D2DText Then
                            Dim CurrentText As D2DText = CType(Me(X), D2DText)
                            If CurrentText.DrawPoint.Id.ToUpper = piGuid.ToUpper Then
                                RetValue = CurrentText.DrawPoint
                            End If

                        ElseIf TypeOf Me(X) Is D2DPolyLine Then
                            Dim CurrentPolyline As D2DPolyLine = CType(Me(X), D2DPolyLine)
                            ' Every vertex is checked with no early exit, so if two vertices share
                            ' the id the later one is returned.
                            For Each CurrentPoint As D2DPoint In CurrentPolyline.Points
                                If CurrentPoint.Id.ToUpper = piGuid.ToUpper Then
                                    RetValue = CurrentPoint
                                End If
                            Next CurrentPoint

                        ElseIf TypeOf Me(X) Is D2DSpline Then
                            Dim CurrentSpline As D2DSpline = CType(Me(X), D2DSpline)
                            For Each CurrentPoint As D2DPoint In CurrentSpline.Points
                                If CurrentPoint.Id.ToUpper = piGuid.ToUpper Then
                                    RetValue = CurrentPoint
                                End If
                            Next CurrentPoint
                        ElseIf TypeOf Me(X) Is D2DEllipse Then

                        ElseIf TypeOf Me(X) Is D2DRectangle Then

                        End If
                    End If
                    X += 1
                Loop
                Return RetValue
            Catch ex As Exception
                Throw New Exception("ShapeBaseCollection.Item: " & ex.Message)
            End Try
        End Get
    End Property
#End Region

#Region "Metodi"

    ''' <summary>
    ''' True when the default member finds the id among the items or the points they own.
    ''' </summary>
    Public Function ContainBaseShape(ByVal piGuid As String) As Boolean
        Try
            If Me(piGuid) Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception("ShapeBaseCollection.ContainPoint: " & ex.Message)
        End Try
    End Function
#End Region

#Region "Metodi ID2DSerializable"

    ''' <summary>
    ''' Writes one D2DSHAPEBASECOLLECTION element with seven child groups in this order: POINTS,
    ''' LINES, SPLINES, POLYLINES, RECTANGLES, ELLIPSES, D2DTEXTS. Each group element is written
    ''' even when it is empty. Items keep their list order within their group, but the interleaving
    ''' of different kinds in the list is not recorded.
    ''' </summary>
    Public Sub Serialize(ByRef piXmlWriter As System.Xml.XmlTextWriter) Implements ID2DSerializable.Serialize
        Try
            piXmlWriter.WriteStartElement("D2DSHAPEBASECOLLECTION")
            piXmlWriter.WriteStartElement("POINTS")
            For Each CurrentPoint As D2DPoint In Points
                ' Points are the only kind given an explicit element name, POINT.
                CurrentPoint.Serialize(piXmlWriter, "POINT")
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("LINES")
            For Each CurrentLine As D2DLine In Lines
                CurrentLine.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("SPLINES")
            For Each CurrentSpline As D2DSpline In Splines
                CurrentSpline.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("POLYLINES")
            For Each CurrentPolyLine As D2DPolyLine In PolyLines
                CurrentPolyLine.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("RECTANGLES")
            For Each CurrentRectangle As D2DRectangle In Rectangles
                CurrentRectangle.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("ELLIPSES")
            For Each CurrentEllipse As D2DEllipse In Ellipses
                CurrentEllipse.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteStartElement("D2DTEXTS")
            For Each currentText As D2DText In Texts
                currentText.Serialize(piXmlWriter)
            Next
            piXmlWriter.WriteEndElement()
            piXmlWriter.WriteEndElement()
        Catch ex As Exception
            Throw New Exception("ShapeBaseCollection.Serialize: " & ex.Message)
        End Try
    End Sub
#End Region

End Class
End Namespace

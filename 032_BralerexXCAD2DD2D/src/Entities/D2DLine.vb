' Represents a straight line between two D2DPoint endpoints on a 2D drawing surface. It draws the
' line on screen, either as one stroke or as a rectangular outline Altezza wide, and on every
' paint rebuilds a hit-test region around the segment. It also answers mouse hit queries and
' round-trips through XML, cloning, transformations and printing. Paint must run before any hit
' test succeeds, because IsInRegion, IsMouseMoving and GetMouseMoving return False or Nothing
' while mRegion is unset, and only Paint creates it. The selected and ghost flags are pushed down
' to both endpoints when set on the line.
Imports System.Xml
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Transformations
Imports Bralerex.XCAD2D.D2D.Exceptions
Imports Bralerex.XCAD2D.D2D.Printing

Namespace Entities
<Serializable()> Public Class D2DLine
    Inherits D2DPritableShape

    ''' <summary>
    ''' Full width of the drawn band in screen units, applied after the delegate conversion in
    ''' Paint; 0 draws a single stroke.
    ''' </summary>
    Private pAltezza As Single
    Property Altezza() As Single
        Get
            Return pAltezza
        End Get
        Set(ByVal Value As Single)
            pAltezza = Value
        End Set
    End Property

    Public Overrides Property IsGhost() As Boolean
        Get
            Return mIsGhost
        End Get
        Set(ByVal Value As Boolean)
            mIsGhost = Value

            ' Null checks let the flag be set before the endpoints are assigned.
            If Not mRightPoint Is Nothing Then mRightPoint.IsGhost = Value
            If Not mLeftPoint Is Nothing Then mLeftPoint.IsGhost = Value

        End Set
    End Property
    'Default Class Constructor
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Class Constructor
    ''' </summary>
    ''' <param name="piLeftPoint">Left Point</param>
    ''' <param name="piRightPoint">Right Point</param>
    ''' <param name="piPattern">Pattern of design</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal piLeftPoint As D2DPoint, ByVal piRightPoint As D2DPoint, _
                   ByVal piPattern As DesignPattern)

        ' Errors are rewrapped with a "Line.New" prefix. The default pen width of 2 is later used
        ' by Paint as the half-width of the clickable band.
        Try
            Me.mLeftPoint = piLeftPoint
            Me.mRightPoint = piRightPoint
            Me.mPattern = piPattern
            mPenWidth = 2
        Catch ex As Exception
            Throw New Exception("Line.New: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gets and sets Left Point 
    ''' </summary>
    ''' <value>Left Point</value>
    ''' <returns>Left Point</returns>
    ''' <remarks></remarks>
    Property LeftPoint() As D2DPoint
        Get
            Return mLeftPoint
        End Get
        Set(ByVal Value As D2DPoint)
            mLeftPoint = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets and sets Right Point
    ''' </summary>
    ''' <value>Right Point</value>
    ''' <returns>Right Point</returns>
    ''' <remarks></remarks>
    Property RightPoint() As D2DPoint
        Get
            Return mRightPoint
        End Get
        Set(ByVal Value As D2DPoint)
            mRightPoint = Value
        End Set
    End Property

    Public Overrides Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Boolean)
            mSelected = Value
            ' Unlike IsGhost, this setter requires both endpoints to be assigned.
            mLeftPoint.Selected = Value
            mRightPoint.Selected = Value
        End Set
    End Property

    Default Public Overloads Overrides ReadOnly Property IsInRegion(ByVal Region As Drawing.Region, ByVal Graphics As Drawing.Graphics) As Boolean
        Get


            ' mRegion is only tested for existence, as a sign that Paint has run. The match
            ' succeeds only when both endpoints lie inside the given region, so a line that only
            ' partly overlaps the region is not selected.
            If (Not mRegion Is Nothing) Then
                If Not mSensibile Then Return False
                Return D2DEntityBase.PointInRegion(Region, Graphics, LeftPoint.X, LeftPoint.Y) AndAlso D2DEntityBase.PointInRegion(Region, Graphics, RightPoint.X, RightPoint.Y)
            Else

                Return False

            End If

        End Get
    End Property

    Public Overrides ReadOnly Property IsMouseMoving(ByVal Graphics As Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
        Get
            If (Not mRegion Is Nothing) Then
                ' When the line is not sensible, only its endpoints respond, so they stay
                ' draggable even though the body ignores the mouse.
                If Me.mSensibile Then
                    Return D2DEntityBase.PointInRegion(Me.mRegion, Graphics, CoordinateX, CoordinateY) Or LeftPoint.IsMouseMoving(Graphics, CoordinateX, CoordinateY) Or RightPoint.IsMouseMoving(Graphics, CoordinateX, CoordinateY)
                Else

                    Return LeftPoint.IsMouseMoving(Graphics, CoordinateX, CoordinateY) Or RightPoint.IsMouseMoving(Graphics, CoordinateX, CoordinateY)
                End If
            Else

                Return False

            End If

        End Get
    End Property

    Overrides Function GetMouseMoving(ByVal piGraphics As Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
        Try
            Dim lpObjectSelectedEventArgs As SelectedObjectEventArgs = Nothing
            ' Priority is left point, then right point, then the body. For a sensible line whose
            ' body and left point both lie under the cursor, the LeftPoint type is reported. If
            ' the body is hit while the line is not sensible, Nothing is returned even though the
            ' cursor is over it.
            If Not (Me.mRegion Is Nothing) Then

                If Me.mSelected Then

                    If LeftPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.LeftPoint, Me.mLeftPoint.Id, Me.mSelected)

                    ElseIf RightPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.RightPoint, Me.mRightPoint.Id, Me.mSelected)

                    ElseIf D2DEntityBase.PointInRegion(Me.mRegion, piGraphics, CoordinateX, CoordinateY) Then
                        If Not Me.mSensibile Then Return Nothing
                        lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Line, Me.Id, Me.mSelected)
                    Else
                        lpObjectSelectedEventArgs = Nothing
                    End If
                Else
                    If LeftPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.LeftPoint, Me.LeftPoint.Id, Me.mSelected)

                    ElseIf RightPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.RightPoint, Me.RightPoint.Id, Me.mSelected)

                    Else
                        If D2DEntityBase.PointInRegion(Me.mRegion, piGraphics, CoordinateX, CoordinateY) Then
                            If Not Me.mSensibile Then Return Nothing
                            lpObjectSelectedEventArgs = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Line, Me.Id, Me.mSelected)
                        Else
                            lpObjectSelectedEventArgs = Nothing
                        End If

                    End If
                End If
            End If

            Return lpObjectSelectedEventArgs

        Catch ex As Exception
            Throw New Exception("Line.GetMouseMoving: " + ex.Message)
        End Try
    End Function


    Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As Designer.Designer2D.DelegateGetVirtualDimension)


        ' Errors are skipped statement by statement instead of being thrown, so Paint does not
        ' raise errors to the designer.
        On Error Resume Next

        Dim lpX1, lpY1, lpX2, lpY2, dx, dy As Single
        Dim lpPen As Pen
        Dim gp As Drawing2D.GraphicsPath

        'Ask point's values to Designer Delegate and Translate X- and Y-axis offsets
        lpX1 = d.Invoke(Me.mLeftPoint.X) + e.X
        ' The delegate maps model coordinates to screen coordinates, and e.X/e.Y add the view
        ' offset. The checks below abandon drawing when a result is NaN or above 100000; values
        ' below that limit, including negative ones, are not rejected.
        lpY1 = d.Invoke(Me.mLeftPoint.Y) + e.Y
        lpX2 = d.Invoke(Me.mRightPoint.X) + e.X
        lpY2 = d.Invoke(Me.mRightPoint.Y) + e.Y
        If Single.IsNaN(lpX1) OrElse lpX1 > 100000 Then
            Exit Sub
        End If
        If Single.IsNaN(lpY1) OrElse lpY1 > 100000 Then
            Exit Sub
        End If
        If Single.IsNaN(lpX2) OrElse lpX2 > 100000 Then
            Exit Sub
        End If
        If Single.IsNaN(lpY2) OrElse lpY2 > 100000 Then
            Exit Sub
        End If
        ' dx/dy become the unit direction of the segment. For example, (0,0) to (30,40) gives a
        ' distance of 50 and a direction of (0.6, 0.8). (dy, -dx) is then the perpendicular used
        ' for the band and the hit region.
        dx = lpX2 - lpX1
        dy = lpY2 - lpY1

        Dim lpDist As Single
        lpDist = CType(Math.Sqrt(Math.Pow(CType(dx, Double), 2) + Math.Pow(CType(dy, Double), 2)), Single)
        If lpDist <> 0 Then

            'Normalize
            dx /= lpDist
            dy /= lpDist

        End If

        If Me.mSelected Then
            ' The selected pen wins over the ghost pen. The pattern's pen is cloned, so disposing
            ' lpPen leaves the pattern's own pens usable.
            lpPen = CType(Me.Pattern.SelectedPen.Clone, Pen)
        Else
            If Me.mIsGhost Then
                lpPen = CType(Me.Pattern.GhostPen.Clone, Pen)

            Else
                lpPen = CType(Me.Pattern.NormalPen.Clone, Pen)
            End If
        End If
        ' A line of zero length on screen returns here, before the region and bounds are rebuilt,
        ' so they keep their values from the last successful paint.
        If lpX1 = lpX2 And lpY1 = lpY2 Then
            lpPen.Dispose()
            Exit Sub
        End If
        If pAltezza = 0 Then
            e.Graphics.DrawLine(lpPen, lpX1, lpY1, lpX2, lpY2)
        Else
            If Not lpDist = 0 Then
                ' The two long edges are shifted by plus and minus Altezza/2 along the
                ' perpendicular, and the next two lines close the ends. With Altezza 10 on the
                ' (0,0)-(30,40) example, the edges are offset by (4,-3) and (-4,3).
                e.Graphics.DrawLine(lpPen, lpX1 + dy * Me.Altezza / 2, lpY1 - dx * Me.Altezza / 2, lpX2 + dy * Me.Altezza / 2, lpY2 - dx * Me.Altezza / 2)
                e.Graphics.DrawLine(lpPen, lpX1 - dy * Me.Altezza / 2, lpY1 + dx * Me.Altezza / 2, lpX2 - dy * Me.Altezza / 2, lpY2 + dx * Me.Altezza / 2)
                e.Graphics.DrawLine(lpPen, lpX1 + dy * Me.Altezza / 2, lpY1 - dx * Me.Altezza / 2, lpX1 - dy * Me.Altezza / 2, lpY1 + dx * Me.Altezza / 2)
                e.Graphics.DrawLine(lpPen, lpX2 + dy * Me.Altezza / 2, lpY2 - dx * Me.Altezza / 2, lpX2 - dy * Me.Altezza / 2, lpY2 + dx * Me.Altezza / 2)
            End If
        End If

        ' doNotDrawPoints is inherited state that hides the endpoint handles while the line itself
        ' is still drawn.
        If Not doNotDrawPoints Then
            Me.mLeftPoint.Paint(e, d)
            Me.mRightPoint.Paint(e, d)
        End If

        ' Widths up to 5 stay as they are, and anything larger becomes 10. The field itself
        ' changes, so the clamped value is what Serialize and Clone later see.
        If Me.mPenWidth > 5 Then
            mPenWidth = 10
        End If
        gp = New Drawing2D.GraphicsPath
        If Not lpDist = 0 Then
            ' The four edges form a quadrilateral mPenWidth to each side of the segment. With
            ' width 2 on the (0,0)-(30,40) example, the corners are (-1.6,1.2), (28.4,41.2),
            ' (31.6,38.8) and (1.6,-1.2).
            gp.AddLine(lpX1 - dy * Me.mPenWidth, lpY1 + dx * Me.mPenWidth, lpX2 - dy * Me.mPenWidth, lpY2 + dx * Me.mPenWidth)
            gp.AddLine(lpX2 - dy * Me.mPenWidth, lpY2 + dx * Me.mPenWidth, lpX2 + dy * Me.mPenWidth, lpY2 - dx * Me.mPenWidth)
            gp.AddLine(lpX2 + dy * Me.mPenWidth, lpY2 - dx * Me.mPenWidth, lpX1 + dy * Me.mPenWidth, lpY1 - dx * Me.mPenWidth)
            gp.AddLine(lpX1 - dy * Me.mPenWidth, lpY1 + dx * Me.mPenWidth, lpX1 + dy * Me.mPenWidth, lpY1 - dx * Me.mPenWidth)
        End If
        ' The previous region is disposed before it is replaced. Hit tests therefore always use
        ' the screen coordinates of the last paint, not the model coordinates.
        If Not Me.mRegion Is Nothing Then Me.mRegion.Dispose()
        Me.mRegion = New Drawing.Region(gp)
        gp.Dispose()

        'Set Bounds
        D2DBounds.SetBound(Me.mBounds, Me.mRegion, e.Graphics)

        'Set RealBounds
        Dim lpArrayOfPoints(1) As D2DPoint
        lpArrayOfPoints(0) = Me.mLeftPoint
        lpArrayOfPoints(1) = Me.mRightPoint
        D2DBounds.SetRealBound(Me.mRealBounds, lpArrayOfPoints)

        lpPen.Dispose()

    End Sub

    ''' <summary>
    ''' The output is a LINE element with ID and PENWIDTH attributes, then LEFTPOINT, RIGHTPOINT and
    ''' the pattern as children, which are the names Deserialize looks for. Altezza and the
    ''' selection and ghost flags are not written.
    ''' </summary>
    Overrides Sub Serialize(ByRef piXMLWriter As XmlTextWriter)

        Try
            piXMLWriter.WriteStartElement("LINE")
            piXMLWriter.WriteAttributeString("ID", mId)

            piXMLWriter.WriteAttributeString("PENWIDTH", Me.mPenWidth.ToString)

            mLeftPoint.Serialize(piXMLWriter, "LEFTPOINT")
            mRightPoint.Serialize(piXMLWriter, "RIGHTPOINT")
            mPattern.Serialize(piXMLWriter)
            piXMLWriter.WriteEndElement()

        Catch ex As Exception
            Throw New Exception("D2DLine.Serialize: " + ex.Message)
        End Try
    End Sub
    ''' Cloning
    Public Overloads Overrides Function Clone() As Object
        Try
            ' The constructor sets PenWidth to 2, so PenWidth and Altezza are copied afterwards.
            Dim lpLine As New D2DLine(CType(Me.LeftPoint.Clone, D2DPoint), CType(Me.RightPoint.Clone, D2DPoint), CType(Me.mPattern.Clone, DesignPattern))
            lpLine.PenWidth = Me.mPenWidth
            lpLine.Altezza = Me.pAltezza
            lpLine.Bounds = CType(Me.mBounds.Clone, D2DBounds)
            lpLine.Id = Me.mId + "_CLONED"
            lpLine.IsGhost = Me.mIsGhost
            If Not mRegion Is Nothing Then
                lpLine.mRegion = CType(mRegion.Clone, Drawing.Region)
            End If
            ' Selected is assigned last, and its setter also marks the cloned endpoints.
            lpLine.Selected = mSelected
            Return lpLine
        Catch ex As Exception
            Throw New Exception("D2DLine.Clone: " + ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' ID and PENWIDTH are read as required attributes. A missing LEFTPOINT or RIGHTPOINT raises
    ''' InvalidLineXmlFormatException, but the catch below rewraps it, so callers receive a plain
    ''' Exception whose message carries the prefix. Altezza stays at 0.
    ''' </summary>
    Shared Function Deserialize(ByVal piNode As XmlNode) As D2DLine
        Dim lpId As String = "", lpNode As XmlNode
        Dim lpLeftPoint, lpRightPoint As D2DPoint
        Dim lpDesignPattern As DesignPattern
        Dim lpPenWidth As Single = 0.0F

        Try
            '#### GET PROPERTIES FROM XML TAGS ####'
            Common.ReadAttributes(piNode, "ID", lpId, True)
            Common.ReadAttributes(piNode, "PENWIDTH", lpPenWidth, True)
            lpDesignPattern = Nothing
            lpDesignPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

            lpNode = piNode.SelectSingleNode("LEFTPOINT")
            If lpNode Is Nothing Then Throw New InvalidLineXmlFormatException
            lpLeftPoint = D2DPoint.Deserialize(lpNode)

            lpNode = piNode.SelectSingleNode("RIGHTPOINT")
            If lpNode Is Nothing Then Throw New InvalidLineXmlFormatException
            lpRightPoint = D2DPoint.Deserialize(lpNode)

            Dim lpLine As New D2DLine(lpLeftPoint, lpRightPoint, lpDesignPattern)
            lpLine.Id = lpId
            lpLine.PenWidth = lpPenWidth
            Return lpLine

        Catch ex As Exception
            Throw New Exception("D2DLine.Deserialize: " + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Only the endpoints are moved. The hit region and bounds stay stale until the next Paint.
    ''' </summary>
    Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)
        Try
            piTransformation.Apply(mRightPoint)
            piTransformation.Apply(mLeftPoint)
        Catch ex As Exception
            Throw New Exception("D2DLine.ApplyTransformation: " + ex.Message)
        End Try
    End Sub

    Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
        Try
            piTransformation.Revert(mRightPoint)
            piTransformation.Revert(mLeftPoint)
        Catch ex As Exception
            Throw New Exception("D2DLine.RevertTransformation: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Coordinates are treated as millimetres and converted to printer pixels with the page's DPI,
    ''' then divided by ScaleFactor. Altezza is ignored here, so the line always prints as a single
    ''' stroke.
    ''' </summary>
    Friend Overrides Sub PrintOnPaper(ByVal SurroundingRectangle As System.Drawing.RectangleF, ByVal SurroundingCenteredRectangle As Drawing.RectangleF, ByVal ScaleFactor As Single, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        On Error Resume Next
        Dim lpPath As New Drawing2D.GraphicsPath
        lpPath.AddLine(D2DConvert.MillimeterToPixel(Me.mLeftPoint.X, e.Graphics.DpiX) / ScaleFactor, _
                       D2DConvert.MillimeterToPixel(Me.mLeftPoint.Y, e.Graphics.DpiY) / ScaleFactor, _
                       D2DConvert.MillimeterToPixel(Me.mRightPoint.X, e.Graphics.DpiX) / ScaleFactor, _
                       D2DConvert.MillimeterToPixel(Me.mRightPoint.Y, e.Graphics.DpiY) / ScaleFactor)
        Dim lpMatrix As New Drawing2D.Matrix
        Dim lpDX, lpDY As Single
        ' The path is shifted from the surrounding rectangle to the centred one; for example, X 50
        ' and centred X 120 give a shift of 70.
        lpDX = -SurroundingRectangle.X + SurroundingCenteredRectangle.X
        lpDY = -SurroundingRectangle.Y + SurroundingCenteredRectangle.Y
        lpMatrix.Translate(lpDX, lpDY)
        lpPath.Transform(lpMatrix)
        lpMatrix.Dispose()
        Dim lpPen As Pen
        ' Pattern pens are used directly rather than cloned, so they must not be disposed here.
        If Not Me.mPattern.PrintOnPaperPen Is Nothing Then
            lpPen = Me.mPattern.PrintOnPaperPen
        Else
            lpPen = Me.mPattern.NormalPen
        End If
        e.Graphics.DrawPath(lpPen, lpPath)
        lpPath.Dispose()
    End Sub

    Friend Overrides Function GetRealPoints(ByVal ScaleFactor As Single) As System.Drawing.PointF()
        ' Model coordinates are divided by ScaleFactor with no millimetre conversion. With Single
        ' division, a ScaleFactor of 0 yields infinities or NaN instead of an exception.
        Dim lpPoints(1) As PointF
        lpPoints(0) = New PointF(Me.mLeftPoint.X / ScaleFactor, _
                                       Me.mLeftPoint.Y / ScaleFactor)
        lpPoints(1) = New PointF(Me.mRightPoint.X / ScaleFactor, _
                                      Me.mRightPoint.Y / ScaleFactor)
        Return lpPoints
    End Function

    ''' Renew Id for this entity and Points
    ''' <summary>
    ''' Renew Id for this entity and Points
    ''' </summary>
    ''' <remarks></remarks>
    Overrides Sub RenewId()
        ' The line and both endpoints each get a new GUID, for example to give a cloned line ids
        ' of its own.
        Try
            mId = System.Guid.NewGuid.ToString
            mLeftPoint.RenewId()
            mRightPoint.RenewId()
        Catch ex As Exception
            Throw New Exception("D2DLine.RenewId: " + ex.Message)
        End Try
    End Sub

End Class
End Namespace

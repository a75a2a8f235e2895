' Draws a closed or open cardinal spline through a list of D2DPoint objects on screen and on a
' printed page, and handles its cloning and XML persistence. Paint maps each model point through
' the caller's scaling delegate plus the view offset, draws the curve, then rebuilds mRegion,
' mBounds and mRealBounds from what was drawn. GetMouseMoving reuses the base poly hit test and
' only relabels the result as spline types. Serialize writes a SPLINE element that the shared
' Deserialize reads back, with points as SPLINEPOINT children followed by the DESIGNPATTERN.
Imports Bralerex.XCAD2D.D2D.Designer

Namespace Entities

    <Serializable()> Public Class D2DSpline
        Inherits D2DPoly

        ''' <summary>
        ''' Curve tension for the open-curve screen drawing only; both constructors set it to 0.5,
        ''' and the closed curve and the printed curve use the GDI+ default tension instead.
        ''' </summary>
        Public Property Tensione As Single

        ''' <summary>
        ''' Setting the flag also pushes the same value to every point, so the points' ghost state
        ''' follows the spline's.
        ''' </summary>
        Public Overrides Property IsGhost() As Boolean
            Get
                Return mIsGhost
            End Get
            Set(ByVal value As Boolean)
                mIsGhost = value
                If Not (mPoints Is Nothing) Then
                    Dim I As Integer
                    For I = 0 To mPoints.Count - 1
                        mPoints.Item(I).IsGhost = value
                    Next
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored here and copied by Clone, but not written by Serialize, so it reverts to False
        ''' after a save and load.
        ''' </summary>
        Public Property EvidenziaSoloUnSegmento() As Boolean
            Get
                Return mEvidenziaSoloUnSegmento
            End Get
            Set(ByVal value As Boolean)
                mEvidenziaSoloUnSegmento = value
            End Set
        End Property

        Public Property NumSegmentoDaEvidenziare() As Integer
            Get
                Return mNumSegmentoDaEvidenziare
            End Get
            Set(ByVal value As Integer)
                mNumSegmentoDaEvidenziare = value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor kept for subclasses; it still sets the default tension so
        ''' DrawCurve gets a valid value.
        ''' </summary>
        Protected Sub New()
            MyBase.New()
            Tensione = 0.5
        End Sub

        Public Sub New(ByVal Points As List(Of D2DPoint), ByVal Pattern As DesignPattern)
            MyBase.New(Points, Pattern)
            Tensione = 0.5
        End Sub

        Private mClosed As Boolean
        Public Property Closed() As Boolean
            Get
                Return mClosed
            End Get
            Set(ByVal Value As Boolean)
                mClosed = Value
            End Set
        End Property

        ''' <summary>
        ''' Hit testing is done entirely by the base poly; a hit on the whole shape becomes Spline
        ''' and a hit on a vertex becomes SplinePoint, and any other type or Nothing passes through
        ''' unchanged.
        ''' </summary>
        Public Overrides Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, _
                                                 ByVal CoordinateX As Single, _
                                                 ByVal CoordinateY As Single) As SelectedObjectEventArgs
            Try
                Dim loRet As SelectedObjectEventArgs

                'Cerco tra i punti
                loRet = MyBase.GetMouseMoving(piGraphics, CoordinateX, CoordinateY)

                If Not (loRet Is Nothing) Then
                    If loRet.ObjectType = SelectedObjectEventArgs.nmObjectType.GenericPoly Then
                        loRet.ObjectType = SelectedObjectEventArgs.nmObjectType.Spline
                    ElseIf loRet.ObjectType = SelectedObjectEventArgs.nmObjectType.PolyPoint Then
                        loRet.ObjectType = SelectedObjectEventArgs.nmObjectType.SplinePoint
                    End If
                End If

                Return loRet
            Catch ex As Exception
                ' Only the message is kept, prefixed with the method name; the original exception
                ' type and stack are not carried into the new exception.
                Throw New Exception("D2DSpline.GetMouseMoving: " & ex.Message)
            End Try
        End Function


        Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As Designer2D.DelegateGetVirtualDimension)
            Dim lwRetX, lwRetY As Single
            Dim I As Integer
            ' Last index, not the count: in VB the array below gets lNumPts + 1 slots, one per
            ' point.
            Dim lNumPts As Integer = mPoints.Count - 1
            Dim loCurvePoints(lNumPts) As System.Drawing.PointF
            Dim i_Liv As Integer
            Dim loPen As Pen
            Dim loPath As New Drawing2D.GraphicsPath

            ' The current SmoothingMode is saved as an integer and written back after the Try
            ' block.
            i_Liv = e.Graphics.SmoothingMode
            e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            Try
                For I = 0 To lNumPts

                    ' The delegate converts a model coordinate to view units, then the paint
                    ' offset is added. If either coordinate comes out NaN the method returns
                    ' before drawing, so region and bounds keep their values from the previous
                    ' paint.
                    lwRetX = d(mPoints.Item(I).X) + e.X
                    lwRetY = d(mPoints.Item(I).Y) + e.Y
                    If Single.IsNaN(lwRetX) Then Return
                    If Single.IsNaN(lwRetY) Then Return
                    loCurvePoints(I) = New PointF(lwRetX, lwRetY)

                Next

                ' Closed shape: the fill is skipped when goFast is set, and the outline is drawn
                ' with DrawClosedCurve. Selection takes priority over the ghost look.
                If mClosed Then
                    loPath.AddClosedCurve(loCurvePoints)
                    loPath.CloseFigure()
                    If mSelected Then
                        If Not e.goFast Then e.Graphics.FillPath(mPattern.SelectedFiller, loPath)
                        e.Graphics.DrawClosedCurve(mPattern.SelectedPen, loCurvePoints)
                    ElseIf mIsGhost Then
                        If Not e.goFast Then e.Graphics.FillPath(mPattern.GhostFiller, loPath)
                        e.Graphics.DrawClosedCurve(mPattern.GhostPen, loCurvePoints)
                    Else
                        If Not e.goFast Then e.Graphics.FillPath(mPattern.NormalFiller, loPath)
                        e.Graphics.DrawClosedCurve(mPattern.NormalPen, loCurvePoints)
                    End If

                Else
                    ' The pattern pen is cloned because its width may be raised below, and the
                    ' pattern's own pen must stay unchanged.
                    If Selected Then
                        loPen = Pattern.SelectedPen.Clone
                    ElseIf mIsGhost Then
                        loPen = Pattern.GhostPen.Clone
                    Else
                        loPen = Pattern.NormalPen.Clone
                    End If
                    e.Graphics.DrawCurve(loPen, loCurvePoints, Tensione)

                    ' If Sensibile is False nothing is added to the path, so the region built from
                    ' it has no hit area for the curve line.
                    If Sensibile Then
                        ' Creo il path con la stessa penna con cui ho disegnato la curva così le coordinate coincideranno
                        loPath.AddCurve(loCurvePoints)
                    End If

                    ' The widened outline is at least mPenWidth thick. For example, a 1-unit pen
                    ' with mPenWidth 5 yields a 5-unit-wide band around the curve.
                    If loPen.Width < mPenWidth Then loPen.Width = mPenWidth
                    loPath.Widen(loPen)
                    loPen.Dispose()


                End If

                ' Paint points
                If Sensibile Then
                    For Each lPt As D2DPoint In mPoints
                        Call lPt.Paint(e, d)
                    Next
                End If

                ' The region and screen bounds are rebuilt from this paint's path, so they match
                ' the latest view mapping. The real bounds come from the untransformed model
                ' points.
                If Not mRegion Is Nothing Then mRegion.Dispose()
                mRegion = New Region(loPath)
                loPath.Dispose()
                D2DBounds.SetBound(mBounds, mRegion, e.Graphics)
                D2DBounds.SetRealBound(mRealBounds, mPoints.ToArray)

            Catch ex As Exception
                Throw New Exception("D2DSpline.Paint: " & ex.Message)
            End Try
            e.Graphics.SmoothingMode = i_Liv
        End Sub

        ''' <summary>
        ''' Each point is converted from millimetres to printer pixels at the page DPI, then divided
        ''' by ScaleFactor.
        ''' </summary>
        Friend Overrides Sub PrintOnPaper(ByVal SurroundingRectangle As System.Drawing.RectangleF, ByVal SurroundingCenteredRectangle As System.Drawing.RectangleF, ByVal ScaleFactor As Single, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
            Dim NumPts As Integer = mPoints.Count - 1
            Dim lX, lY As Single
            lX = 0
            lY = 0
            Dim loCurvePoints(NumPts) As System.Drawing.PointF
            Dim loPath As New Drawing2D.GraphicsPath
            Dim i As Integer

            For i = 0 To NumPts
                lX = Printing.D2DConvert.MillimeterToPixel(mPoints.Item(i).X, e.Graphics.DpiX) / ScaleFactor
                lY = Printing.D2DConvert.MillimeterToPixel(mPoints.Item(i).Y, e.Graphics.DpiY) / ScaleFactor
                loCurvePoints(i) = New System.Drawing.PointF(lX, lY)
            Next


            If mClosed Then
                loPath.AddClosedCurve(loCurvePoints)
            Else
                loPath.AddCurve(loCurvePoints)
            End If

            Dim matrix As New Drawing2D.Matrix

            Dim lDeltaX, lDeltaY As Single

            ' Shifts the figure from its own rectangle into the centered one. For example,
            ' SurroundingRectangle.X = 100 and SurroundingCenteredRectangle.X = 150 gives lDeltaX
            ' = 50.
            lDeltaX = -SurroundingRectangle.X + SurroundingCenteredRectangle.X
            lDeltaY = -SurroundingRectangle.Y + SurroundingCenteredRectangle.Y

            matrix.Translate(lDeltaX, lDeltaY)
            loPath.Transform(matrix)
            matrix.Dispose()

            Dim lPen2Use As System.Drawing.Pen
            Dim lBrush2Use As System.Drawing.Brush

            ' The print-specific pen and brush are used when the pattern defines them, otherwise
            ' the normal ones. They belong to the pattern, so only the path is disposed here.
            If Not (mPattern.PrintOnPaperPen Is Nothing) Then
                lPen2Use = mPattern.PrintOnPaperPen
            Else
                lPen2Use = mPattern.NormalPen
            End If
            ' Only a closed spline is filled on paper; an open one is drawn as a line.
            If mClosed Then
                If Not (mPattern.PrintOnPaperFiller Is Nothing) Then
                    lBrush2Use = mPattern.PrintOnPaperFiller
                Else
                    lBrush2Use = mPattern.NormalFiller
                End If
                e.Graphics.FillPath(lBrush2Use, loPath)
                e.Graphics.DrawPath(lPen2Use, loPath)
            Else
                e.Graphics.DrawPath(lPen2Use, loPath)
            End If
            loPath.Dispose()
        End Sub


        ''' <summary>
        ''' Deep copy: points and pattern are cloned, and the Id gets the "_CLONED" suffix. Tensione
        ''' is not copied, so the clone starts with the constructor's 0.5.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Try
                Dim oRetSpline As D2DSpline
                Dim loNewPoints As New List(Of D2DPoint)


                ' Creo i punti sicuramente
                For Each oPt As D2DPoint In mPoints
                    loNewPoints.Add(CType(oPt.Clone(), D2DPoint))
                Next

                oRetSpline = New D2DSpline(loNewPoints, CType(mPattern.Clone(), DesignPattern))
                oRetSpline.Bounds = CType(mBounds.Clone(), D2DBounds)
                oRetSpline.Closed = mClosed
                oRetSpline.Editable = Editable
                oRetSpline.Id = mId & "_CLONED"
                ' Goes through the property, so the cloned points also receive the ghost flag.
                oRetSpline.IsGhost = mIsGhost
                oRetSpline.Sensibile = mSensibile
                oRetSpline.mEvidenziaSoloUnSegmento = mEvidenziaSoloUnSegmento
                oRetSpline.mNumSegmentoDaEvidenziare = mNumSegmentoDaEvidenziare
                oRetSpline.BaseVisibile = BaseVisibile
                ' The region is cloned rather than shared, because Paint disposes mRegion before
                ' replacing it.
                If Not (mRegion Is Nothing) Then oRetSpline.mRegion = mRegion.Clone

                Return oRetSpline
            Catch ex As Exception
                Throw New Exception("D2DSpline.Clone: " + ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Writes ID, PENWIDTH, CLOSED and EDITABLE as attributes, then one SPLINEPOINT per point,
        ''' then the pattern. Tensione, ghost and Sensibile state are not written.
        ''' </summary>
        Public Overrides Sub Serialize(ByRef piXMLWriter As System.Xml.XmlTextWriter)
            Try

                piXMLWriter.WriteStartElement("SPLINE")
                piXMLWriter.WriteAttributeString("ID", mId)
                piXMLWriter.WriteAttributeString("PENWIDTH", mPenWidth.ToString)
                piXMLWriter.WriteAttributeString("CLOSED", mClosed.ToString)
                piXMLWriter.WriteAttributeString("EDITABLE", Editable.ToString)

                For Each loPt As D2DPoint In Points
                    loPt.Serialize(piXMLWriter, "SPLINEPOINT")
                Next

                mPattern.Serialize(piXMLWriter)
                piXMLWriter.WriteEndElement()
            Catch ex As Exception
                Throw New Exception("D2DSpline.Serialize: " & ex.Message)
            End Try
        End Sub

        Public Shared Function Deserialize(ByVal piNode As System.Xml.XmlNode) As D2DSpline
            Try

                Dim loRet As D2DSpline
                Dim lID As String = ""
                Dim lPenWidth As Single = 0
                ' Starting values for the four attributes, passed to ReadAttributes. Closed and
                ' Editable start True.
                Dim lClosed As Boolean = True
                Dim lEditable As Boolean = True
                Call Common.ReadAttributes(piNode, "ID", lID, True)
                Call Common.ReadAttributes(piNode, "PENWIDTH", lPenWidth, True)
                Call Common.ReadAttributes(piNode, "CLOSED", lClosed, True)
                Call Common.ReadAttributes(piNode, "EDITABLE", lEditable, True)
                Dim loPts As New List(Of D2DPoint)
                Dim lst As System.Xml.XmlNodeList = piNode.SelectNodes("SPLINEPOINT")
                ' An empty list is not rejected here; it goes on to build a spline with no points.
                If lst Is Nothing Then
                    Throw New InvalidSplineXmlFormatException
                End If

                Dim itm As System.Xml.XmlNode
                For Each itm In lst
                    loPts.Add(D2DPoint.Deserialize(itm))
                Next

                Dim loPattern As DesignPattern = Nothing
                ' The pattern must be a DESIGNPATTERN child of this node. It is read after the
                ' points and handed to the constructor together with them.
                loPattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))
                loRet = New D2DSpline(loPts, loPattern)
                loRet.Id = lID
                loRet.PenWidth = lPenWidth
                loRet.Closed = lClosed
                loRet.Editable = lEditable

                Return loRet
            Catch ex As Exception
                Throw New Exception("D2DSpline.Deserialize: " & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Adds nothing to the base behaviour except the method name in the exception message.
        ''' </summary>
        Public Overrides Sub RenewId()
            Try
                MyBase.RenewId()
            Catch ex As Exception
                Throw New Exception("D2DSpline.RenewId: " & ex.Message)
            End Try
        End Sub

    End Class

End Namespace

' Abstract polygon shape that keeps an inherited list of D2DPoint vertices and forwards work to
' them. Transformations move the vertices one by one, and selection, editability and id renewal
' cascade from the shape to each vertex. Mouse hit tests check vertex handles before falling back
' to the inherited mRegion, which must be set elsewhere; until then the mouse tests report
' nothing. GetRealPoints turns the stored vertex coordinates into a PointF array divided by a
' scale factor.
Namespace Entities
    <Serializable()> Public MustInherit Class D2DPoly : Inherits D2DPritableShape


#Region "Private Members"

        Protected mClosed As Boolean
        '******************************************************
        'Only for poly already created doesn't influence the drawing
        'just for design
        '******************************************************
        Private mEditable As Boolean

#End Region

#Region "Public Properties"
        Public Property Editable() As Boolean
            Get
                Return mEditable
            End Get
            Set(ByVal Value As Boolean)
                ' Editability is expressed as vertex visibility: the setter shows or hides every
                ' vertex handle, and that decides whether GetMouseMoving can return a PolyPoint
                ' hit.
                mEditable = Value
                If Not mPoints Is Nothing Then
                    For i As Integer = 0 To mPoints.Count - 1
                        mPoints(i).Visible = Value
                    Next
                End If
            End Set
        End Property

        Public ReadOnly Property Points() As List(Of D2DPoint)
            Get
                Return mPoints
            End Get
        End Property
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Leaves Closed and Editable False and keeps the pattern created by the base constructor.
        ''' </summary>
        Protected Sub New()
            mPoints = New List(Of D2DPoint)
        End Sub

        Public Sub New(ByVal Points As List(Of D2DPoint), ByVal Pattern As DesignPattern)
            mPoints = New List(Of D2DPoint)
            Try
                ' The empty list just created is replaced by the caller's list, so the shape holds
                ' the same list object as the caller and changes through either are shared.
                mPoints = Points
                mPattern = Pattern
                mClosed = False
                mEditable = True
                mPenWidth = 2
            Catch exc As Exception
                Throw New Exception("Poly.New: " & exc.Message)
            End Try
        End Sub
#End Region

#Region "Public Methods"
#Region "Transformation"

        ''' <summary>
        ''' Vertices are transformed in place, in list order; a failure on one point leaves the
        ''' earlier points already moved and is rethrown with this method's name.
        ''' </summary>
        Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)

            Try
                'For each point in the shape, apply the transformation matrix
                For Each lpoint As D2DPoint In mPoints
                    piTransformation.Apply(lpoint)
                Next

            Catch exc As Exception
                Throw New Exception("D2DPoly.ApplayTrasformation: " & exc.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Undoes ApplyTransformation when given the same transformation object, again in place for
        ''' each vertex.
        ''' </summary>
        Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)

            Try
                'For each point in the shape, revert the transformation matrix
                For Each lpoint As D2DPoint In mPoints
                    piTransformation.Revert(lpoint)
                Next
            Catch exc As Exception
                Throw New Exception("D2DPoly.RevertTrasformation: " & exc.Message)
            End Try

        End Sub
#End Region

        Public Overrides Function GetMouseMoving(ByVal piGraphics As Drawing.Graphics, _
                    ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs

            Try
                ' The function name serves as the result variable; Nothing remains the result when
                ' no test matches or when there is no region.
                GetMouseMoving = Nothing
                If Not mRegion Is Nothing Then

                    ' Vertex handles win over the body: the first visible vertex under the cursor
                    ' gives a PolyPoint result with that vertex's id. Only if none matches is the
                    ' region tested, giving a GenericPoly result with the shape's id.
                    If mSelected = True Then

                        For Each lPoint As D2DPoint In mPoints
                            If lPoint.Visible Then
                                If lPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                                    GetMouseMoving = New SelectedObjectEventArgs( _
                                        SelectedObjectEventArgs.nmObjectType.PolyPoint, _
                                        lPoint.Id, lPoint.Selected)
                                    Exit For
                                End If
                            End If
                        Next

                        If GetMouseMoving Is Nothing Then
                            If D2DEntityBase.PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Then
                                GetMouseMoving = New SelectedObjectEventArgs( _
                                        SelectedObjectEventArgs.nmObjectType.GenericPoly, _
                                        Id, mSelected)
                            End If
                        End If

                    Else

                        For Each lPoint As D2DPoint In mPoints
                            If lPoint.Visible Then
                                If lPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                                    ' When the shape is not selected, a vertex counts only if it
                                    ' is drawn while unselected, so vertices not drawn in that
                                    ' state cannot be grabbed.
                                    If lPoint.DrawingWhenNotSelected Then
                                        GetMouseMoving = New SelectedObjectEventArgs( _
                                            SelectedObjectEventArgs.nmObjectType.PolyPoint, _
                                            lPoint.Id, lPoint.Selected)
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                        If GetMouseMoving Is Nothing Then
                            If D2DEntityBase.PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Then
                                GetMouseMoving = New SelectedObjectEventArgs( _
                                            SelectedObjectEventArgs.nmObjectType.GenericPoly, Id, mSelected)
                            End If
                        End If

                    End If
                End If
            Catch exc As Exception
                Throw New Exception("D2DPoly.GetMouseMoving: " & exc.Message)
            End Try

        End Function

        Public Overrides ReadOnly Property IsMouseMoving(ByVal piGraphics As Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
            Get
                Dim ReturnBool As Boolean = False
                Try
                    If Not mRegion Is Nothing Then

                        ' True only if the cursor is inside the region and also over every vertex
                        ' at once. And does not short-circuit, so each vertex's IsMouseMoving is
                        ' still evaluated. With no vertices the result is just the region test.
                        ReturnBool = D2DEntityBase.PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY)
                        For Each lPoint As D2DPoint In mPoints
                            ReturnBool = ReturnBool And lPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY)
                        Next

                        Return ReturnBool

                    Else
                        Return False
                    End If
                Catch e As Exception
                    Throw New Exception("D2DPoly.IsMouseMoving: " & e.Message)
                End Try


            End Get
        End Property

        ''' <summary>
        ''' Declared Default, so it can be read as shape(region, graphics). True only when every
        ''' vertex lies in the given region, and it stops at the first vertex outside. An empty
        ''' vertex list returns False because ReturnBool starts False.
        ''' </summary>
        Default Public Overloads Overrides ReadOnly Property IsInRegion(ByVal piRegion As Region, ByVal piGraphics As Drawing.Graphics) As Boolean
            Get
                Dim ReturnBool As Boolean = False
                For Each lPoint As D2DPoint In mPoints
                    If PointInRegion(piRegion, piGraphics, lPoint.X, lPoint.Y) Then
                        ReturnBool = True
                    Else
                        ReturnBool = False
                        Exit For
                    End If
                Next
                Return ReturnBool
            End Get
        End Property

#End Region

#Region "Selection"
        Public Overrides Property Selected() As Boolean
            Get
                Selected = mSelected
            End Get
            Set(ByVal Value As Boolean)
                ' Pushes the same value to every vertex, so the handles follow the shape's
                ' selection.
                mSelected = Value
                For Each lPoint As D2DPoint In mPoints
                    lPoint.Selected = Value
                Next
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Gives the shape and each vertex new GUIDs, so the shape keeps no id it had before.
        ''' </summary>
        Public Overrides Sub RenewId()
            Try
                mId = Guid.NewGuid().ToString()

                For i As Integer = 0 To mPoints.Count - 1
                    mPoints(i).RenewId()
                Next

            Catch exc As Exception
                Throw New Exception("D2DPoly.RenewId: " & exc.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Divides each stored coordinate by ScaleFactor; a vertex at (200, 100) with ScaleFactor 2
        ''' becomes (100, 50). With no vertices max is -1 and the array is empty. A ScaleFactor of 0
        ''' gives infinite or NaN coordinates under Single division.
        ''' </summary>
        Friend Overrides Function GetRealPoints(ByVal ScaleFactor As Single) As PointF()
            Dim max As Integer = mPoints.Count - 1
            Dim pnts(max) As PointF

            For i As Integer = 0 To max
                Dim latestPoint As New PointF
                latestPoint.X = mPoints(i).X / ScaleFactor
                latestPoint.Y = mPoints(i).Y / ScaleFactor

                pnts(i) = latestPoint
            Next

            Return pnts
        End Function


    End Class
End Namespace

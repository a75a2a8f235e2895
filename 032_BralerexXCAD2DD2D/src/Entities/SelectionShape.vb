' Builds and manages the selection overlay drawn around a shape. It holds eleven handle points:
' eight stretch handles on the corners and edge midpoints, a movable center, a fixed center and a
' rotate handle above the top edge. It also holds two lock and unlock buttons. The constructor,
' AdjustSelection and SetPosition place the handles, and ApplyTransformation and
' RevertTransformation move all of them together, so the box can end up rotated. Rotation, Width,
' Height and GetGhostBoundShape recompute geometry from the current handle positions. Paint draws
' the overlay and rebuilds mRegion, and GetMouseMoving reports hits only after Paint has built
' that region at least once.
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Designer.Designer2D

Namespace Entities
    Public Class SelectionShape
        Inherits D2DShapeBase
#Region "Constant"
        ''' <summary>
        ''' Sets how far the rotate handle sits above the top edge, as a fraction of the width: with
        ''' y = 50 and width = 100, the handle goes to y = 50 - 0.3 * 100 = 20.
        ''' </summary>
        Const K_RotateHeight As Single = 0.3 'mi serve la posizione del rotate point rispetto alla base del quadrato 
        ''' <summary>
        ''' Used as both the width and the height of the group and ungroup buttons, and Paint lifts
        ''' the buttons above the box by this height plus 5.
        ''' </summary>
        Const K_IconSize As Byte = 16 'dimensione dell'icona dello switch disegno isometrico/rappresentativo/scala
#End Region
#Region "Variable"
        Dim mRotatePoint As D2DPoint
        Dim mStretchNordOvestPoint As D2DPoint
        Dim mStretchNordPoint As D2DPoint
        Dim mStretchNordEstPoint As D2DPoint
        Dim mStretchOvestPoint As D2DPoint
        Dim mStretchEstPoint As D2DPoint
        Dim mCenterPoint As D2DPoint 'punto che serve per ruotare la figura, può essere spostato
        ''' <summary>
        ''' AdjustSelection and SetPosition re-center this point on every call, unlike mCenterPoint.
        ''' Rotation and GetGhostBoundShape use it as the pivot of the box.
        ''' </summary>
        Dim mFixCenterPoint As D2DPoint 'punto di rotazione per ottenere il bounding rect.
        Dim mStretchSudOvestPoint As D2DPoint
        Dim mStretchSudPoint As D2DPoint
        Dim mStretchSudEstPoint As D2DPoint
        Dim mBTGroup As D2DButton 'bottone per raggruppare
        Dim mBTUngroup As D2DButton 'bottone per sloggruppare
        Dim mCanRotate As Boolean
        Dim mCanStretchNord As Boolean
        Dim mCanStretchEst As Boolean
        Dim mCanStretchSud As Boolean
        Dim mCanStretchOvest As Boolean
        Dim mCanStretchNordOvest As Boolean
        Dim mCanStretchNordEst As Boolean
        Dim mCanStretchSudOvest As Boolean
        Dim mCanStretchSudEst As Boolean
        Dim mCanShowRectangleSelection As Boolean
        ''' <summary>
        ''' Selects which of the two buttons Paint draws. It starts as CannotDoNothing, so no button
        ''' shows until a caller sets it.
        ''' </summary>
        Dim mGroupMode As Common.nmGroupMode
        ''' <summary>
        ''' When False, GetMouseMoving returns Nothing for every position.
        ''' </summary>
        Dim mVisible As Boolean
        ''' <summary>
        ''' Built by Paint in screen coordinates from the selection rectangle, the buttons and the
        ''' rotate handle. GetMouseMoving only checks that it exists, so no hit is reported before
        ''' the first Paint.
        ''' </summary>
        Dim mRegion As Region
#End Region
#Region "Property"
        ''' <summary>
        ''' The Can* flags decide only which handles Paint draws. GetMouseMoving tests every handle
        ''' whatever these flags hold.
        ''' </summary>
        Public Property CanStretchNord() As Boolean
            Get
                Return mCanStretchNord
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchNord = piValue
            End Set
        End Property
        Public Property CanStretchEst() As Boolean
            Get
                Return mCanStretchEst
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchEst = piValue
            End Set
        End Property
        Public Property CanStretchSud() As Boolean
            Get
                Return mCanStretchSud
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchSud = piValue
            End Set
        End Property
        Public Property CanStretchOvest() As Boolean
            Get
                Return mCanStretchOvest
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchOvest = piValue
            End Set
        End Property
        Public Property CanStretchNordOvest() As Boolean
            Get
                Return mCanStretchNordOvest
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchNordOvest = piValue
            End Set
        End Property
        Public Property CanStretchNordEst() As Boolean
            Get
                Return mCanStretchNordEst
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchNordEst = piValue
            End Set
        End Property
        Public Property CanStretchSudOvest() As Boolean
            Get
                Return mCanStretchSudOvest
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchSudOvest = piValue
            End Set
        End Property
        Public Property CanStretchSudEst() As Boolean
            Get
                Return mCanStretchSudEst
            End Get
            Set(ByVal piValue As Boolean)
                mCanStretchSudEst = piValue
            End Set
        End Property
        Public Property CanRotate() As Boolean
            Get
                Return mCanRotate
            End Get
            Set(ByVal piValue As Boolean)
                mCanRotate = piValue
            End Set
        End Property
        Public Property CanShowRectangleSelection() As Boolean
            Get
                Return mCanShowRectangleSelection
            End Get
            Set(ByVal piValue As Boolean)
                mCanShowRectangleSelection = piValue
            End Set
        End Property
        ''' <summary>
        ''' The movable pivot. It is shown with the rotate handle and passed to GetGhostBoundShape
        ''' as the ghost's center.
        ''' </summary>
        Public ReadOnly Property CenterPoint() As D2DPoint
            Get
                Return mCenterPoint
            End Get
        End Property
        Public ReadOnly Property RotatePoint() As D2DPoint
            Get
                Return mRotatePoint
            End Get
        End Property
        Public ReadOnly Property StretchNordPoint() As D2DPoint
            Get
                Return mStretchNordPoint
            End Get
        End Property
        Public ReadOnly Property StretchSudPoint() As D2DPoint
            Get
                Return mStretchSudPoint
            End Get
        End Property
        Public ReadOnly Property StretchEstPoint() As D2DPoint
            Get
                Return mStretchEstPoint
            End Get
        End Property
        Public ReadOnly Property StretchOvestPoint() As D2DPoint
            Get
                Return mStretchOvestPoint
            End Get
        End Property
        Public ReadOnly Property StretchNordEstPoint() As D2DPoint
            Get
                Return mStretchNordEstPoint
            End Get
        End Property
        Public ReadOnly Property StretchNordOvestPoint() As D2DPoint
            Get
                Return mStretchNordOvestPoint
            End Get
        End Property
        Public ReadOnly Property StretchSudEstPoint() As D2DPoint
            Get
                Return mStretchSudEstPoint
            End Get
        End Property
        Public ReadOnly Property StretchSudOvestPoint() As D2DPoint
            Get
                Return mStretchSudOvestPoint
            End Get
        End Property
        Public ReadOnly Property FixCenterPoint() As D2DPoint
            Get
                Return mFixCenterPoint
            End Get
        End Property
        ''' <summary>
        ''' Takes the angle Common.GetAngle returns for the vector from the top-midpoint handle to
        ''' the fixed center and subtracts 180. One fold by 360 then brings the value back into
        ''' range: a raw angle of 90 gives -90, then 270. A value of exactly 360 is kept.
        ''' </summary>
        Public ReadOnly Property Rotation() As Single
            Get
                Dim lDrawingRotation As Single = Common.GetAngle((New PointF(mFixCenterPoint.X - mStretchNordPoint.X, mFixCenterPoint.Y - mStretchNordPoint.Y))) - 180
                If lDrawingRotation > 360 Then
                    lDrawingRotation -= 360
                ElseIf lDrawingRotation < 0 Then
                    lDrawingRotation += 360
                End If
                Return lDrawingRotation
            End Get
        End Property
        Public Property GroupMode() As Common.nmGroupMode
            Get
                Return mGroupMode
            End Get
            Set(ByVal piValue As Common.nmGroupMode)
                mGroupMode = piValue
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal piValue As Boolean)
                mVisible = piValue
            End Set
        End Property
        Public ReadOnly Property CenterRotatePointX() As Single
            Get
                Return mCenterPoint.X
            End Get
        End Property
        Public ReadOnly Property CenterRotatePointY() As Single
            Get
                Return mCenterPoint.Y
            End Get
        End Property
        ''' <summary>
        ''' Returns the top-left handle, which after a rotation is a corner of the rotated box
        ''' rather than the smallest X and Y of its bounds.
        ''' </summary>
        Public Overloads ReadOnly Property X() As Single
            Get
                Return mStretchNordOvestPoint.X
            End Get
        End Property
        Public Overloads ReadOnly Property Y() As Single
            Get
                Return mStretchNordOvestPoint.Y
            End Get
        End Property
        ''' <summary>
        ''' Measures the top edge by passing both the x and the y difference between the top-left
        ''' and top-right handles to Common.GetIpotenusa. Using both differences lets the result
        ''' follow the edge when the box is rotated.
        ''' </summary>
        Public ReadOnly Property Width() As Single
            Get
                Return Common.GetIpotenusa(mStretchNordEstPoint.X - mStretchNordOvestPoint.X, mStretchNordEstPoint.Y - mStretchNordOvestPoint.Y)
            End Get
        End Property
        ''' <summary>
        ''' Measures the right edge, from the top-right handle to the bottom-right handle, the same
        ''' way Width measures the top edge.
        ''' </summary>
        Public ReadOnly Property Height() As Single
            Get
                Return Common.GetIpotenusa(mStretchNordEstPoint.X - mStretchSudEstPoint.X, mStretchNordEstPoint.Y - mStretchSudEstPoint.Y)
            End Get
        End Property
#End Region
#Region "Public"
        ''' <summary>
        ''' Builds all handles from an axis-aligned rectangle. Pattern 0 is used for the stretch
        ''' handles and buttons, pattern 1 for the rotate handle, pattern 2 for the movable center
        ''' and pattern 3 for the fixed center. Any failure is rethrown as a plain Exception whose
        ''' message starts with the method name.
        ''' </summary>
        Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single)
            Try
                Dim lNormalPattern0 As New DesignPattern
                lNormalPattern0.NormalFiller = Brushes.LightGreen
                lNormalPattern0.NormalPen = Pens.Black
                lNormalPattern0.SelectedFiller = Brushes.LightGreen
                lNormalPattern0.SelectedPen = Pens.Black
                lNormalPattern0.GhostPen = Pens.LightGreen
                lNormalPattern0.GhostFiller = Brushes.LightGreen
                mPattern = lNormalPattern0
                Dim lNormalPattern1 As New DesignPattern
                lNormalPattern1.NormalPen = Pens.Black
                lNormalPattern1.NormalFiller = Brushes.Yellow
                lNormalPattern1.SelectedPen = Pens.Black
                lNormalPattern1.SelectedFiller = Brushes.Yellow
                lNormalPattern1.GhostPen = Pens.Black
                lNormalPattern1.GhostFiller = Brushes.Yellow
                Dim lNormalPattern2 As New DesignPattern
                lNormalPattern2.NormalPen = Pens.Black
                lNormalPattern2.NormalFiller = Brushes.Orange
                lNormalPattern2.SelectedPen = Pens.Black
                lNormalPattern2.SelectedFiller = Brushes.Orange
                lNormalPattern2.GhostPen = Pens.Black
                lNormalPattern2.GhostFiller = Brushes.Orange
                Dim lNormalPattern3 As New DesignPattern
                lNormalPattern3.NormalPen = Pens.Black
                lNormalPattern3.NormalFiller = Brushes.LightGreen
                lNormalPattern3.SelectedPen = Pens.Black
                lNormalPattern3.SelectedFiller = Brushes.Orange
                lNormalPattern3.GhostPen = Pens.Black
                lNormalPattern3.GhostFiller = Brushes.Orange
                ' Places the rotate handle over the horizontal middle of the top edge: x = 10, y =
                ' 50, width = 100 gives (60, 20).
                mRotatePoint = New D2DPoint(piX + CSng(piWidth / 2), piY - (K_RotateHeight * piWidth), lNormalPattern1)
                mRotatePoint.DrawingWhenNotSelected = True
                mRotatePoint.DrawStyle = D2DPoint.DrawStyleEnum.Circle
                mRotatePoint.Id = "ROTATEPOINT"

                mStretchNordOvestPoint = New D2DPoint(piX, piY, lNormalPattern0)
                mStretchNordOvestPoint.DrawingWhenNotSelected = True
                mStretchNordOvestPoint.Id = "NORDOVEST"
                mStretchNordPoint = New D2DPoint(piX + CSng(piWidth / 2), piY, lNormalPattern0)
                mStretchNordPoint.DrawingWhenNotSelected = True
                mStretchNordPoint.Id = "NORD"
                mStretchNordEstPoint = New D2DPoint(piX + piWidth, piY, lNormalPattern0)
                mStretchNordEstPoint.DrawingWhenNotSelected = True
                mStretchNordEstPoint.Id = "NORDEST"
                mStretchOvestPoint = New D2DPoint(piX, piY + CSng(piHeight / 2), lNormalPattern0)
                mStretchOvestPoint.DrawingWhenNotSelected = True
                mStretchOvestPoint.Id = "OVEST"

                ' Both centers start at the rectangle's middle. Only the movable one may later be
                ' left in a different place.
                mCenterPoint = New D2DPoint(piX + CSng(piWidth / 2), piY + CSng(piHeight / 2), lNormalPattern2)
                mCenterPoint.DrawingWhenNotSelected = True
                mCenterPoint.DrawStyle = D2DPoint.DrawStyleEnum.Circle
                mCenterPoint.Id = "CENTER"

                mFixCenterPoint = New D2DPoint(piX + CSng(piWidth / 2), piY + CSng(piHeight / 2), lNormalPattern3)
                mFixCenterPoint.DrawingWhenNotSelected = True
                mFixCenterPoint.DrawStyle = D2DPoint.DrawStyleEnum.Circle
                mFixCenterPoint.Id = "FIXCENTER"

                mStretchEstPoint = New D2DPoint(piX + piWidth, piY + CSng(piHeight / 2), lNormalPattern0)
                mStretchEstPoint.DrawingWhenNotSelected = True
                mStretchEstPoint.Id = "EST"
                mStretchSudOvestPoint = New D2DPoint(piX, piY + piHeight, lNormalPattern0)
                mStretchSudOvestPoint.DrawingWhenNotSelected = True
                mStretchSudOvestPoint.Id = "SUDOVEST"
                mStretchSudPoint = New D2DPoint(piX + CSng(piWidth / 2), piY + piHeight, lNormalPattern0)
                mStretchSudPoint.DrawingWhenNotSelected = True
                mStretchSudPoint.Id = "SUD"
                mStretchSudEstPoint = New D2DPoint(piX + piWidth, piY + piHeight, lNormalPattern0)
                mStretchSudEstPoint.DrawingWhenNotSelected = True
                mStretchSudEstPoint.Id = "SUDEST"

                ' Both buttons share the top-left corner, rounded to Integer by CInt. Only one is
                ' drawn at a time, chosen by mGroupMode.
                mBTGroup = New D2DButton(CInt(piX), CInt(piY), K_IconSize, K_IconSize, My.Resources.Resources.lock_16, lNormalPattern0)
                mBTUngroup = New D2DButton(CInt(piX), CInt(piY), K_IconSize, K_IconSize, My.Resources.Resources.unlock_16, lNormalPattern0)
                mBTGroup.Id = "GROUP"
                mBTUngroup.Id = "UNGROUP"
                'la proprietà di rotazione della ShapeSelection la gestisco internamante senza passare attraverso la classe base
                CanRotate = True

                ' Every stretch handle starts enabled. Callers clear individual flags to hide
                ' handles from Paint.
                CanStretchNordEst = True
                CanStretchNord = True
                CanStretchNordOvest = True
                CanStretchOvest = True
                CanStretchEst = True
                CanStretchSudEst = True
                CanStretchSud = True
                CanStretchSudOvest = True

                mGroupMode = Common.nmGroupMode.CannotDoNothing
            Catch ex As Exception
                Throw New Exception("SelectionShape.New: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Resets every handle to an unrotated rectangle, which discards any rotation applied
        ''' earlier. It also sets the group mode. piCenterPoint decides whether the movable center
        ''' is moved back to the middle.
        ''' </summary>
        Public Sub AdjustSelection(ByVal piX As Single, ByVal piY As Single, ByVal piWidth As Single, ByVal piHeight As Single, ByVal piGroupMode As Common.nmGroupMode, ByVal piCenterPoint As Boolean)
            Try
                mRotatePoint.X = piX + CSng(piWidth / 2)
                mRotatePoint.Y = piY - (K_RotateHeight * piWidth)
                mStretchNordOvestPoint.X = piX
                mStretchNordOvestPoint.Y = piY
                mStretchNordPoint.X = piX + CSng(piWidth / 2)
                mStretchNordPoint.Y = piY
                mStretchNordEstPoint.X = piX + piWidth
                mStretchNordEstPoint.Y = piY
                mStretchOvestPoint.X = piX
                mStretchOvestPoint.Y = piY + CSng(piHeight / 2)

                mFixCenterPoint.X = piX + CSng(piWidth / 2)
                mFixCenterPoint.Y = piY + CSng(piHeight / 2)

                ' When False, a pivot the user moved stays where it is, even though the box around
                ' it changes.
                If piCenterPoint = True Then
                    mCenterPoint.X = piX + CSng(piWidth / 2)
                    mCenterPoint.Y = piY + CSng(piHeight / 2)
                End If

                mStretchEstPoint.X = piX + piWidth
                mStretchEstPoint.Y = piY + CSng(piHeight / 2)
                mStretchSudOvestPoint.X = piX
                mStretchSudOvestPoint.Y = piY + piHeight
                mStretchSudPoint.X = piX + CSng(piWidth / 2)
                mStretchSudPoint.Y = piY + piHeight
                mStretchSudEstPoint.X = piX + piWidth
                mStretchSudEstPoint.Y = piY + piHeight

                ' CInt rounds to the nearest integer, with halves going to the even value, so the
                ' buttons can sit up to half a unit away from the corner handle.
                mBTGroup.X = CInt(piX)
                mBTGroup.Y = CInt(piY)
                mBTUngroup.X = CInt(piX)
                mBTUngroup.Y = CInt(piY)

                mGroupMode = piGroupMode
            Catch ex As Exception
                Throw New Exception("SelectionShape.AdjustSelection: " & ex.Message)
            End Try


        End Sub
        ''' <summary>
        ''' Applies the same transformation to each of the eleven handle points in turn. The buttons
        ''' are not transformed; only AdjustSelection and SetPosition move them.
        ''' </summary>
        Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)

            Try
                mRotatePoint.ApplyTransformation(piTransformation)
                mStretchNordOvestPoint.ApplyTransformation(piTransformation)
                mStretchNordPoint.ApplyTransformation(piTransformation)
                mStretchNordEstPoint.ApplyTransformation(piTransformation)
                mStretchOvestPoint.ApplyTransformation(piTransformation)
                mStretchEstPoint.ApplyTransformation(piTransformation)
                mCenterPoint.ApplyTransformation(piTransformation)
                mFixCenterPoint.ApplyTransformation(piTransformation)
                mStretchSudOvestPoint.ApplyTransformation(piTransformation)
                mStretchSudPoint.ApplyTransformation(piTransformation)
                mStretchSudEstPoint.ApplyTransformation(piTransformation)
            Catch ex As Exception
                Throw New Exception("SelectionShape.ApplyTransformation: " & ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Hit-tests the handles in a fixed priority order, and the first one hit wins. Corner and
        ''' edge handles come first, then the movable center is tested between them, then the group
        ''' button, the ungroup button and finally the rotate handle. Where handles overlap, the
        ''' earlier one in this order is reported. The fixed center is not tested.
        ''' </summary>
        Public Overrides Function GetMouseMoving(ByVal piGraphics As Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
            On Error Resume Next
            GetMouseMoving = Nothing
            ' Only the existence of the region is checked here. The mouse position is tested
            ' against each handle, not against the region.
            If mRegion Is Nothing = False Then
                If mVisible = True Then
                    If mStretchNordOvestPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionNordOvest, mStretchNordOvestPoint.Id, False)
                    ElseIf mStretchNordPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionNord, mStretchNordPoint.Id, False)
                    ElseIf mStretchNordEstPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionNordEst, mStretchNordEstPoint.Id, False)
                    ElseIf mStretchOvestPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionOvest, mStretchOvestPoint.Id, False)
                    ElseIf mCenterPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionCenter, mCenterPoint.Id, False)
                    ElseIf mStretchEstPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionEst, mStretchEstPoint.Id, False)
                    ElseIf mStretchSudOvestPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionSudOvest, mStretchSudOvestPoint.Id, False)
                    ElseIf mStretchSudPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionSud, mStretchSudPoint.Id, False)
                    ElseIf mStretchSudEstPoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionSudEst, mStretchSudEstPoint.Id, False)
                    ElseIf mBTGroup.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Button, mBTGroup.Id, False)
                    ElseIf mBTUngroup.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Button, mBTUngroup.Id, False)
                    ElseIf mRotatePoint.IsMouseMoving(piGraphics, CoordinateX, CoordinateY) Then
                        GetMouseMoving = New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.SelectionRotate, mRotatePoint.Id, False)
                    Else
                        GetMouseMoving = Nothing
                    End If
                Else
                    GetMouseMoving = Nothing
                End If
            End If
        End Function
        Public Overloads Overrides ReadOnly Property IsInRegion(ByVal piRegion As Drawing.Region, ByVal piGraphics As Drawing.Graphics) As Boolean
            Get
            End Get
        End Property
        Public Overloads ReadOnly Property IsMouseMoving(ByVal piGraphics As Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
            Get

            End Get
        End Property
        ''' <summary>
        ''' Converts each model coordinate to the screen by passing it through delegate d and adding
        ''' the e.X or e.Y offset. It then draws the dotted outline, the fixed center, the enabled
        ''' handles and the current button, and finally rebuilds mRegion for GetMouseMoving.
        ''' </summary>
        Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal d As DelegateGetVirtualDimension)

            Const lSelectionMode As Boolean = True
            Try
                If Visible = True Or lSelectionMode = True Then

                    Dim lX As Single = d(mStretchNordOvestPoint.X) + e.X
                    Dim lY As Single = d(mStretchNordOvestPoint.Y) + e.Y
                    Dim lX1 As Single = d(mStretchNordEstPoint.X) + e.X
                    Dim lY1 As Single = d(mStretchNordEstPoint.Y) + e.Y
                    Dim lX2 As Single = d(mStretchSudEstPoint.X) + e.X
                    Dim lY2 As Single = d(mStretchSudEstPoint.Y) + e.Y
                    Dim lX3 As Single = d(mStretchSudOvestPoint.X) + e.X
                    Dim lY3 As Single = d(mStretchSudOvestPoint.Y) + e.Y

                    Dim lRotateX As Single = d(mRotatePoint.X) + e.X
                    Dim lRotateY As Single = d(mRotatePoint.Y) + e.Y

                    Dim lCenterX As Single = d(mCenterPoint.X) + e.X
                    Dim lCenterY As Single = d(mCenterPoint.Y) + e.Y

                    ' Spans from the top-left handle to the top-right X and the bottom-left Y.
                    ' Unrotated, lX = 10, lX1 = 110, lY = 20, lY3 = 70 gives a 100 by 50
                    ' rectangle. Once rotated, it no longer matches the four edge lines drawn
                    ' below.
                    Dim lSelectionRectangle As New Rectangle(CInt(lX), CInt(lY), CInt(lX1 - lX), CInt(lY3 - lY))

                    If CanShowRectangleSelection = True Then
                        Dim lPen As New Pen(Color.Black)
                        lPen.Width = 1
                        lPen.DashStyle = Drawing2D.DashStyle.DashDotDot
                        ' The dash pattern replaces the dash style's spacing: one unit drawn,
                        ' three skipped, which gives a dotted line.
                        lPen.DashPattern = New Single() {1, 3}

                        e.Graphics.DrawRectangle(lPen, lSelectionRectangle)
                        ' These four lines follow the handles themselves, so they show the rotated
                        ' outline. The last line joins the rotate handle to the movable center.
                        e.Graphics.DrawLine(lPen, lX, lY, lX1, lY1)
                        e.Graphics.DrawLine(lPen, lX1, lY1, lX2, lY2)
                        e.Graphics.DrawLine(lPen, lX2, lY2, lX3, lY3)
                        e.Graphics.DrawLine(lPen, lX3, lY3, lX, lY)
                        e.Graphics.DrawLine(lPen, lRotateX, lRotateY, lCenterX, lCenterY)
                        lPen.Dispose()
                    End If

                    'disegno il  centro della figura
                    mFixCenterPoint.Paint(e, d)
                    ' The rotate handle and the movable pivot are drawn only while rotation is
                    ' allowed.
                    If CanRotate = True Then
                        mRotatePoint.Paint(e, d)
                        mCenterPoint.Paint(e, d)
                    End If
                    'disegno i punti di stretch
                    If CanStretchNordOvest = True Then mStretchNordOvestPoint.Paint(e, d)
                    If CanStretchNord = True Then mStretchNordPoint.Paint(e, d)
                    If CanStretchNordEst = True Then mStretchNordEstPoint.Paint(e, d)
                    If CanStretchOvest = True Then mStretchOvestPoint.Paint(e, d)
                    If CanStretchEst = True Then mStretchEstPoint.Paint(e, d)
                    If CanStretchSudOvest = True Then mStretchSudOvestPoint.Paint(e, d)
                    If CanStretchSud = True Then mStretchSudPoint.Paint(e, d)
                    If CanStretchSudEst = True Then mStretchSudEstPoint.Paint(e, d)
                    ' CanGroup draws the lock button and CanUngroup draws the unlock button.
                    ' CannotDoNothing draws neither and leaves both Visible flags as they were.
                    Select Case mGroupMode
                        Case Common.nmGroupMode.CanGroup
                            mBTGroup.Visible = True
                            mBTUngroup.Visible = False
                            'visualizzazione bottoni  Group
                            mBTGroup.Paint(e, d)
                        Case Common.nmGroupMode.CanUngroup
                            'visualizzazione bottoni  UnGroup
                            mBTUngroup.Paint(e, d)
                            mBTGroup.Visible = False
                            mBTUngroup.Visible = True
                        Case Common.nmGroupMode.CannotDoNothing
                    End Select

                    ' disegno di una regione, serve per stabilire quando è selezionato l'oggetto 
                    Dim lPath As New System.Drawing.Drawing2D.GraphicsPath() ' Create a path.
                    lPath.AddRectangle(lSelectionRectangle) 'aggiunta de rettangolo

                    ' Create a rectangle.
                    Dim lX4 As Integer = CInt(d(mBTGroup.X)) + e.X
                    ' Lifts the button rectangle above the top-left corner by its height plus 5. A
                    ' corner at screen y 100 with a 16-unit button gives y 79.
                    Dim lY4 As Integer = CInt(d(mBTGroup.Y)) + e.Y - mBTGroup.Height - 5
                    Dim lBTGroupRectangle As New Rectangle(lX4, lY4, mBTGroup.Width, mBTGroup.Height)
                    lPath.AddRectangle(lBTGroupRectangle) 'aggiunta dei il tasto in alto

                    Dim mBTUngroupRectangle As New Rectangle(lX4, lY4, mBTUngroup.Width, mBTUngroup.Height)
                    lPath.AddRectangle(mBTUngroupRectangle)  'aggiunta del sotto gruppo che comprende il tasto in alto

                    Dim lX5 As Integer = CInt(d(mRotatePoint.X)) + e.X
                    Dim lY5 As Integer = CInt(d(mRotatePoint.Y)) + e.Y
                    ' A 6 by 6 box centered on the rotate handle, so the handle is part of the
                    ' region.
                    Dim lRotateRectangle As New Rectangle(lX5 - 3, lY5 - 3, 6, 6)
                    lPath.AddRectangle(mBTUngroupRectangle) 'aggiunta del sotto gruppo che comprende il tasto in alto
                    lPath.AddRectangle(lRotateRectangle)
                    ' The previous region is disposed before it is replaced, which frees its GDI+
                    ' resources on each repaint.
                    If mRegion IsNot Nothing Then mRegion.Dispose()
                    mRegion = New Region(lPath)
                    lPath.Dispose()
                End If
            Catch ex As Exception
                Throw New Exception("SelectionShape.Paint: " & ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Undoes a transformation on the same eleven points ApplyTransformation changed. The
        ''' buttons are left in place.
        ''' </summary>
        Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
            Try
                mRotatePoint.RevertTransformation(piTransformation)
                mStretchNordOvestPoint.RevertTransformation(piTransformation)
                mStretchNordPoint.RevertTransformation(piTransformation)
                mStretchNordEstPoint.RevertTransformation(piTransformation)
                mStretchOvestPoint.RevertTransformation(piTransformation)
                mStretchEstPoint.RevertTransformation(piTransformation)
                mCenterPoint.RevertTransformation(piTransformation)
                mFixCenterPoint.RevertTransformation(piTransformation)
                mStretchSudOvestPoint.RevertTransformation(piTransformation)
                mStretchSudPoint.RevertTransformation(piTransformation)
                mStretchSudEstPoint.RevertTransformation(piTransformation)
            Catch ex As Exception
                Throw New Exception("SelectionShape.RevertTransformation: " & ex.Message)
            End Try
        End Sub
        Public Overrides Property Selected() As Boolean
            Get

            End Get
            Set(ByVal value As Boolean)

            End Set
        End Property
        ''' <summary>
        ''' Works out the unrotated top-left corner in three steps. It moves the fixed center to the
        ''' origin, rotates by -Rotation, then shifts the points back. It then builds a ghost shape
        ''' from that corner, Width, Height, the movable center and Rotation. With center (50,50),
        ''' top-left (0,0) and a rotation of 0, the corner goes to (-50,-50), stays there, and
        ''' returns to (0,0).
        ''' </summary>
        Public Function GetGhostBoundShape(ByVal piPattern As DesignPattern) As GhostBoundShape
            Try
                'recupero l'angolo  della figura che viene ruotata con rispetto al centro della figura il bounding ruota 
                Dim lMatrix As New Drawing2D.Matrix
                ' Index 1 carries the center through the same steps, so the final translation can
                ' use wherever it ended up.
                Dim lPointsF(1) As PointF
                lPointsF(0) = New PointF(mStretchNordOvestPoint.X, mStretchNordOvestPoint.Y)
                lPointsF(1) = New PointF(mFixCenterPoint.X, mFixCenterPoint.Y)
                lMatrix.Translate(-mFixCenterPoint.X, -mFixCenterPoint.Y)
                lMatrix.TransformPoints(lPointsF)
                lMatrix.Reset()
                ' Matrix.Rotate takes degrees, so the Rotation value is used as it is, with its
                ' sign reversed to undo the turn.
                lMatrix.Rotate(-Rotation)
                lMatrix.TransformPoints(lPointsF)
                lMatrix.Reset()
                lMatrix.Translate(mFixCenterPoint.X - lPointsF(1).X, mFixCenterPoint.Y - lPointsF(1).Y)
                lMatrix.TransformPoints(lPointsF)
                Dim lShape As New GhostBoundShape(lPointsF(0).X, lPointsF(0).Y, Width, Height, CenterPoint.X, CenterPoint.Y, Rotation, piPattern)
                lShape.Visible = True
                Return lShape
            Catch ex As Exception
                Throw New Exception("SelectionShape.GetGhostBoundShape: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Returns a new Shape whose RegionPoint list holds clones of the four corner handles in
        ''' order (top-left, top-right, bottom-right, bottom-left), with the top-middle handle
        ''' between the first two. The fixed center is added twice at the end.
        ''' </summary>
        Public Function GetIsometricTempShape() As Shape
            Try
                Dim lRes As New Shape
                lRes.RegionPoint.Clear()
                lRes.RegionPoint.Add(CType(mStretchNordOvestPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mStretchNordPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mStretchNordEstPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mStretchSudEstPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mStretchSudOvestPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mFixCenterPoint.Clone, D2DPoint))
                lRes.RegionPoint.Add(CType(mFixCenterPoint.Clone, D2DPoint))
                Return lRes
            Catch ex As Exception
                Throw New Exception("SelectionShape.GetIsometricTempShape: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Expects exactly 10 points, in this order: top-left, top, top-right, right, bottom-right,
        ''' bottom, bottom-left, left, center, rotate. Any other count throws
        ''' InvalidPositionException, which the catch below wraps in a plain Exception. Unlike
        ''' AdjustSelection, it keeps whatever rotation the points carry.
        ''' </summary>
        Public Sub SetPosition(ByVal piPoints As Generic.List(Of D2DPoint), ByVal piFlagCenter As Boolean)

            Try
                '9 punti per il rettangolo e un punto del suo cento
                '8 punti per l’adattamento della shape ( se è percorso)
                ' un punto per ruotarlo  port
                If piPoints.Count <> 10 Then Throw New InvalidPositionException
                mStretchNordOvestPoint.CopyCoordinate(piPoints(0))
                mStretchNordPoint.CopyCoordinate(piPoints(1))
                mStretchNordEstPoint.CopyCoordinate(piPoints(2))
                mStretchEstPoint.CopyCoordinate(piPoints(3))
                mStretchSudEstPoint.CopyCoordinate(piPoints(4))
                mStretchSudPoint.CopyCoordinate(piPoints(5))
                mStretchSudOvestPoint.CopyCoordinate(piPoints(6))
                mStretchOvestPoint.CopyCoordinate(piPoints(7))
                mFixCenterPoint.CopyCoordinate(piPoints(8))
                ' As with AdjustSelection, False keeps the user's pivot while the fixed center
                ' follows the box.
                If piFlagCenter = True Then
                    mCenterPoint.CopyCoordinate(piPoints(8))
                End If

                mRotatePoint.CopyCoordinate(piPoints(9))

                '''' punti del gruppo/ungruop
                mBTGroup.X = CInt(piPoints(0).X)
                mBTGroup.Y = CInt(piPoints(0).Y)
                mBTUngroup.X = CInt(piPoints(0).X)
                mBTUngroup.Y = CInt(piPoints(0).Y)

            Catch ex As Exception
                Throw New Exception("SelectionShape.SetPosition: " & ex.Message)
            End Try

        End Sub
#End Region
    End Class
End Namespace

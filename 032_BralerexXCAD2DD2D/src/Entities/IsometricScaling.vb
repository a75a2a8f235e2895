' Resizes shapes by a drag on one of eight stretching directions, and offers a reverse operation
' that subtracts the same amount. Apply and Revert pick one of sixteen direction methods by
' ScalingType. Each one projects the drag from Start to Stop onto the handle's direction with
' GetReferAngle and GetVettore, adds that length to both width and height (or subtracts it when
' reverting), and turns the new sizes into scale factors. It then runs an unrotate, shift, scale,
' rotate back and shift back sequence through ApplyTransformation, so that one corner of the
' shape's region ends where it began. The first shape processed fixes the factors for all later
' shapes through nullable caches, with separate caches for apply and revert. GetCenterPoint,
' ApplyCenterPoint and RevertCenterPoint deal with groups of more than one shape, matching each
' shape's center to a point of IsometricTempShape by index.
Imports WW.Cad.Model

Namespace Entities

    ''' <summary>
    ''' Holds one resize operation: the drag endpoints, the direction, the shapes it acts on and the
    ''' caches for the scale factors. The caches and mGhostBoundSource are filled on first use.
    ''' Later shapes on the same instance therefore reuse the first shape's factors, even if Start
    ''' or Stop change between calls.
    ''' </summary>
    Public Class IsometricScaling
        Inherits BaseAction

        ''' <summary>
        ''' Chooses the direction method in Apply and Revert, the angle offset in GetReferAngle and
        ''' the mode in GetScaleType, and is passed into every transformation built here. Values
        ''' other than the eight stretching states make Apply and Revert leave the shape unchanged.
        ''' </summary>
        Private mScalingType As Common.nmDesigner2DStatus
        ''' <summary>
        ''' Drag endpoints. Only the vector from (StartX, StartY) to (StopX, StopY) matters, because
        ''' GetVettore measures it along the handle's direction: a drag at right angles to that
        ''' direction counts as a length change of zero.
        ''' </summary>
        Private mStartX As Single
        Private mStartY As Single
        Private mStopX As Single
        Private mStopY As Single
        Private mCenterX As Single
        Private mCenterY As Single
        ''' <summary>
        ''' Lower bound for a new width or height. A drag that would shrink a side to zero or below
        ''' sets that side to 1 instead, so the computed factor stays positive.
        ''' </summary>
        Private Const K_MinSize As Single = 1
        ''' <summary>
        ''' Shapes of a group operation. The center-point methods read it by index and act only when
        ''' it holds more than one shape. Apply and Revert receive their shape as an argument and do
        ''' not read this collection.
        ''' </summary>
        Private mShapes As ShapeCollection
        ''' <summary>
        ''' GetCenterPoint appends one center per shape to its BaseShapes. ApplyCenterPoint and
        ''' RevertCenterPoint read target centers from its Points, paired with Shapes by index.
        ''' </summary>
        Private mIsometricTempShape As Shape
        ''' <summary>
        ''' Optional outline that follows the edited shape. When it is Nothing, ApplyTransformation
        ''' moves only the shape itself.
        ''' </summary>
        Private mGhostBound As GhostBoundShape
        ''' <summary>
        ''' The first shape transformed while a GhostBound is set. Only its transformations are
        ''' applied to GhostBound.
        ''' </summary>
        Private mGhostBoundSource As Shape
        ''' <summary>
        ''' Apply-side factors fixed by the first direction call. Nothing means they are not fixed
        ''' yet. CheckGlobalScale stores the first computed pair and then overwrites every later
        ''' pair with it, so all shapes in a group get the same X and Y factor.
        ''' </summary>
        Dim mGlobalScaleX As Nullable(Of Single)
        Dim mGlobalScaleY As Nullable(Of Single)
        ''' <summary>
        ''' Same caching for the Revert-side methods, kept apart so that an apply and a revert on
        ''' one instance each keep their own first factors.
        ''' </summary>
        Dim mGlobalScaleRevertX As Nullable(Of Single)
        Dim mGlobalScaleRevertY As Nullable(Of Single)

        ''' <summary>
        ''' Changing this after a first Apply or Revert switches the direction and anchor corner,
        ''' but the cached factors from the first call stay in use.
        ''' </summary>
        Public Property ScalingType() As Common.nmDesigner2DStatus
            Get
                Return mScalingType
            End Get
            Set(ByVal Value As Common.nmDesigner2DStatus)
                mScalingType = Value
            End Set
        End Property

        Public Property StartX() As Single
            Get
                Return mStartX
            End Get
            Set(ByVal value As Single)
                mStartX = value
            End Set
        End Property

        Public Property StartY() As Single
            Get
                Return mStartY
            End Get
            Set(ByVal value As Single)
                mStartY = value
            End Set
        End Property

        Public Property StopX() As Single
            Get
                Return mStopX
            End Get
            Set(ByVal value As Single)
                mStopX = value
            End Set
        End Property

        Public Property StopY() As Single
            Get
                Return mStopY
            End Get
            Set(ByVal value As Single)
                mStopY = value
            End Set
        End Property

        Public Property CenterX() As Single
            Get
                Return mCenterX
            End Get
            Set(ByVal value As Single)
                mCenterX = value
            End Set
        End Property

        Public Property CenterY() As Single
            Get
                Return mCenterY
            End Get
            Set(ByVal value As Single)
                mCenterY = value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the collection does not clear the factor caches or mGhostBoundSource.
        ''' </summary>
        Public Property Shapes() As ShapeCollection
            Get
                Return mShapes
            End Get
            Set(ByVal value As ShapeCollection)
                mShapes = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a new GhostBound leaves mGhostBoundSource as it was. Only ApplyTransformation
        ''' assigns that field, and only while it is still Nothing.
        ''' </summary>
        Public Property GhostBound() As GhostBoundShape
            Get
                Return mGhostBound
            End Get
            Set(ByVal value As GhostBoundShape)
                mGhostBound = value
            End Set
        End Property

        ''' <summary>
        ''' Must hold the target center points before ApplyCenterPoint or RevertCenterPoint run on
        ''' more than one shape, because both read its Points by index.
        ''' </summary>
        Public Property IsometricTempShape() As Shape
            Get
                Return mIsometricTempShape
            End Get
            Set(ByVal value As Shape)
                mIsometricTempShape = value
            End Set
        End Property

        ''' <summary>
        ''' Sets up a complete operation: drag start and stop, center, direction and the temp shape
        ''' used for group centers. It creates an empty Shapes collection and clears all four
        ''' caches, so the first shape processed after construction fixes the factors again.
        ''' </summary>
        Public Sub New(ByVal piStartX As Single, ByVal piStartY As Single, ByVal piStopX As Single, ByVal piStopY As Single, ByVal piCenterX As Single, ByVal piCenterY As Single, ByVal piScalingType As Common.nmDesigner2DStatus, ByVal piIsometricTempShape As Shape)
            MyBase.New()
            mShapes = New ShapeCollection
            mStartX = piStartX
            mStartY = piStartY
            mStopX = piStopX
            mStopY = piStopY
            mCenterX = piCenterX
            mCenterY = piCenterY
            mScalingType = piScalingType
            mIsometricTempShape = piIsometricTempShape
            mGlobalScaleX = Nothing
            mGlobalScaleY = Nothing
            mGlobalScaleRevertX = Nothing
            mGlobalScaleRevertY = Nothing
        End Sub

        ''' <summary>
        ''' Leaves Shapes and IsometricTempShape as Nothing and the numeric fields at 0. Both
        ''' objects must be assigned through their properties before the center-point methods run,
        ''' since those methods read both.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Collects each shape's center for a group operation. For every shape in order, the
        ''' region's CenterAxisPoint is cloned, cast and appended to IsometricTempShape.BaseShapes,
        ''' so entry i belongs to shape i. Entries are appended, not replaced: calling this twice
        ''' without clearing the temp shape leaves two entries per shape.
        ''' </summary>
        Public Sub GetCenterPoint()
            Try
                ' An empty collection or a single shape adds nothing to the temp shape.
                If mShapes.Count > 1 Then
                    Dim i As Integer
                    For i = 0 To (mShapes.Count - 1)
                        ' The cast requires Clone to return a D2DPoint. Any other type fails the
                        ' cast, and the failure is rethrown with the label below.
                        mIsometricTempShape.BaseShapes.Add(CType(mShapes.Item(i).RegionPoint.CenterAxisPoint.Clone(), D2DPoint))
                    Next
                End If
            Catch ex As Exception
                ' Every method in this class handles failures this way: it throws a new Exception
                ' whose message is a label plus the original message. The original exception is
                ' not attached as the inner exception, so callers see only the text. This label
                ' reads GetTempScaleShape.
                Throw New Exception("IsometricScaling.GetTempScaleShape: " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Moves each shape so that its region's center axis point lands on the matching point of
        ''' IsometricTempShape.Points. For index i it computes the offset from the shape's current
        ''' center to the temp point and applies it as a translation to the base shapes and region
        ''' points. GhostBound is not moved, because these elements are transformed directly rather
        ''' than through the private ApplyTransformation.
        ''' </summary>
        Public Sub ApplyCenterPoint()
            Try
                If mShapes.Count > 1 Then
                    Dim i As Integer
                    ' The loop is bounded by the temp shape's Points and indexes Shapes with the
                    ' same i. Points must therefore not hold more entries than Shapes. Shapes
                    ' beyond Points.Count are left where they are.
                    For i = 0 To (mIsometricTempShape.Points.Count - 1)
                        Dim mCurrentCenterX As Single = mShapes.Item(i).RegionPoint.CenterAxisPoint.X
                        Dim mCurrentCenterY As Single = mShapes.Item(i).RegionPoint.CenterAxisPoint.Y
                        Dim mCurrentCenterTempX As Single = mIsometricTempShape.Points(i).X
                        Dim mCurrentCenterTempY As Single = mIsometricTempShape.Points(i).Y

                        ' Offset is target minus current center. A center at (10, 10) and a temp
                        ' point at (30, 5) give (20, -5), which moves the center onto (30, 5). The
                        ' current center is passed as the second point.
                        Dim lTransformation As New BaseTransformation(New PointF(mCurrentCenterTempX - mCurrentCenterX, mCurrentCenterTempY - mCurrentCenterY), New PointF(mCurrentCenterX, mCurrentCenterY), mScalingType)
                        ' Built fresh for each shape, with both snap values at -1, the same snap
                        ' values every Translation in this class receives.
                        Dim mSnapArgs As New SnapArgs
                        mSnapArgs.StartX = 0
                        mSnapArgs.StartY = 0
                        mSnapArgs.HorizontalSnap = -1
                        mSnapArgs.VerticalSnap = -1

                        Dim mTranslation As New Translation(lTransformation, mScalingType, True, mSnapArgs)
                        With mShapes.Item(i)
                            Dim h As Integer
                            ' Geometry and region receive the same translation, so a later read of
                            ' the region's center axis point finds it on the temp point.
                            For h = 0 To (.BaseShapes.Count - 1)
                                .BaseShapes.Item(h).ApplyTransformation(mTranslation)
                            Next
                            For h = 0 To (.RegionPoint.Count - 1)
                                .RegionPoint(h).ApplyTransformation(CType(mTranslation, BaseTransformation))
                            Next
                        End With
                    Next
                End If
            Catch ex As Exception
                Throw New Exception("IsometricScaling.SetTempScaleShape: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Computes exactly what ApplyCenterPoint computes: for each index, the offset from the
        ''' shape's current center to the temp point, applied to base shapes and region points.
        ''' Right after an ApplyCenterPoint the centers already sit on the temp points, so the
        ''' offset here is (0, 0) unless the shapes or the temp points moved in between.
        ''' </summary>
        Public Sub RevertCenterPoint()
            Try
                If mShapes.Count > 1 Then
                    Dim i As Integer
                    ' Same index pairing as ApplyCenterPoint: Points.Count bounds the loop, and
                    ' Shapes is read at the same index.
                    For i = 0 To (mIsometricTempShape.Points.Count - 1)
                        Dim mCurrentCenterX As Single = mShapes.Item(i).RegionPoint.CenterAxisPoint.X
                        Dim mCurrentCenterY As Single = mShapes.Item(i).RegionPoint.CenterAxisPoint.Y
                        Dim mCurrentCenterTempX As Single = mIsometricTempShape.Points(i).X
                        Dim mCurrentCenterTempY As Single = mIsometricTempShape.Points(i).Y

                        ' A shape whose center was moved to (40, 12) while its temp point is still
                        ' (30, 5) gets the offset (-10, -7), which brings the center back onto
                        ' (30, 5).
                        Dim lTransformation As New BaseTransformation(New PointF(mCurrentCenterTempX - mCurrentCenterX, mCurrentCenterTempY - mCurrentCenterY), New PointF(mCurrentCenterX, mCurrentCenterY), mScalingType)
                        Dim mSnapArgs As New SnapArgs
                        mSnapArgs.StartX = 0
                        mSnapArgs.StartY = 0
                        mSnapArgs.HorizontalSnap = -1
                        mSnapArgs.VerticalSnap = -1

                        Dim mTranslation As New Translation(lTransformation, mScalingType, True, mSnapArgs)
                        With mShapes.Item(i)
                            Dim h As Integer
                            For h = 0 To (.BaseShapes.Count - 1)
                                .BaseShapes.Item(h).ApplyTransformation(mTranslation)
                            Next
                            For h = 0 To (.RegionPoint.Count - 1)
                                .RegionPoint(h).ApplyTransformation(CType(mTranslation, BaseTransformation))
                            Next
                        End With
                    Next
                End If
            Catch ex As Exception
                ' This label reads SetTempScaleShape, the same text as in ApplyCenterPoint, so the
                ' message alone does not tell the two methods apart.
                Throw New Exception("IsometricScaling.SetTempScaleShape: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Applies one transformation to the shape's base shapes, then to its region points, then
        ''' to every point of GhostBound when one is set. The region must move together with the
        ''' geometry, because the direction methods read its corners between steps. GhostBound
        ''' receives only the transformations of the first shape passed in while it is set, so
        ''' with several shapes its points are transformed once, not once per shape.
        ''' </summary>
        Private Sub ApplyTransformation(ByVal piTransformation As BaseTransformation, ByRef piShape As Shape)
            Try
                Dim i As Integer
                For i = 0 To (piShape.BaseShapes.Count - 1)
                    piShape.BaseShapes.Item(i).ApplyTransformation(piTransformation)
                Next
                For i = 0 To (piShape.RegionPoint.Count - 1)
                    piShape.RegionPoint(i).ApplyTransformation(piTransformation)
                Next
                ' GhostBound is handled only after the shape's own points have moved, so an
                ' exception in the shape loops leaves GhostBound untouched for this step.
                If mGhostBound IsNot Nothing Then
                    If mGhostBoundSource Is Nothing Then mGhostBoundSource = piShape
                    If piShape Is mGhostBoundSource Then
                        For i = 0 To (mGhostBound.CollectionPoint.Count - 1)
                            mGhostBound.CollectionPoint(i).ApplyTransformation(piTransformation)
                        Next
                    End If
                End If
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyTransformation: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Maps the direction to the mode handed to SimpleScaling. StretchingEst and
        ''' StretchingOvest give ScaleOnlyX, StretchingNord and StretchingSud give ScaleOnlyY, the
        ''' four combined directions give ScaleBothByX, and any other value gives ScaleBoth. The
        ''' direction methods compute both factors in every case and pass them together with this
        ''' mode.
        ''' </summary>
        Private Shared Function GetScaleType(ByVal piScaleAction As Common.nmDesigner2DStatus) As Common.nmScaleType
            Try
                Select Case piScaleAction
                    Case Common.nmDesigner2DStatus.StretchingEst
                        Return Common.nmScaleType.ScaleOnlyX
                    Case Common.nmDesigner2DStatus.StretchingOvest
                        Return Common.nmScaleType.ScaleOnlyX
                    Case Common.nmDesigner2DStatus.StretchingSud
                        Return Common.nmScaleType.ScaleOnlyY
                    Case Common.nmDesigner2DStatus.StretchingNord
                        Return Common.nmScaleType.ScaleOnlyY
                    Case Common.nmDesigner2DStatus.StretchingNordEst
                        Return Common.nmScaleType.ScaleBothByX
                    Case Common.nmDesigner2DStatus.StretchingNordOvest
                        Return Common.nmScaleType.ScaleBothByX
                    Case Common.nmDesigner2DStatus.StretchingSudEst
                        Return Common.nmScaleType.ScaleBothByX
                    Case Common.nmDesigner2DStatus.StretchingSudOvest
                        Return Common.nmScaleType.ScaleBothByX
                    ' Apply and Revert dispatch only the eight stretching states, so this branch
                    ' is not reached through them.
                    Case Else
                        Return Common.nmScaleType.ScaleBoth
                End Select
            Catch ex As Exception
                Throw New Exception("IsometricScaling.GetScaleType: " & ex.Message)
            End Try
        End Function


        ''' <summary>
        ''' Returns the signed length of the drag measured along a reference direction: the drag
        ''' length times the cosine of the reference angle minus the drag's angle, in degrees. A
        ''' drag of length 10 gives 10 when the two angles are equal, 5 at 60 degrees apart, 0 at 90
        ''' and -10 at 180. The direction methods grow the shape for a positive result and shrink it
        ''' for a negative one.
        ''' </summary>
        Public Shared Function GetVettore(ByVal piStart As PointF, _
                                      ByVal piStop As PointF, _
                                      ByVal piReferAngle As Single _
                                      ) As Single
            Try
                Dim result As Single
                Dim mResultY As Single
                Dim mAngleDifference As Single
                Dim mCorrectAngle As Single
                Dim mLenght As Single
                ' Straight-line length of the drag, from Common.GetDistanza.
                mLenght = Common.GetDistanza(piStart, piStop)
                ' Angle of the vector Stop minus Start, passed through Common.CorrectAngle before
                ' it is compared with the reference angle.
                mCorrectAngle = Common.CorrectAngle(Common.GetAngle(New PointF((piStop.X - piStart.X), (piStop.Y - piStart.Y))))
                ' Only the cosine of this difference is used. Cosine is even and repeats every 360
                ' degrees, so neither the sign of the difference nor a reference angle beyond 360
                ' changes the result.
                mAngleDifference = piReferAngle - mCorrectAngle
                ' Projection onto the reference direction. CSng narrows the Double from Math.Cos
                ' back to Single.
                result = CSng(mLenght * Math.Cos(Common.GradiToRadianti(mAngleDifference)))
                mResultY = CSng(mLenght * Math.Sin(Common.GradiToRadianti(mAngleDifference)))
                Return result
            Catch ex As Exception
                Throw New Exception("IsometricScaling.GetVettore: " & ex.Message)
            End Try
        End Function


        ''' <summary>
        ''' Turns the shape's rotation into the handle's direction by adding a fixed offset: 0 for
        ''' StretchingNord, 45 for StretchingNordEst, 90 for StretchingEst, 135 for
        ''' StretchingSudEst, 180 for StretchingSud, 225 for StretchingSudOvest, 270 for
        ''' StretchingOvest and 315 for StretchingNordOvest. A shape rotated 30 with StretchingEst
        ''' uses 120. The sum is not wrapped, which the cosine in GetVettore tolerates.
        ''' </summary>
        Private Shared Function GetReferAngle(ByVal piAngle As Single, _
                                      ByVal piScalingType As Common.nmDesigner2DStatus) As Single
            Try
                ' A ScalingType outside these eight cases leaves the function result unassigned,
                ' so the function returns 0.
                Select Case piScalingType
                    Case Common.nmDesigner2DStatus.StretchingEst
                        GetReferAngle = piAngle + 90

                    Case Common.nmDesigner2DStatus.StretchingOvest
                        GetReferAngle = piAngle + 270

                    Case Common.nmDesigner2DStatus.StretchingSud
                        GetReferAngle = piAngle + 180

                    Case Common.nmDesigner2DStatus.StretchingNord
                        GetReferAngle = piAngle

                    Case Common.nmDesigner2DStatus.StretchingSudEst
                        GetReferAngle = piAngle + 135

                    Case Common.nmDesigner2DStatus.StretchingSudOvest
                        GetReferAngle = piAngle + 225

                    Case Common.nmDesigner2DStatus.StretchingNordOvest
                        GetReferAngle = piAngle + 315

                    Case Common.nmDesigner2DStatus.StretchingNordEst
                        GetReferAngle = piAngle + 45

                End Select
            Catch ex As Exception
                Throw New Exception("IsometricScaling.GetReferAngle: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Dispatches to the Apply method for the current ScalingType. Any other value falls
        ''' through the Select and the shape is not changed.
        ''' </summary>
        Public Sub Apply(ByRef piShape As Shape)
            Try
                Select Case mScalingType
                    Case Common.nmDesigner2DStatus.StretchingEst
                        ApplyEst(piShape)
                    Case Common.nmDesigner2DStatus.StretchingOvest
                        ApplyOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSud
                        ApplySud(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNord
                        ApplyNord(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSudEst
                        ApplySudEst(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSudOvest
                        ApplySudOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNordOvest
                        ApplyNordOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNordEst
                        ApplyNordEst(piShape)
                End Select
            Catch ex As Exception
                Throw New Exception("IsometricScaling.Apply: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Counterpart of Apply. It dispatches to the Revert method of the same direction, which
        ''' subtracts the projected length instead of adding it and fixes its factors in the revert
        ''' caches.
        ''' </summary>
        Public Sub Revert(ByRef piShape As Shape)
            Try
                Select Case mScalingType
                    Case Common.nmDesigner2DStatus.StretchingEst
                        RevertEst(piShape)
                    Case Common.nmDesigner2DStatus.StretchingOvest
                        RevertOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSud
                        RevertSud(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNord
                        RevertNord(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSudEst
                        RevertSudEst(piShape)
                    Case Common.nmDesigner2DStatus.StretchingSudOvest
                        RevertSudOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNordOvest
                        RevertNordOvest(piShape)
                    Case Common.nmDesigner2DStatus.StretchingNordEst
                        RevertNordEst(piShape)
                End Select
            Catch ex As Exception
                Throw New Exception("IsometricScaling.Revert: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretches the shape for StretchingOvest while its region's TopRightPoint stays in place.
        ''' The projected length is added to width and height, and the factors are fixed by
        ''' CheckGlobalScale. The shape is then unrotated about that corner, shifted so the corner
        ''' sits at the origin, scaled, rotated back about the origin, and shifted so the corner
        ''' returns to its starting position.
        ''' </summary>
        Public Sub ApplyOvest(ByRef piShape As Shape)
            Try
                ' Rotation is read once, before any step. The same angle undoes the rotation and
                ' later restores it, even though the steps in between change the points.
                Dim mAngleShape As Single = piShape.Rotation
                ' Signed drag length along this handle's direction, which is the rotation plus
                ' 270.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width and height both grow by the same length, so a box that is not square gets
                ' unequal factors. Width 100, height 40 and a length of 20 give sizes 120 and 60,
                ' which are factors 1.2 and 1.5.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                ' A length of -150 on width 100 gives -50. That is replaced by 1, so the factor
                ' becomes 0.01 instead of zero or negative.
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                ' A zero-width region cannot be divided by, so its factor stays 1. The same holds
                ' for zero height below.
                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' From the second shape on, the factors just computed are replaced by the first
                ' shape's factors, so a group scales uniformly even though each shape has its own
                ' size.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' Anchor corner for this handle. It is read before any transformation, so it is
                ' the corner's position in the original layout.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopRightPoint.Y
                ' Kept separately as the position the anchor must return to in the final shift.
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mDeltaTransformation As Single
                ' First step: a rotation by the negated shape angle around the anchor coordinates.
                ' This makes the shape axis-aligned and leaves the anchor where it was.
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                ' Translation by minus the anchor, which moves the anchor to (0, 0). The anchor
                ' itself is passed as the second point.
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                ' The same SnapArgs instance is reused for the shift back at the end of this
                ' method.
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                ' The Translation takes its action type from the BaseTransformation's ActionType,
                ' while the center-point methods pass mScalingType directly.
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                ' Scales while the anchor sits at the origin, using both factors and the mode from
                ' GetScaleType, which is ScaleOnlyX for this direction.
                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                ' Rotates back by the original angle around (0, 0), because the earlier shift
                ' placed the anchor there. This restores the shape's orientation.
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                ' Reads where the anchor corner ended up after scaling and rotating back.
                mCurrentScaleFactorX = piShape.RegionPoint.TopRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopRightPoint.Y
                ' Shift that returns the anchor to its start: start minus current position. An
                ' anchor that started at (50, 20) and now sits at (0, 0) needs a shift of (50,
                ' 20), which undoes the earlier move to the origin.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                ' Final step. After it the anchor is back at its recorded position, up to Single
                ' rounding, and GhostBound has followed if this shape is its source.
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplyOvest around the same TopRightPoint anchor. The length projected at
        ''' rotation plus 270 is subtracted from width and height, and the factors are fixed in the
        ''' revert caches, so the first shape reverted sets them for the rest.
        ''' </summary>
        Public Sub RevertOvest(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Subtracting shrinks the box. Width 120, height 60 and a length of 20 give 100
                ' and 40, which are factors 100/120 and 40/60.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                ' A length larger than a side, such as 30 on a side of 25, gives -5, and that side
                ' becomes 1.
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Uses the revert caches, which are independent of the ones CheckGlobalScale fills
                ' in ApplyOvest.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)

                Dim mRotationCenterX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mDeltaTransformation As Single
                ' Same unrotate, shift, scale, rotate back and shift back sequence as ApplyOvest,
                ' with TopRightPoint as the fixed corner.
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopRightPoint.Y
                ' Start minus current anchor position. A corner that started at (80, 15) and now
                ' sits at (78, 16) gives a shift of (2, -1).
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingSudOvest. Like ApplyOvest it is anchored at the region's
        ''' TopRightPoint, but the drag is measured along rotation plus 225.
        ''' </summary>
        Public Sub ApplySudOvest(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' With rotation 0, the reference angle is 225. A drag of length 10 whose corrected
                ' angle is 180 differs by 45 and yields about 7.07.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Both sizes grow by the same length. For this direction, GetScaleType passes
                ' ScaleBothByX along with both factors.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Group shapes reuse the first shape's factors from this point on.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' TopRightPoint is the corner that stays fixed for this direction.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                ' The rotation back uses (0, 0) instead of the anchor, because the earlier shift
                ' placed the anchor at the origin.
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopRightPoint.Y
                ' The anchor is corrected on both axes, since scaling and rotating back can move
                ' it in X and in Y.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplySUDOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplySudOvest. It subtracts the length projected at rotation plus 225 and
        ''' keeps TopRightPoint fixed, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertSudOvest(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 50, height 30 and a length of 10 give 40 and 20, which are factors 0.8 and
                ' about 0.667.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' The first reverted shape fixes these factors for every later shape reverted on
                ' this instance.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)

                ' Same anchor as ApplySudOvest, read before any transformation.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopRightPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopRightPoint.Y
                ' Offset that puts TopRightPoint back at its recorded start.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertSudOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingEst, anchored at the region's TopLeftPoint. The drag is measured
        ''' along rotation plus 90, and GetScaleType passes ScaleOnlyX.
        ''' </summary>
        Public Sub ApplyEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' A drag pointing against the handle's direction gives a negative length, which
                ' shrinks the shape instead of growing it.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 80, height 80 and a length of -20 give 60 and 60, so both factors are
                ' 0.75.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' After the first shape, these factors are replaced by the cached pair.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' TopLeftPoint is the anchor here, the corner on the other side from ApplyOvest's
                ' TopRightPoint.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                ' Unrotates around TopLeftPoint, so that corner stays where it is while the shape
                ' becomes axis-aligned.
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                ' Rotates back around the origin, where TopLeftPoint was moved by the earlier
                ' shift.
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                ' For example, TopLeftPoint recorded at (10, 30) and found at (0, 0) after
                ' rotating back gives a shift of (10, 30).
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplyEst. It subtracts the length projected at rotation plus 90 and keeps
        ''' TopLeftPoint fixed, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 60, height 60 and a length of -20 give 80 and 80 here, because a negative
                ' length grows the box when it is subtracted.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Revert-side caching: the first shape reverted fixes the factors for the rest.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)

                ' Same TopLeftPoint anchor as ApplyEst.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                ' Returns TopLeftPoint to its recorded start on both axes.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingSudEst, also anchored at TopLeftPoint. The drag is measured along
        ''' rotation plus 135, and the mode is ScaleBothByX.
        ''' </summary>
        Public Sub ApplySudEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' With rotation 0, the reference angle is 135. A drag whose corrected angle is 135
                ' counts at its full length.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' The same length is added to both sides. Width 200, height 100 and a length of 50
                ' give factors 1.25 and 1.5.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Group shapes take the first shape's factors from here.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' TopLeftPoint stays fixed for this direction, as it does for StretchingEst and
                ' StretchingSud.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                ' Start minus current position of TopLeftPoint after scaling and rotating back.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                ' The failure label here reads ApplyEst, the same text as in ApplyEst.
                Throw New Exception("IsometricScaling.ApplyEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplySudEst. It subtracts the length projected at rotation plus 135 around
        ''' TopLeftPoint, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertSudEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 250, height 150 and a length of 50 give 200 and 100, which are factors 0.8
                ' and about 0.667.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' First-value-wins caching for the revert direction.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)

                ' Same TopLeftPoint anchor as ApplySudEst.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                ' The failure label here reads RevertEst, the same text as in RevertEst.
                Throw New Exception("IsometricScaling.RevertEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingSud, anchored at TopLeftPoint. The drag is measured along rotation
        ''' plus 180, and GetScaleType passes ScaleOnlyY.
        ''' </summary>
        Public Sub ApplySud(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' With rotation 0 the reference angle is 180, so only the part of the drag along
                ' that angle counts.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Both sizes are still computed from the same length, even though the mode for
                ' this direction is ScaleOnlyY.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Group shapes reuse the first pair of factors from here.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' TopLeftPoint is fixed for this direction.
                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                ' Shift that returns TopLeftPoint to its start after scaling.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplySud: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplySud. It subtracts the length projected at rotation plus 180 around
        ''' TopLeftPoint, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertSud(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Height 90 and a length of 30 give 60, which is a factor of about 0.667.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Revert-side caching, independent of the Apply-side pair.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)

                Dim mRotationCenterX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.TopLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.TopLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                ' Reads TopLeftPoint after rotating back, so the final shift can restore it.
                mCurrentScaleFactorX = piShape.RegionPoint.TopLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.TopLeftPoint.Y
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertSud: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingNord, anchored at the region's BottomRightPoint. The reference
        ''' angle equals the shape's rotation, and GetScaleType passes ScaleOnlyY.
        ''' </summary>
        Public Sub ApplyNord(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' GetReferAngle adds no offset for this direction, so a shape rotated 15 uses a
                ' reference angle of 15.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Height 40 and a length of 10 give 50, which is a factor of 1.25.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' After the first shape, the cached factors replace these.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' BottomRightPoint is the fixed corner for this direction.
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mDeltaTransformation As Single
                ' Unrotates around BottomRightPoint, so that corner keeps its position.
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomRightPoint.Y
                ' Start minus current position of BottomRightPoint, which moves the corner back to
                ' its start.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyNord: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplyNord. It subtracts the length projected at the shape's rotation around
        ''' BottomRightPoint, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertNord(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Height 50 and a length of 10 give 40, which is a factor of 0.8.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)
                ' Same BottomRightPoint anchor as ApplyNord, read before any transformation.
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomRightPoint.Y
                ' Returns BottomRightPoint to its recorded position.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertNord: " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Stretch for StretchingNordOvest, anchored at BottomRightPoint. The drag is measured
        ''' along rotation plus 315, and the mode is ScaleBothByX.
        ''' </summary>
        Public Sub ApplyNordOvest(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' With rotation 0, the reference angle is 315. A drag at 225 differs by 90, so it
                ' counts as zero length.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Both sides grow by the same length. Width 100, height 50 and a length of 25 give
                ' factors 1.25 and 1.5.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' First-value-wins caching across the group.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)

                ' BottomRightPoint stays fixed, the same corner as for StretchingNord.
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomRightPoint.Y
                ' Shift that restores BottomRightPoint after scaling and rotating back.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyNordOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplyNordOvest. It subtracts the length projected at rotation plus 315 around
        ''' BottomRightPoint, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertNordOvest(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 125, height 75 and a length of 25 give 100 and 50, which are factors 0.8
                ' and about 0.667.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Revert caches fix the factors on the first reverted shape.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomRightPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomRightPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomRightPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomRightPoint.Y
                ' Start minus current position of BottomRightPoint.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertNordOvest: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Stretch for StretchingNordEst, anchored at the region's BottomLeftPoint. The drag is
        ''' measured along rotation plus 45, and the mode is ScaleBothByX.
        ''' </summary>
        Public Sub ApplyNordEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                ' With rotation 90, the reference angle is 135.
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 40, height 40 and a length of 10 give 50 and 50, so both factors are 1.25.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width + mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height + mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' After the first shape, the cached pair replaces these factors.
                Me.CheckGlobalScale(mScaleFactorX, mScaleFactorY)
                ' BottomLeftPoint is the only anchor used by this direction pair and no other.
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomLeftPoint.Y
                Dim mDeltaTransformation As Single
                ' Unrotates around BottomLeftPoint so that corner keeps its position.
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomLeftPoint.Y
                ' Start minus current position of BottomLeftPoint, which moves it back to its
                ' start.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.ApplyNordEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of ApplyNordEst. It subtracts the length projected at rotation plus 45 around
        ''' BottomLeftPoint, with factors from the revert caches.
        ''' </summary>
        Public Sub RevertNordEst(ByRef piShape As Shape)
            Try
                Dim mAngleShape As Single = piShape.Rotation
                Dim mVettorePX As Single = GetVettore(New PointF(mStartX, mStartY), New PointF(mStopX, mStopY), GetReferAngle(piShape.Rotation, mScalingType))
                Dim mScaleFactorX As Single
                Dim mScaleFactorY As Single
                Dim mCurrentScaleFactorX As Single
                Dim mCurrentScaleFactorY As Single
                Dim mSizeX As Single = piShape.RegionPoint.Width
                Dim mSizeY As Single = piShape.RegionPoint.Height
                ' Width 50, height 50 and a length of 10 give 40 and 40, so both factors are 0.8.
                Dim mCurrentSizeX As Single = piShape.RegionPoint.Width - mVettorePX
                Dim mCurrentSizeY As Single = piShape.RegionPoint.Height - mVettorePX
                If mCurrentSizeX <= 0 Then mCurrentSizeX = K_MinSize
                If mCurrentSizeY <= 0 Then mCurrentSizeY = K_MinSize

                If mSizeX = 0 Then
                    mScaleFactorX = 1
                Else
                    mScaleFactorX = mCurrentSizeX / mSizeX
                End If

                If mSizeY = 0 Then
                    mScaleFactorY = 1
                Else
                    mScaleFactorY = mCurrentSizeY / mSizeY
                End If
                ' Revert-side first-value-wins caching.
                Me.CheckGlobalScaleRevert(mScaleFactorX, mScaleFactorY)
                ' Same BottomLeftPoint anchor as ApplyNordEst.
                Dim mRotationCenterX As Single = piShape.RegionPoint.BottomLeftPoint.X
                Dim mRotationCenterY As Single = piShape.RegionPoint.BottomLeftPoint.Y
                Dim mBaseDeltaX As Single = piShape.RegionPoint.BottomLeftPoint.X
                Dim mBaseDeltaY As Single = piShape.RegionPoint.BottomLeftPoint.Y
                Dim mDeltaTransformation As Single
                Dim mRotationTransformation As New RotationFromPoint(-mAngleShape, mRotationCenterX, mRotationCenterY, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformation, piShape)
                Dim mTransformation As New BaseTransformation(New PointF(-mRotationCenterX, -mRotationCenterY), New PointF(mRotationCenterX, mRotationCenterY), mScalingType)
                Dim mSnapArgs As New SnapArgs
                mSnapArgs.GridStartX = 0
                mSnapArgs.GridStartY = 0
                mSnapArgs.VerticalSnap = -1
                mSnapArgs.HorizontalSnap = -1
                Dim mTranslation As New Translation(mTransformation, mTransformation.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslation, piShape)

                Dim mScaleShape As New SimpleScaling(mScaleFactorX, mScaleFactorY, Me.GetScaleType(mScalingType), mScalingType)
                Me.ApplyTransformation(mScaleShape, piShape)
                Dim mRotationTransformationBack As New RotationFromPoint(mAngleShape, 0, 0, mScalingType, -1)
                Me.ApplyTransformation(mRotationTransformationBack, piShape)
                mCurrentScaleFactorX = piShape.RegionPoint.BottomLeftPoint.X
                mCurrentScaleFactorY = piShape.RegionPoint.BottomLeftPoint.Y
                ' Returns BottomLeftPoint to its recorded position.
                mDeltaTransformation = mBaseDeltaX - mCurrentScaleFactorX
                Dim mDeltaTransformationY As Single = mBaseDeltaY - mCurrentScaleFactorY
                Dim mTransformationBack As New BaseTransformation(New PointF(mDeltaTransformation, mDeltaTransformationY), New PointF(mCurrentScaleFactorX, mCurrentScaleFactorY), mScalingType)
                Dim mTranslationBack As New Translation(mTransformationBack, mTransformationBack.ActionType, True, mSnapArgs)
                Me.ApplyTransformation(mTranslationBack, piShape)
            Catch ex As Exception
                Throw New Exception("IsometricScaling.RevertNordEst: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Fixes the Apply-side factors for the whole operation, one axis at a time. If the cache
        ''' holds a value, the ByRef argument is overwritten with it; otherwise the argument's value
        ''' is stored. For example, the first shape computes 1.2 and 1.5 and stores them, and a
        ''' second shape that computes 1.1 and 2.0 leaves this method with 1.2 and 1.5.
        ''' </summary>
        Private Sub CheckGlobalScale(ByRef piScaleFactorX As Single, ByRef piScaleFactorY As Single)
            Try
                ' X and Y are checked separately. The shown callers fill both on the same first
                ' call, so the two caches become set together.
                If mGlobalScaleX.HasValue Then
                    piScaleFactorX = mGlobalScaleX.Value
                Else
                    mGlobalScaleX = piScaleFactorX
                End If

                If mGlobalScaleY.HasValue Then
                    piScaleFactorY = mGlobalScaleY.Value
                Else
                    mGlobalScaleY = piScaleFactorY
                End If
            Catch ex As Exception
                Throw New Exception("IsometricScaling.CheckGlobalScale: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Same first-value-wins rule for the Revert-side methods, on their own pair of caches. In
        ''' this class only the parameterized constructor clears them.
        ''' </summary>
        Private Sub CheckGlobalScaleRevert(ByRef piScaleFactorX As Single, ByRef piScaleFactorY As Single)
            Try
                If mGlobalScaleRevertX.HasValue Then
                    piScaleFactorX = mGlobalScaleRevertX.Value
                Else
                    mGlobalScaleRevertX = piScaleFactorX
                End If

                If mGlobalScaleRevertY.HasValue Then
                    piScaleFactorY = mGlobalScaleRevertY.Value
                Else
                    mGlobalScaleRevertY = piScaleFactorY
                End If
            Catch ex As Exception
                Throw New Exception("IsometricScaling.CheckGlobalScaleRevert: " & ex.Message)
            End Try
        End Sub
    End Class

End Namespace

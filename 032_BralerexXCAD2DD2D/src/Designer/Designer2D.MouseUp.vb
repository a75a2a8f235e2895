' Completes the mouse gesture in progress on the drawing surface when a button is released: it
' ends a pan, records a stored click, or commits the edit in progress in Design mode. The choice
' depends on two pieces of shared state: mCurrentDesignerMode picks the mode, and in Design mode
' mStatus picks the gesture. Ruler objects convert pixel positions to real drawing units. Each
' committed edit is wrapped in a transformation and a DrawingAction and passed to DoAction. Most
' branches then put mStatus back to Normal, so the next press starts clean. Listeners learn of the
' result through events such as eActionDoneMouseUp, eSelected and eMouseUp, and the control is
' repainted at the end.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.Entities.Messages.ErrorHelpers
Imports Bralerex.XCAD2D.D2D.Groups
Imports Bralerex.XCAD2D.D2D.Types
Imports BRALEREX_WARE.LAYOUT
Imports WW.Cad.Collections.Generic
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities

Namespace Designer

    Partial Public Class Designer2D
        Inherits UserControl

        ''' <summary>
        ''' Handles picMain.MouseUp and dispatches on mCurrentDesignerMode first, then on mStatus in
        ''' Design mode. Pixel positions become real units by subtracting the ruler's StartPoint and
        ''' passing the result to GetRealDimension. That gives the distance from the drawing origin
        ''' rather than from the control's edge.
        ''' </summary>
        Private Sub picMain_MouseUp( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picMain.MouseUp

            ' An exception from any branch goes to DisplayException instead of reaching the
            ' caller. Me.Refresh is inside the Try block, so a failed branch also skips the
            ' repaint.
            Try

                ' Keeps the status in force during the gesture, because the branches below set
                ' mStatus back to Normal before they finish.
                mLastStatus = mStatus

                Select Case mCurrentDesignerMode

                    ' A zoom gesture needs no work on button release, so this mode falls straight
                    ' through to the repaint.
                    Case nmDesignerMode.Zoom

                    Case nmDesignerMode.Pan
                        ' Only the left button moves the view. Releasing any other button in Pan
                        ' mode changes nothing but still repaints.
                        If e.Button = Windows.Forms.MouseButtons.Left Then
                            'Muovo il designer 

                            'Recupero le variazioni in coordinate reali
                            Dim _currentPanX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                            ' Both values are the release point in real units, measured from the
                            ' drawing origin under the current ruler offsets. Subtracting
                            ' mStartPanX and mStartPanY gives the drag distance, which is then
                            ' added to the stored top-left of the view.
                            Dim _currentPanY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)

                            'Mi ricavo la differenza
                            Dim _diffX As Single = _currentPanX - mStartPanX
                            Dim _diffY As Single = _currentPanY - mStartPanY

                            'Mi ricavo le coordinate del nuovo top left
                            _currentPanX = mTopLeftPanX + _diffX
                            _currentPanY = mTopLeftPanY + _diffY

                            'Esco se raggiungo i bordi
                            If _currentPanX < 0 Then
                                ' A negative top-left is not clamped to zero but pushed fully to
                                ' the negative margin. For example, if MarginX converts to 5 real
                                ' units, a computed top-left of -2 becomes -5, so the blank margin
                                ' to the left of the paper is shown.
                                _currentPanX = -rbHorizontal.GetRealDimension(mDefaultConfiguration.MarginX)
                            ElseIf _currentPanX > mPaperWidth + rbHorizontal.GetRealDimension(mDefaultConfiguration.MarginX) - rbVertical.GetRealDimension(picMain.Width) Then
                                ' The upper limit is the paper width plus the margin, minus the
                                ' visible width in real units. For example, paper 210, margin 5
                                ' and a visible width of 100 give a limit of 115, so the right
                                ' edge of the view sits on the margin past the paper.
                                _currentPanX = mPaperWidth + rbHorizontal.GetRealDimension(mDefaultConfiguration.MarginX) - rbVertical.GetRealDimension(picMain.Width)
                            End If

                            If _currentPanY < 0 Then
                                ' The vertical axis uses the same rule. A negative top gives the
                                ' negative Y margin, and the paper height plus the margin, minus
                                ' the visible height, is the largest top allowed.
                                _currentPanY = -rbVertical.GetRealDimension(mDefaultConfiguration.MarginY)
                            ElseIf _currentPanY > mPaperHeight + rbVertical.GetRealDimension(mDefaultConfiguration.MarginY) - rbVertical.GetRealDimension(picMain.Height) Then
                                _currentPanY = mPaperHeight + rbVertical.GetRealDimension(mDefaultConfiguration.MarginY) - rbVertical.GetRealDimension(picMain.Height)
                            End If


                            'Resetto l'origine dei righelli
                            rbHorizontal.StartPoint = CInt(-rbHorizontal.GetVirtualDimension(_currentPanX))
                            ' The ruler origin is set to the negated pixel size of the new
                            ' top-left. This makes the real top-left coordinate map to pixel 0 on
                            ' both rulers, and every later conversion in the control uses these
                            ' offsets.
                            rbVertical.StartPoint = CInt(-rbVertical.GetVirtualDimension(_currentPanY))

                            ' Runs after both ruler origins are updated, so the scroll bars are
                            ' synced with the new view position.
                            AdjustScrollBar()

                        End If

                    ' Each button release in this mode records one point. The stored-click lists
                    ' grow in step, and listeners get the same argument object that was stored.
                    Case nmDesignerMode.StoringClick

                        ' Wraps the raw event with its position in real units, and that position
                        ' is the same one given to the D2DPoint.
                        Dim _ds As New D2DMouseEventArgs(e, rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint), rbHorizontal.GetRealDimension(e.Y - rbVertical.StartPoint))
                        ' Each stored point gets its own Clone of mPatternStoreClick rather than
                        ' the shared pattern object.
                        Dim _point As New D2DPoint(_ds.RealX, _ds.RealY, DirectCast(mPatternStoreClick.Clone, DesignPattern))
                        mCollectionStorePointClick.Add(_point)
                        ' Both lists are appended in the same order, so index i in
                        ' mCollectionStorePointClick and in mCollectionStoreClick refers to the
                        ' same release.
                        mCollectionStoreClick.Add(_ds)
                        If e.Button = Windows.Forms.MouseButtons.Right Then
                            ' A right-button release still adds its point before storing stops, so
                            ' the last point of a sequence is the right-click position.
                            StopStoreClick() 'Ho concluso la digitazione dei punti
                        End If
                        ' Raised after StopStoreClick on a right-button release, so a handler
                        ' already sees storing as finished when it gets the last point.
                        RaiseEvent eStoreClick(_ds)


                    ' In Design mode, mStatus decides which gesture to commit. Every path except
                    ' the Deforming early return then clears cloned shapes and raises eMouseUp.
                    Case nmDesignerMode.Design

                        ' Each branch that commits or cancels a gesture sets mStatus back to
                        ' Normal. Normal needs no work here.
                        Select Case mStatus

                            ' A release with no gesture in progress changes nothing here, but it
                            ' still reaches ClearClonedShape and eMouseUp below.
                            Case nmDesigner2DStatus.Normal


                            ' Each of the eight stretch handles shares this body. Only the handle
                            ' point that supplies the start position differs, and mStatus tells
                            ' IsometricScaling which handle was dragged.
                            Case nmDesigner2DStatus.StretchingNordOvest
                                Dim _startPointX As Single = mSelectionShape.StretchNordOvestPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchNordOvestPoint.Y
                                ' Despite their names, _deltaX and _deltaY hold the absolute
                                ' release position in real units, not a difference from the
                                ' handle.
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                ' GetIsometricTempShape supplies the selection's temporary shape
                                ' as built during the drag. FixCenterPoint is passed as the anchor
                                ' that the scaling works from.
                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                ' The selected shapes are added to the action before DoAction, so
                                ' the scaling applies to them.
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                ' Status goes back to Normal only after DoAction.
                                ' mFlagResetCenterSelection then asks for the selection centre to
                                ' be recomputed, and CheckSelection runs before listeners are told
                                ' through eActionDoneMouseUp.
                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)

                            ' Like the north-west handle, this case raises eActionDoneMouseUp.
                            Case nmDesigner2DStatus.StretchingNord
                                ' Same sequence as the north-west case, starting from the north
                                ' handle.
                                Dim _startPointX As Single = mSelectionShape.StretchNordPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchNordPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)

                            Case nmDesigner2DStatus.StretchingNordEst
                                ' Same sequence, starting from the north-east handle.
                                Dim _startPointX As Single = mSelectionShape.StretchNordEstPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchNordEstPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)

                            Case nmDesigner2DStatus.StretchingOvest
                                ' Same sequence, starting from the west handle.
                                Dim _startPointX As Single = mSelectionShape.StretchOvestPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchOvestPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()

                                RaiseEvent eActionDoneMouseUp(_d)

                            ' Commits a drag of the selection's centre point alone. No shape is
                            ' moved, only the pivot that later rotations use.
                            Case nmDesigner2DStatus.MovingCenter
                                ' The drag distance is the pixel difference from the press point,
                                ' converted to real units. For example, with one real unit per 2
                                ' pixels, a 40-pixel move to the right gives DeltaX 20.
                                mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
                                mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
                                Dim mSnapArgs As New Entities.SnapArgs
                                mSnapArgs.HorizontalSnap = mHorizontalSnap
                                mSnapArgs.VerticalSnap = mVerticalSnap
                                mSnapArgs.GridStartX = mGridStartX
                                mSnapArgs.GridStartY = mGridStartY
                                ' When the grid is hidden, snapping is turned off with -1 snap
                                ' steps and a zero grid origin. When the grid is shown, the grid's
                                ' own steps and origin are used. The final values depend on this
                                ' switch.
                                If mShowGrid = False Then
                                    mSnapArgs.HorizontalSnap = -1
                                    mSnapArgs.VerticalSnap = -1
                                    mSnapArgs.GridStartX = 0
                                    mSnapArgs.GridStartY = 0
                                Else
                                    mSnapArgs.HorizontalSnap = mHorizontalSnap
                                    mSnapArgs.VerticalSnap = mVerticalSnap
                                    mSnapArgs.GridStartX = mGridStartX
                                    mSnapArgs.GridStartY = mGridStartY
                                End If
                                ' Magnetic guide lines and the magnetic zone take part in snapping
                                ' whether or not the grid is shown.
                                mSnapArgs.LineInfo = mMagneticLines.GetLineInfo
                                mSnapArgs.PaperHeight = mPaperHeight
                                mSnapArgs.PaperWidth = mPaperWidth
                                ' The snap start is the press point in real units, measured from
                                ' the drawing origin, so snapping can work on the absolute drop
                                ' position.
                                mSnapArgs.StartX = rbHorizontal.GetRealDimension(mTempTransformation.StartPoint.X - rbHorizontal.StartPoint)
                                mSnapArgs.StartY = rbVertical.GetRealDimension(mTempTransformation.StartPoint.Y - rbVertical.StartPoint)
                                mSnapArgs.MagneticZone = mMagneticZone
                                ' The Translation gets its own Clone of mTempTransformation,
                                ' together with mStatus and mDeformingFree.
                                Dim _t As New Entities.Translation(DirectCast(mTempTransformation.Clone, BaseTransformation), mStatus, mDeformingFree, mSnapArgs)
                                Dim _d As New Entities.DrawingAction(DirectCast(_t, Entities.BaseTransformation))
                                ' Only the selection's CenterPoint goes into the action, so no
                                ' shape geometry changes here.
                                _d.BaseShapes.Add(mSelectionShape.CenterPoint)
                                mStatus = nmDesigner2DStatus.Normal
                                ' DoAction gets False as its second argument here, unlike the
                                ' other branches in this handler.
                                DoAction(_d, False)
                                'Applico il cambiamento di rotazione 
                                mFlagResetCenterSelection = False
                                ' With exactly one shape selected, that shape's own rotation
                                ' centre is moved to the new point. With several or none selected,
                                ' only the selection's centre changes.
                                If GetSelectedShape.Count = 1 Then
                                    GetSelectedShape.SetCenterRotationPoint(mSelectionShape.CenterPoint.X, mSelectionShape.CenterPoint.Y)
                                End If

                            ' Ends dragging a magnetic guide line. The line takes the release
                            ' position, or it is removed when dropped outside the paper.
                            Case nmDesigner2DStatus.MovingMagnetic
                                Dim _mX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _mY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                ' The line being dragged is looked up by the id held in
                                ' SelectedLine.
                                Dim _magLine As MagneticLine = mMagneticLines(mMagneticLines.SelectedLine)
                                If _magLine.LineType = nmMagneticLineType.Horizontal Then
                                    ' The bounds are strict. With a paper height of 297, a drop at
                                    ' Y 150 moves the line, while a drop at 0, at 297 or beyond
                                    ' removes it.
                                    If _mY > 0 And _mY < mPaperHeight Then
                                        _magLine.Value = _mY
                                    Else
                                        mMagneticLines.RemoveLine(_magLine.Id)
                                    End If
                                ElseIf _magLine.LineType = nmMagneticLineType.Vertical Then
                                    ' Vertical lines use the same rule against the paper width on
                                    ' the X axis. A line with any other LineType is neither moved
                                    ' nor removed.
                                    If _mX > 0 And _mX < PaperWidth Then
                                        _magLine.Value = _mX
                                    Else
                                        mMagneticLines.RemoveLine(_magLine.Id)
                                    End If
                                End If
                                mStatus = nmDesigner2DStatus.Normal
                                ' Clearing SelectedLine means no line is marked as dragged at the
                                ' next press.
                                mMagneticLines.SelectedLine = ""

                            Case nmDesigner2DStatus.StretchingEst
                                ' Same sequence, starting from the east handle.
                                Dim _startPointX As Single = mSelectionShape.StretchEstPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchEstPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()

                                RaiseEvent eActionDoneMouseUp(_d)
                            Case nmDesigner2DStatus.StretchingSudOvest
                                ' Same sequence, starting from the south-west handle.
                                Dim _startPointX As Single = mSelectionShape.StretchSudOvestPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchSudOvestPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)

                            Case nmDesigner2DStatus.StretchingSud
                                ' Same sequence, starting from the south handle.
                                Dim _startPointX As Single = mSelectionShape.StretchSudPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchSudPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)
                            Case nmDesigner2DStatus.StretchingSudEst
                                ' Same sequence, starting from the south-east handle.
                                Dim _startPointX As Single = mSelectionShape.StretchSudEstPoint.X
                                Dim _startPointY As Single = mSelectionShape.StretchSudEstPoint.Y
                                Dim _deltaX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _deltaY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
                                Dim _mFixCenterPointX As Single = mSelectionShape.FixCenterPoint.X
                                Dim _mFixCenterPointY As Single = mSelectionShape.FixCenterPoint.Y

                                Dim _d As New IsometricScaling(_startPointX, _startPointY, _deltaX, _deltaY, _mFixCenterPointX, _mFixCenterPointY, mStatus, mSelectionShape.GetIsometricTempShape)
                                AddSelectedShapeToAction(_d)
                                DoAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                mFlagResetCenterSelection = True
                                CheckSelection()
                                RaiseEvent eActionDoneMouseUp(_d)

                            ' Rotates the selection by the angle the mouse swept around the
                            ' selection's CenterPoint, from the rotate handle to the release
                            ' point.
                            Case nmDesigner2DStatus.Rotating
                                Dim _startPointX As Single = mSelectionShape.CenterPoint.X
                                Dim _startPointY As Single = mSelectionShape.CenterPoint.Y
                                Dim _startPointRotate_X As Single = mSelectionShape.RotatePoint.X
                                Dim _startPointRotate_Y As Single = mSelectionShape.RotatePoint.Y

                                ' The release position is converted to real units, so both angles
                                ' are measured in the same space as CenterPoint and RotatePoint.
                                Dim _currentPointX As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
                                Dim _currentPointY As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)

                                ' Trovo l'angolo originale
                                Dim _startAngle As Single = CorrectAngle(GetAngle(New System.Drawing.PointF(_startPointRotate_X - _startPointX, _startPointRotate_Y - _startPointY)))
                                ' Both vectors start at CenterPoint, and the rotation amount is
                                ' the difference of their corrected angles. For example, a handle
                                ' at 30 and a release at 75 give 45, and a release at 10 gives
                                ' -20.
                                Dim _currentAngle As Single = CorrectAngle(GetAngle(New System.Drawing.PointF(_currentPointX - _startPointX, _currentPointY - _startPointY)))

                                ' The angle is measured around CenterPoint, but the rotation is
                                ' built around CenterRotatePointX and CenterRotatePointY.
                                ' mSnapAngle is passed to the transformation along with the angle.
                                Dim r As New Entities.RotationFromPoint(_currentAngle - _startAngle, mSelectionShape.CenterRotatePointX, mSelectionShape.CenterRotatePointY, mStatus, mSnapAngle)
                                Dim _d As New Entities.DrawingAction(DirectCast(r, Entities.BaseTransformation))

                                AddSelectedShapeToAction(_d)
                                ' The selection shape itself is transformed before DoAction, so
                                ' its handles follow the rotated shapes.
                                mSelectionShape.ApplyTransformation(r)
                                mStatus = nmDesigner2DStatus.Normal

                                DoAction(_d)
                                ' Stays False so the rotation pivot remains where it was for the
                                ' next rotation.
                                mFlagResetCenterSelection = False
                                RaiseEvent eActionDoneMouseUp(_d)

                            ' Completes a press on one of the selection shape's own buttons,
                            ' hit-tested again at the release position.
                            Case nmDesigner2DStatus.PressingButton
                                If mSelectionShape.Visible = True Then
                                    ' Hit-tests the release position against the selection shape.
                                    ' A result that is Nothing, or that is not a button, leaves
                                    ' shapes and groups unchanged.
                                    Dim _isClickingOnButton As SelectedObjectEventArgs = mSelectionShape.GetMouseMoving(mGraphics, e.X, e.Y)
                                    If _isClickingOnButton IsNot Nothing Then
                                        Select Case _isClickingOnButton.ObjectType
                                            Case SelectedObjectEventArgs.nmObjectType.Button
                                                Select Case _isClickingOnButton.ObjectGuid
                                                    Case "GROUP"
                                                        ' Groups the current selection under a new Guid
                                                        ' string, so each grouping gets a fresh id.
                                                        AddGroup(System.Guid.NewGuid.ToString, GetSelectedShape())
                                                    Case "UNGROUP"
                                                        With GetSelectedShape()
                                                            ' The guard avoids indexing an empty selection. The
                                                            ' group removed is the last group id recorded on the
                                                            ' first selected shape.
                                                            If .Count > 0 Then
                                                                RemoveGroup(.Item(0).GroupIdReferences.LastItem)
                                                            End If
                                                        End With
                                                End Select
                                        End Select
                                    End If
                                End If
                                ' Whatever was hit, the press ends with a request to recompute the
                                ' selection centre and a return to Normal.
                                mFlagResetCenterSelection = True
                                mStatus = nmDesigner2DStatus.Normal

                            ' Ends dragging a single point of a shape. Depending on
                            ' mDeformingFree, the action carries either that one point or every
                            ' point of the shape that owns it.
                            Case nmDesigner2DStatus.Deforming
                                mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
                                mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
                                ' A release at the press position counts as a click, not a
                                ' deformation. Bounds are refreshed and eMouseUp is raised, and no
                                ' action is built.
                                If mTempTransformation.DeltaX = 0 And mTempTransformation.DeltaY = 0 Then
                                    mStatus = nmDesigner2DStatus.Normal
                                    GetSelectedShape.RecalculateBound()
                                    mFlagResetCenterSelection = True
                                    Dim _dsUp As New D2DMouseEventArgs(e, rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint), rbHorizontal.GetRealDimension(e.Y - rbVertical.StartPoint))
                                    RaiseEvent eMouseUp(sender, _dsUp)
                                    ' Returning here skips ClearClonedShape and Me.Refresh at the
                                    ' end of the handler.
                                    Exit Sub
                                End If
                                ' The grid settings are chosen as in the centre-move case, and the
                                ' paper, press position and magnetic lines are added for snapping.
                                Dim mSnapArgs As New Entities.SnapArgs
                                If mShowGrid = False Then
                                    mSnapArgs.HorizontalSnap = -1
                                    mSnapArgs.VerticalSnap = -1
                                    mSnapArgs.GridStartX = 0
                                    mSnapArgs.GridStartY = 0
                                Else
                                    mSnapArgs.HorizontalSnap = mHorizontalSnap
                                    mSnapArgs.VerticalSnap = mVerticalSnap
                                    mSnapArgs.GridStartX = mGridStartX
                                    mSnapArgs.GridStartY = mGridStartY
                                End If
                                mSnapArgs.PaperHeight = mPaperHeight
                                mSnapArgs.PaperWidth = mPaperWidth
                                mSnapArgs.StartX = rbHorizontal.GetRealDimension(mTempTransformation.StartPoint.X - rbHorizontal.StartPoint)
                                mSnapArgs.StartY = rbVertical.GetRealDimension(mTempTransformation.StartPoint.Y - rbVertical.StartPoint)
                                mSnapArgs.LineInfo = mMagneticLines.GetLineInfo
                                mSnapArgs.MagneticZone = mMagneticZone
                                ' The Translation gets its own Clone of mTempTransformation, with
                                ' mDeformingFree, so it knows whether a single point or a whole
                                ' shape is being moved.
                                Dim _t As New Entities.Translation(DirectCast(mTempTransformation.Clone, BaseTransformation), mStatus, mDeformingFree, mSnapArgs)
                                Dim _d As New Entities.DrawingAction(DirectCast(_t, Entities.BaseTransformation))
                                ' The deforming shape ids, the point number, the shape number and
                                ' the raw pixel release position travel with the action for the
                                ' handlers of eSnapDone and eActionDoneMouseUp.
                                _d.CurrendDeformingShapeID = mCurrendDeformingShapeID
                                _d.DeformingPointNumber = mCurrentDeformingPointNumber
                                _d.DeformingShapeNumber = mCurrentDeformingShapeNumber
                                _d.X = e.X
                                _d.Y = e.Y
                                'Applico il cambiamento delle coordinate dei punti
                                If mDeformingFree = True Then
                                    Dim mBaseShape As Entities.D2DShapeBase = Nothing
                                    Dim mIndex As Integer = 0
                                    ' Layers are searched in order, and the loop stops at the
                                    ' first layer that returns a match for mCurrentDeformingPoint.
                                    While mLayers.Count > mIndex And mBaseShape Is Nothing
                                        mBaseShape = mLayers(mIndex).Item(mCurrentDeformingPoint)
                                        mIndex += 1
                                    End While
                                    If mBaseShape Is Nothing Then
                                        ' The exception is caught by this handler's Catch and
                                        ' shown through DisplayException. mStatus keeps its value
                                        ' because the reset comes later.
                                        Throw New Exception("Item " & mCurrentDeformingPoint & " not found")
                                    Else
                                        ' The dragged point is also added to the snap arguments'
                                        ' MagneticPoints, next to its place in the action.
                                        mSnapArgs.MagneticPoints.Add(mBaseShape)
                                        _d.BaseShapes.Add(mBaseShape)  'Punto deformato
                                    End If
                                Else
                                    Dim mBaseShape As Entities.Shape = Nothing
                                    Dim mIndex As Integer = 0
                                    While mLayers.Count > mIndex And mBaseShape Is Nothing
                                        ' GetShapeByBaseShape finds the shape that holds the
                                        ' dragged point, again taking the first layer that
                                        ' matches.
                                        mBaseShape = mLayers(mIndex).GetShapeByBaseShape(mCurrentDeformingPoint)
                                        mIndex += 1
                                    End While
                                    If mBaseShape Is Nothing Then
                                        Throw New Exception("Item " & mCurrentDeformingPoint & " not found")
                                    Else
                                        ' Each point of the owning shape is added in index order,
                                        ' so the whole shape is translated as one.
                                        For j As Integer = 0 To mBaseShape.BaseShapes.Count - 1
                                            _d.BaseShapes.Add(mBaseShape.BaseShapes.Item(j))  'Punto deformato
                                        Next
                                    End If
                                End If
                                mStatus = nmDesigner2DStatus.Normal

                                ' Runs after mStatus is back to Normal. Bounds are recalculated
                                ' afterwards because the points have moved.
                                DoAction(_d)
                                GetSelectedShape.RecalculateBound()
                                mFlagResetCenterSelection = True

                                ' After DoAction has run, the action's transformation deltas are
                                ' overwritten with mTempTransformation's values. Listeners of
                                ' eSnapDone and eActionDoneMouseUp see these values.
                                _d.Transformation.DeltaX = mTempTransformation.DeltaX
                                _d.Transformation.DeltaY = mTempTransformation.DeltaY

                                ' eSnapDone is raised once for each id in CurrendDeformingShapeID
                                ' that does not end in "_CLONED". No event is raised for cloned
                                ' ids.
                                If l_AttivaSnapSuDeforming Then
                                    For Each _shapeID As String In _d.CurrendDeformingShapeID
                                        If Not _shapeID.EndsWith("_CLONED") Then
                                            _d.DeformingPointNumber = mCurrentDeformingPointNumber
                                            _d.DeformingShapeNumber = mCurrentDeformingShapeNumber

                                            RaiseEvent eSnapDone(sender, _d)
                                        End If
                                    Next
                                End If

                                RaiseEvent eActionDoneMouseUp(_d)

                            ' Commits a drag of the whole selection. Axis locks, a fixed-radius
                            ' mode and clone locks can change the drag distance before it is
                            ' applied.
                            Case nmDesigner2DStatus.Moving
                                ' TraslaSoloInX zeroes the vertical component and TraslaSoloInY
                                ' zeroes the horizontal one. With both set, the move becomes (0,
                                ' 0).
                                If TraslaSoloInX Then
                                    mTempTransformation.DeltaY = 0
                                Else
                                    mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
                                End If
                                If TraslaSoloInY Then
                                    mTempTransformation.DeltaX = 0
                                Else
                                    mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
                                End If

                                ' TraslaSoloInR recomputes both components from the raw drag,
                                ' overriding the axis locks above. The result always has length
                                ' TraslaSoloInR_Raggio.
                                If TraslaSoloInR Then

                                    mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
                                    mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
                                    ' A component under 0.001 counts as zero. With radius 10, a
                                    ' purely vertical drag gives (0, -10) whatever its direction,
                                    ' and a purely horizontal drag gives (-10, 0).
                                    If Math.Abs(mTempTransformation.DeltaX) < 0.001 Then
                                        mTempTransformation.DeltaX = 0
                                        mTempTransformation.DeltaY = -CInt(TraslaSoloInR_Raggio)

                                    ElseIf Math.Abs(mTempTransformation.DeltaY) < 0.001 Then
                                        mTempTransformation.DeltaY = 0
                                        mTempTransformation.DeltaX = -CInt(TraslaSoloInR_Raggio)
                                    Else
                                        ' Atan2 keeps the quadrant. Example with radius 10: a drag
                                        ' of (3, 4) gives DeltaX -6 and DeltaY -8, and a drag of
                                        ' (-3, 4) gives DeltaX +6 and DeltaY -8.
                                        Dim _angoloRad As Single = Math.Atan2(mTempTransformation.DeltaY, mTempTransformation.DeltaX)
                                        mTempTransformation.DeltaX = -CInt(TraslaSoloInR_Raggio) * Math.Cos(_angoloRad)
                                        mTempTransformation.DeltaY = -CInt(TraslaSoloInR_Raggio) * Math.Sin(_angoloRad)

                                    End If

                                End If
                                ' The deltas have already been computed from the old StartPoint.
                                ' Only after that is StartPoint replaced with mLastMousePoint, and
                                ' the snap start below uses this new value.
                                mTempTransformation.StartPoint = mLastMousePoint
                                ' The lock applies only when exactly one shape is selected and its
                                ' id ends in "_CLONED". A wider selection still moves.
                                If NonSpostareShapeClonate Then
                                    With GetSelectedShape()
                                        If .Count = 1 Then
                                            If .Item(0).Id.EndsWith("_CLONED") Then
                                                mTempTransformation.DeltaX = 0
                                                mTempTransformation.DeltaY = 0
                                            End If
                                        End If
                                    End With
                                End If



                                ' The opposite lock: a single selected shape whose id does not end
                                ' in "_CLONED" stays in place.
                                If NonSpostareShapeNonClonate Then
                                    With GetSelectedShape()
                                        If .Count = 1 Then
                                            If Not .Item(0).Id.EndsWith("_CLONED") Then
                                                mTempTransformation.DeltaX = 0
                                                mTempTransformation.DeltaY = 0
                                            End If
                                        End If
                                    End With
                                End If

                                ' The grid settings follow the same rule as the other branches: -1
                                ' steps and a zero origin when the grid is hidden.
                                Dim mSnapArgs As New Entities.SnapArgs
                                If mShowGrid = False Then
                                    mSnapArgs.HorizontalSnap = -1
                                    mSnapArgs.VerticalSnap = -1
                                    mSnapArgs.GridStartX = 0
                                    mSnapArgs.GridStartY = 0
                                Else
                                    mSnapArgs.HorizontalSnap = mHorizontalSnap
                                    mSnapArgs.VerticalSnap = mVerticalSnap
                                    mSnapArgs.GridStartX = mGridStartX
                                    mSnapArgs.GridStartY = mGridStartY
                                End If
                                mSnapArgs.PaperHeight = mPaperHeight
                                mSnapArgs.PaperWidth = mPaperWidth
                                mSnapArgs.StartX = rbHorizontal.GetRealDimension(mTempTransformation.StartPoint.X - rbHorizontal.StartPoint)
                                mSnapArgs.StartY = rbVertical.GetRealDimension(mTempTransformation.StartPoint.Y - rbVertical.StartPoint)
                                mSnapArgs.LineInfo = mMagneticLines.GetLineInfo
                                mSnapArgs.MagneticZone = mMagneticZone
                                ' The selected shapes supply the magnetic points used in snapping.
                                mSnapArgs.MagneticPoints = GetSelectedShape.GetMagneticPoints
                                ' True is passed where the other branches pass mDeformingFree.
                                Dim _t As New Entities.Translation(DirectCast(mTempTransformation.Clone, BaseTransformation), mStatus, True, mSnapArgs)
                                ' The translation is applied to the selection's CenterPoint here,
                                ' so the pivot moves along with the shapes.
                                _t.Apply(mSelectionShape.CenterPoint)
                                Dim _d As New Entities.DrawingAction(DirectCast(_t, Entities.BaseTransformation))

                                _d.X = e.X
                                _d.Y = e.Y
                                ' Only the pixel release position and the deforming shape ids are
                                ' copied onto this action, unlike the Deforming branch.
                                _d.CurrendDeformingShapeID = mCurrendDeformingShapeID

                                ' The selected shapes are added before DoAction, so the
                                ' translation applies to all of them.
                                AddSelectedShapeToAction(_d)

                                mStatus = nmDesigner2DStatus.Normal
                                DoAction(_d)

                                RaiseEvent eActionDoneMouseUp(_d)
                            ' Ends a click or a drag rectangle and updates which shapes and groups
                            ' are selected. A click pass and a rectangle pass run separately, each
                            ' skipped by its own flag.
                            Case nmDesigner2DStatus.Selecting
                                ' The press and current corners are converted from pixels to real
                                ' units, measured from the rulers' origins, and stored as whole
                                ' numbers.
                                Dim _rx1 As Integer = mDLGetRealDimension(mSelectingStartX - rbHorizontal.StartPoint)
                                Dim _ry1 As Integer = mDLGetRealDimension(mSelectingStartY - rbVertical.StartPoint)
                                Dim _rx2 As Integer = mDLGetRealDimension(mSelectingCurrentX - rbHorizontal.StartPoint)
                                Dim _ry2 As Integer = mDLGetRealDimension(mSelectingCurrentY - rbVertical.StartPoint)
                                Dim _w As Integer = Math.Abs(_rx1 - _rx2)
                                Dim _h As Integer = Math.Abs(_ry1 - _ry2)
                                Dim _isAllInRegion As Boolean
                                Dim _selectionRectRegion As Region
                                ' Drag direction decides the test. A drag from X 10 to 50 selects
                                ' only shapes fully inside the rectangle. A drag from 50 to 10, or
                                ' one that does not move on X, selects shapes that touch it.
                                If _rx1 < _rx2 Then
                                    _isAllInRegion = True
                                    If _ry1 < _ry2 Then
                                        Dim _rect As New Rectangle(_rx1, _ry1, _w, _h)
                                        _selectionRectRegion = New Region(New Rectangle(_rx1, _ry1, _w, _h))
                                    Else
                                        Dim _rect As New Rectangle(_rx1, _ry2, _w, _h)
                                        _selectionRectRegion = New Region(New Rectangle(_rx1, _ry2, _w, _h))
                                    End If
                                Else
                                    _isAllInRegion = False
                                    If _ry1 < _ry2 Then
                                        Dim _rect As New Rectangle(_rx2, _ry1, _w, _h)
                                        _selectionRectRegion = New Region(New Rectangle(_rx2, _ry1, _w, _h))
                                    Else
                                        Dim _rect As New Rectangle(_rx2, _ry2, _w, _h)
                                        _selectionRectRegion = New Region(New Rectangle(_rx2, _ry2, _w, _h))
                                    End If
                                End If

                                ' Click pass: each visible, non-passive shape on a visible layer
                                ' whose hit test reports the release point is selected, or toggled
                                ' when Ctrl is held.
                                If mNonRaggruppareShapeByClick = False Then
                                    For Each _layer As Layer In mLayers
                                        If _layer.Visible = True Then
                                            If _layer.Shapes.Count > 0 Then
                                                For Each _sh As Shape In _layer.Shapes
                                                    If _sh.Visible = True And _sh.Passive = False Then
                                                        ' The hit test uses the raw pixel position e.X, e.Y,
                                                        ' while the rectangle pass works in real units.
                                                        Dim _nonNeInteresa As SelectedObjectEventArgs = _sh.GetMouseMoving(mGraphics, e.X, e.Y)
                                                        If _nonNeInteresa IsNot Nothing Then
                                                            ' Without Ctrl the shape is only added to the
                                                            ' selection. The first shape to be selected becomes
                                                            ' the anchor in mFlagFirstSelectedShape, and that
                                                            ' change requests a centre reset.
                                                            If Not mControlPressed Then
                                                                _sh.Selected = True
                                                                GetSelectedShape.GetCenterRotationPoint(mSelectionShape.CenterPoint, mFlagFirstSelectedShape)
                                                                If mFlagFirstSelectedShape = "" Then
                                                                    mFlagFirstSelectedShape = _sh.Id
                                                                    mFlagResetCenterSelection = True
                                                                End If
                                                                ' Every group the shape belongs to is marked
                                                                ' selected, and ApplySelection(mLayers) then applies
                                                                ' the group's selection to the layers.
                                                                If _sh.GroupIdReferences.Count <> 0 Then
                                                                    For i As Integer = 0 To _sh.GroupIdReferences.Count - 1
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected = True
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).ApplySelection(mLayers)
                                                                    Next
                                                                End If
                                                            Else
                                                                ' With Ctrl held the shape's state is flipped. A
                                                                ' shape newly selected becomes the anchor if none is
                                                                ' set, and the centre is recomputed from the anchor.
                                                                _sh.Selected = Not _sh.Selected
                                                                If _sh.Selected = True Then
                                                                    If mFlagFirstSelectedShape = "" Then
                                                                        mFlagFirstSelectedShape = _sh.Id
                                                                        mFlagResetCenterSelection = True
                                                                    End If
                                                                    GetSelectedShape.GetCenterRotationPoint(mSelectionShape.CenterPoint, mFlagFirstSelectedShape)
                                                                Else
                                                                    ' Deselecting the anchor clears it, with the ids
                                                                    ' compared case-insensitively, so the next shape
                                                                    ' selected becomes the anchor.
                                                                    If _sh.Id.ToUpper = mFlagFirstSelectedShape.ToUpper Then
                                                                        mFlagFirstSelectedShape = ""
                                                                        mFlagResetCenterSelection = True
                                                                    End If
                                                                End If
                                                                ' Under Ctrl each group of the shape is toggled too,
                                                                ' so a group selected before is deselected.
                                                                If _sh.GroupIdReferences.Count <> 0 Then
                                                                    For i As Integer = 0 To _sh.GroupIdReferences.Count - 1
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected = Not mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).ApplySelection(mLayers)
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If
                                ' Rectangle pass: each eligible shape is tested against the
                                ' region, by containment or by intersection as chosen above.
                                If mNonRaggruppareShapeByRectangle = False Then
                                    For Each _layer As Layer In mLayers
                                        If _layer.Visible = True Then
                                            If _layer.Shapes.Count > 0 Then
                                                Dim _appartiene As Boolean = False

                                                For Each _sh As Shape In _layer.Shapes
                                                    If _sh.Visible = True And _sh.Passive = False Then
                                                        ' A drag from right to left selects shapes that
                                                        ' merely intersect the region.
                                                        If _isAllInRegion = False Then
                                                            _appartiene = _sh.IsRegionIntersect(_selectionRectRegion, mGraphics)
                                                        Else
                                                            _appartiene = _sh.IsAllInRegion(_selectionRectRegion, mGraphics)
                                                        End If
                                                        If _appartiene = True Then
                                                            ' Without Ctrl the shape is selected, the anchor and
                                                            ' groups are handled as in the click pass, and
                                                            ' OnMouseSelectedObject reports it.
                                                            If Not mControlPressed Then
                                                                _sh.Selected = True
                                                                GetSelectedShape.GetCenterRotationPoint(mSelectionShape.CenterPoint, mFlagFirstSelectedShape)
                                                                If mFlagFirstSelectedShape = "" Then
                                                                    mFlagFirstSelectedShape = _sh.Id
                                                                    mFlagResetCenterSelection = True
                                                                End If
                                                                If _sh.GroupIdReferences.Count <> 0 Then
                                                                    For i As Integer = 0 To _sh.GroupIdReferences.Count - 1
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected = True
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).ApplySelection(mLayers)
                                                                    Next
                                                                End If
                                                                ' Only this rectangle pass reports selections
                                                                ' through OnMouseSelectedObject. The click pass does
                                                                ' not.
                                                                OnMouseSelectedObject(New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Shape, _sh.Id, _sh.Selected))

                                                            Else
                                                                ' Under Ctrl the state is flipped, so a shape that
                                                                ' was both clicked and enclosed is toggled once in
                                                                ' each pass.
                                                                _sh.Selected = Not _sh.Selected
                                                                If _sh.GroupIdReferences.Count <> 0 Then
                                                                    For i As Integer = 0 To _sh.GroupIdReferences.Count - 1
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected = Not mGroups.Item(_sh.GroupIdReferences.Item(i)).Selected
                                                                        mGroups.Item(_sh.GroupIdReferences.Item(i)).ApplySelection(mLayers)
                                                                    Next
                                                                End If
                                                                If _sh.Selected = True Then
                                                                    GetSelectedShape.GetCenterRotationPoint(mSelectionShape.CenterPoint, mFlagFirstSelectedShape)
                                                                    If mFlagFirstSelectedShape = "" Then
                                                                        mFlagFirstSelectedShape = _sh.Id
                                                                        mFlagResetCenterSelection = True
                                                                    End If
                                                                Else
                                                                    If _sh.Id.ToUpper = mFlagFirstSelectedShape.ToUpper Then
                                                                        mFlagFirstSelectedShape = ""
                                                                        mFlagResetCenterSelection = True
                                                                    End If
                                                                End If
                                                                ' The report is sent only when the shape ends up
                                                                ' selected. Deselections under Ctrl are not
                                                                ' reported.
                                                                If _sh.Selected = True Then
                                                                    OnMouseSelectedObject(New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Shape, _sh.Id, _sh.Selected))
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If

                                ' The region wraps an unmanaged handle, so it is disposed once
                                ' both passes have finished with it.
                                _selectionRectRegion.Dispose()

                                mStatus = nmDesigner2DStatus.Normal
                                ' eSelected is raised for every finished selection gesture, even
                                ' when nothing was hit.
                                RaiseEvent eSelected()
                                ' The rectangle is anchored at the top-left corner used for the
                                ' region, whatever the drag direction, with a positive
                                ' width and height.
                                RaiseEvent eRettangoloSelezioneTerminato(New Rectangle(Math.Min(_rx1, _rx2), Math.Min(_ry1, _ry2), _w, _h))
                        End Select

                        ' Runs after every Design-mode gesture except the Deforming click that
                        ' returned early.
                        ClearClonedShape()

                        ' In this handler, eMouseUp is raised from Design mode only, with the
                        ' release position in real units.
                        Dim _ds As New D2DMouseEventArgs(e, rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint), rbHorizontal.GetRealDimension(e.Y - rbVertical.StartPoint))
                        RaiseEvent eMouseUp(sender, _ds)

                End Select

                ' Repaints once for every mode, so the view reflects the committed change.
                Me.Refresh()

            Catch Ex As Exception

                ' Every exception from the branches above ends here, including a missing deforming
                ' point.
                DisplayException(Ex)

            End Try

        End Sub


    End Class

End Namespace

' Handles mouse movement over the drawing surface of the 2D designer, updating the cursor, hover
' feedback and the live preview of whatever edit is under way. Fixed screen zones (rulers,
' compass, bottom-right corner) are checked first and end the handler early. The rest branches on
' the designer mode and then on mStatus, which a press elsewhere sets and a release clears. Each
' drag state builds a transformation from the shared mTempTransformation, converted from pixels to
' real units through the rulers. It runs that transformation on cloned shapes via DoAction(…,
' False), then repaints and raises eMouseMove with ruler coordinates.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports Bralerex.XCAD2D.D2D.Shapes
Imports Bralerex.XCAD2D.D2D.Groups
Imports Bralerex.XCAD2D.D2D.Entities.SelectedObjectEventArgs

Namespace Designer
Partial Public Class Designer2D
	Inherits System.Windows.Forms.UserControl

    Private Sub picMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles picMain.MouseMove
        ' Any runtime error makes execution carry on with the next statement, so a failing step
        ' never stops the later ones, including the cursor assignment at the end.
        On Error Resume Next
        ' c collects the cursor chosen by the branches below and is applied once at the end; it
        ' starts as the designer's current cursor.
        Dim c As Cursor
        c = mCursoreCorrente
        mMouseX = e.X
        mMouseY = e.Y
		With Me
			' A point within mhRuler pixels of the top or left edge counts as over a ruler. The
			' hand cursor is set directly because the early exit skips the final cursor
			' assignment.
			If ShowRuler Then
				If e.Y < mhRuler OrElse e.X < mhRuler Then
					picMain.Cursor = Cursors.Hand
					SetToolTip("Clic per disegnare una linea guida")
					Exit Sub
				End If
			End If
			If pVisualizzaCompass Then
				If Not pRegioneCompass Is Nothing Then
					' The compass is hit-tested against its region rather than a rectangle, so
					' only points inside its drawn shape switch the cursor.
					If pRegioneCompass.IsVisible(e.X, e.Y) Then
						.picMain.Cursor = Cursors.Hand
						Exit Sub
					End If
				End If
			End If
			If Sostenibilita Then
				' Reserves a 160 by 70 pixel box in the bottom-right corner; on an 800 by 600
				' surface that is X above 640 and Y above 530.
				If e.X > (.picMain.Width - 160) AndAlso _
				e.Y > (.picMain.Height - 70) Then
					.picMain.Cursor = Cursors.Hand
					Exit Sub
				End If
			End If
			If ShowRuleLine Then
				'*** Visualizzazione doppia mira per il mouse
				rbHorizontal.RuleLinePoint = e.X
				rbVertical.RuleLinePoint = e.Y
				rbHorizontal.Refresh()
				rbVertical.Refresh()
			End If
			Select Case mCurrentDesignerMode
				Case nmDesignerMode.Design
					Select Case e.Button
						Case MouseButtons.Left
							'*** Ho premuto il pulsante sinistro del mouse
							mTempTransformation.DeltaX = e.Location.X - mTempTransformation.StartPoint.X
							mTempTransformation.DeltaY = e.Location.Y - mTempTransformation.StartPoint.Y
							CloneSelectedShape()

					End Select
					' The leave notification fires only when the previous move was over nothing
					' and no hover tooltip has been launched, so it is not repeated on every move
					' across empty space.
					If mLastPointHasToolTip = False Then
						If mToolTipOverLaunched = False Then
							OnMouseLeaveObject()
						End If
					End If
					Select Case mStatus
						Case nmDesigner2DStatus.Normal
							' Finds the snappable shape whose first ellipse centre is nearest the
							' mouse, comparing squared pixel distances. The 100000 start means
							' only centres within about 316 pixels can win.
							If l_AttivaSnapSuMouseMove Then
								Dim lSnapMin As Single
								lSnapMin = 100000
								Dim lX As Single
								Dim lY As Single
								Dim lD As Single
								For Each mLayer In LayerCollection
									If mLayer.Visible Then
										For Each mShape In mLayer.Shapes
											If mShape.Visible And mShape.Snappabile Then
												Dim lCenter As D2DPoint = mShape.BaseShapes.Ellipses(0).Center
												If lCenter IsNot Nothing Then
													lD = (e.X - lCenter.X) ^ 2 + (e.Y - lCenter.Y) ^ 2
													If lD < lSnapMin Then
														lSnapMin = lD
														lX = lCenter.X
														lY = lCenter.Y
													End If
												End If
											End If
										Next
									End If
								Next
								' l_SnapMin is compared with a squared distance. With the mouse at
								' (100, 100) and a centre at (110, 100), lD is 100, so a threshold
								' of 400 jumps the cursor to the centre, which acts as a 20 pixel
								' radius.
								If lSnapMin < l_SnapMin Then
									Cursor.Position = Me.PointToScreen(New Point(lX, lY))
								End If

							End If
							Dim lIsOverButtonsList As Boolean = False
							' The selection frame's handles are tested before any shape. Opposite
							' handles share a diagonal cursor, so north-west and south-east both
							' get the NWSE cursor.
							If mSelectionShape.Visible Then
								Dim mArgs As SelectedObjectEventArgs = _
								mSelectionShape.GetMouseMoving(mGraphics, e.X, e.Y)
								If mArgs IsNot Nothing Then
									Select Case mArgs.ObjectType
										Case nmObjectType.SelectionNordOvest
											c = mCursoreSizeNWSE
										Case nmObjectType.SelectionNord
											c = mCursoreSizeNS
										Case nmObjectType.SelectionNordEst
											c = mCursoreSizeNESW
										Case nmObjectType.SelectionOvest
											c = mCursoreSizeWE
										Case nmObjectType.SelectionCenter
											c = Me.mCursoreCross
										Case nmObjectType.SelectionEst
											c = Me.mCursoreSizeWE
										Case nmObjectType.SelectionSudOvest
											c = Me.mCursoreSizeNESW
										Case nmObjectType.SelectionSud
											c = Me.mCursoreSizeNS
										Case nmObjectType.SelectionSudEst
											c = Me.mCursoreSizeNWSE
										Case nmObjectType.SelectionRotate
											c = Me.mCursorePanSE
										Case nmObjectType.Button
											c = mCursoreHand
									End Select
									OnMouseEnterObject(mArgs)
									' Marks the point as hovered, which also skips the shape
									' hit-test below, so a handle always has priority over the
									' shapes beneath it.
									lIsOverButtonsList = True
								End If
							End If

							' Every shape under the mouse in every visible layer is pushed, and
							' lLastShape keeps the last one hit. Popping the stack therefore
							' yields that same last hit, and only it gets the enter notification.
							Dim lStack As New Generic.Stack(Of SelectedObjectEventArgs)
							Dim lLastShape As New Shape
							If Not lIsOverButtonsList Then
								For Each mLayer In mLayers
									If mLayer.Visible Then
										For Each mShape In mLayer.Shapes
											If mShape Is Nothing Then Continue For
											Dim mArgs As SelectedObjectEventArgs = _
											mShape.GetMouseMoving(mGraphics, e.X, e.Y)
											If Not mArgs Is Nothing Then
												lStack.Push(mArgs)
												lLastShape = mShape
											End If
										Next
									End If
								Next
							End If
							If lStack.Count > 0 Then
								' A passive shape still raises the enter notification but keeps
								' the current cursor instead of the hand.
								If Not lLastShape.Passive Then
									c = mCursoreHand
								End If
								OnMouseEnterObject(lStack.Pop)
								lIsOverButtonsList = True
								lStack.Clear()
							Else
								' Magnetic lines are tested only when no shape is under the mouse,
								' and the first line that reports a hit wins.
								For vIndex As Integer = 0 To mMagneticLines.Count - 1
									Dim mArgs As SelectedObjectEventArgs = _
									mMagneticLines(vIndex).GetMouseMoving(mGraphics, e.X, e.Y)
									If Not mArgs Is Nothing Then
										c = mCursoreHand
										lIsOverButtonsList = True
										OnMouseEnterObject(mArgs)
										Exit For
									End If
								Next
							End If
							If lIsOverButtonsList = False Then
								c = mCursoreCorrente
							End If
							' Remembered for the next move, where it decides whether the leave
							' notification is sent.
							mLastPointHasToolTip = lIsOverButtonsList

						Case nmDesigner2DStatus.Moving
							'*** Modifico l'azione corrente
							mSelectingCurrentX = e.X
							mSelectingCurrentY = e.Y
							' TraslaSoloInX locks the vertical component and TraslaSoloInY the
							' horizontal one. The radius lock below recomputes both deltas, so it
							' overrides either axis lock.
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
							' The radius lock keeps the drag direction but forces the length to
							' CInt(TraslaSoloInR_Raggio); the radius is rounded before scaling, so
							' 10.6 acts as 11. With radius 10 and a delta of (3, 4), Atan2 gives
							' 0.927 rad and the result is (6, 8). Atan2 keeps the quadrant, so
							' a delta of (-3, -4) gives (-6, -8).
							If TraslaSoloInR Then
								mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
								mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
								' A near-zero axis is handled before Atan2. In that case the
								' whole radius goes, positive, onto the other axis.
								If Math.Abs(mTempTransformation.DeltaX) < 0.001 Then
									'--INIZIO MODIFICA IL 06/11/2003 PER MATERASSI
									'*** cambio il segno del DeltaY da + TraslaSoloInR_Raggio a - TraslaSoloInR_Raggio
									mTempTransformation.DeltaX = 0
									mTempTransformation.DeltaY = CInt(TraslaSoloInR_Raggio)
									'--INIZIO MODIFICA IL 06/11/2003 PER MATERASSI
								Else
									If Math.Abs(mTempTransformation.DeltaY) < 0.001 Then
										'--INIZIO MODIFICA IL 06/11/2003 PER MATERASSI
										'*** cambio il segno del DeltaY da + TraslaSoloInR_Raggio a - TraslaSoloInR_Raggio
										mTempTransformation.DeltaY = 0
										mTempTransformation.DeltaX = CInt(TraslaSoloInR_Raggio)
										'--INIZIO MODIFICA IL 06/11/2003 PER MATERASSI
									Else
										Dim lAngle As Single = Atan2(mTempTransformation.DeltaY, mTempTransformation.DeltaX)
										'--INIZIO MODIFICA IL 06/11/2003 PER MATERASSI
										'*** cambio il segno del DeltaY da + TraslaSoloInR_Raggio a - TraslaSoloInR_Raggio
										mTempTransformation.DeltaX = CInt(TraslaSoloInR_Raggio) * Cos(lAngle)
										mTempTransformation.DeltaY = CInt(TraslaSoloInR_Raggio) * Sin(lAngle)
										'--FINE MODIFICA IL 06/11/2003 PER MATERASSI
									End If
								End If
							End If
							' A locked first selected shape cancels the whole move, whatever the
							' locks above produced.
							With GetSelectedShape()
								If .Count > 0 Then
									If .Item(0).Bloccata Then
										mTempTransformation.DeltaY = 0
										mTempTransformation.DeltaX = 0
									End If
								End If
							End With

							' The clone and non-clone restrictions apply only to a single
							' selection and are told apart by the "_CLONED" suffix on the shape
							' Id.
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


							Dim lSnapArgs As New SnapArgs
							' With the grid hidden, -1 is passed as the snap step and the grid
							' origin is reset to zero, and no grid values are passed on.
							If mShowGrid = False Then
								lSnapArgs.HorizontalSnap = -1
								lSnapArgs.VerticalSnap = -1
								lSnapArgs.GridStartX = 0
								lSnapArgs.GridStartY = 0
							Else
								lSnapArgs.HorizontalSnap = mHorizontalSnap
								lSnapArgs.VerticalSnap = mVerticalSnap
								lSnapArgs.GridStartX = mGridStartX
								lSnapArgs.GridStartY = mGridStartY
							End If

							lSnapArgs.PaperHeight = mPaperHeight
							lSnapArgs.PaperWidth = mPaperWidth
							' Snap start coordinates are the press point in real units measured
							' from each ruler's origin, not raw pixels.
							lSnapArgs.StartX = rbHorizontal.GetRealDimension(mTempTransformation.StartPoint.X - rbHorizontal.StartPoint)
							lSnapArgs.StartY = rbVertical.GetRealDimension(mTempTransformation.StartPoint.Y - rbVertical.StartPoint)
							lSnapArgs.LineInfo = mMagneticLines.GetLineInfo
							lSnapArgs.MagneticZone = mMagneticZone
							lSnapArgs.MagneticPoints = GetSelectedShape.GetMagneticPoints

							' The translation is built from a clone of mTempTransformation, so
							' later mouse moves that change the shared object work on a separate
							' instance from the one handed to this action.
							Dim mTranslation As New Translation(mTempTransformation.Clone, mStatus, DeformingFree, lSnapArgs)
							Dim mAction As New DrawingAction(mTranslation)
							mAction.X = e.X
							mAction.Y = e.Y
							'*** Creazione Shape clonata solo se effettivamente mi sto
							'*** muovendo con lintero gruppo selezionato
							Dim mSelectionMoveArgs As SelectedObjectEventArgs = _
							mSelectionShape.GetMouseMoving(mGraphics, e.X, e.Y)
							' When the last base shape picked was a text element, only that text
							' is previewed; otherwise every cloned selected shape is.
							If wLastIDBaseshapeSelected <> "" AndAlso wLastTypeBaseshapeSelected = SelectedObjectEventArgs.nmObjectType.Text Then
								AddOnlySelectedTextToAction(mAction, wLastIDBaseshapeSelected)
							Else
								AddClonedShapeToAction(mAction)
							End If
							AddGhostBoundToAction(mAction)
							' The False argument is also used by every other preview in this
							' handler.
							DoAction(mAction, False)
							'*** End of the Moving action
							'*** Only if follows mouse
							If e.X < 0 Or e.X > Me.picMain.Width Or e.Y < 0 Or e.Y > Me.picMain.Height Then
								Dim lSelectedShapes = GetSelectedShape()
								Dim lDragDrop As New DragDropCollection(mDesignerId, mSelectionShape.CenterPoint.X, mSelectionShape.CenterPoint.Y)
								For vIndex As Integer = 0 To lSelectedShapes.Count - 1
									lDragDrop.Add(lSelectedShapes(vIndex).GetXml)
								Next
								' DoDragDrop blocks until the drop ends. Afterwards the move state
								' is reset and the clones cleared, so no preview is left behind.
								Me.picMain.DoDragDrop(lDragDrop, DragDropEffects.Copy)
								'*** End of the Moving action
								mStatus = nmDesigner2DStatus.Normal
								ClearClonedShape()
								Me.picMain.Refresh()
							End If

						Case nmDesigner2DStatus.Deforming
							' With deform snapping on, the nearest snappable centre uses the same
							' squared-distance test as above. When it is in range, the deltas come
							' from that centre instead of the mouse.
							If l_AttivaSnapSuDeforming Then
								Dim lSnapMin As Single = 100000
								Dim lXSnap As Single
								Dim lYSnap As Single
								Dim lD As Single
								For Each mLayer In LayerCollection
									If mLayer.Visible Then
										For Each mShape In mLayer.Shapes
											If mShape.Visible And mShape.Snappabile Then
												With mShape.BaseShapes.Ellipses(0).Center
													lD = (e.X - .X) ^ 2 + (e.Y - .Y) ^ 2
													If lD < lSnapMin Then
														lSnapMin = lD
														lXSnap = .X
														lYSnap = .Y
													End If
												End With
											End If
										Next
									End If
								Next
								If lSnapMin < l_SnapMin Then
									Cursor.Position = Me.PointToScreen(New Point(lXSnap, lYSnap))
									mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(lXSnap - mTempTransformation.StartPoint.X)
									mTempTransformation.DeltaY = rbVertical.GetRealDimension(lYSnap - mTempTransformation.StartPoint.Y)
								Else
									mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
									mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
								End If
							Else
								' Without snapping, pixel deltas are set first so
								' CloneSelectedShape sees them, then replaced by real-unit deltas,
								' or by zero when mStopDeforming freezes the deformation.
								mTempTransformation.DeltaX = e.Location.X - mTempTransformation.StartPoint.X
								mTempTransformation.DeltaY = e.Location.Y - mTempTransformation.StartPoint.Y
								CloneSelectedShape()
								'*** Modifico l'azione corrente
								mSelectingCurrentX = e.X
								mSelectingCurrentY = e.Y
								If mStopDeforming = False Then
									mTempTransformation.DeltaX = rbHorizontal.GetRealDimension(e.Location.X - mTempTransformation.StartPoint.X)
									mTempTransformation.DeltaY = rbVertical.GetRealDimension(e.Location.Y - mTempTransformation.StartPoint.Y)
								Else
									mTempTransformation.DeltaX = 0
									mTempTransformation.DeltaY = 0
								End If
							End If
							' Same grid setup as the move branch, except that MagneticPoints is
							' not assigned here but has the deformed base shape added after the
							' translation is created.
							Dim lSnapArgs As New SnapArgs
							If mShowGrid = False Then
								lSnapArgs.HorizontalSnap = -1
								lSnapArgs.VerticalSnap = -1
								lSnapArgs.GridStartX = 0
								lSnapArgs.GridStartY = 0
							Else
								lSnapArgs.HorizontalSnap = mHorizontalSnap
								lSnapArgs.VerticalSnap = mVerticalSnap
								lSnapArgs.GridStartX = mGridStartX
								lSnapArgs.GridStartY = mGridStartY
							End If
							lSnapArgs.PaperHeight = mPaperHeight
							lSnapArgs.PaperWidth = mPaperWidth
							lSnapArgs.StartX = rbHorizontal.GetRealDimension(mTempTransformation.StartPoint.X - rbHorizontal.StartPoint)
							lSnapArgs.StartY = rbVertical.GetRealDimension(mTempTransformation.StartPoint.Y - rbVertical.StartPoint)
							lSnapArgs.LineInfo = mMagneticLines.GetLineInfo
							lSnapArgs.MagneticZone = mMagneticZone
							Dim lMovinf As New Translation(mTempTransformation.Clone, mStatus, mDeformingFree, lSnapArgs)
							Dim lAction As New DrawingAction(lMovinf)
							Dim lD2DShapeBase As D2DShapeBase = Nothing
							Dim vIndexGhostShapes As Integer = 0
							' Searches the ghost shapes in order for the first unlocked one that
							' holds a base shape keyed by the current deforming point plus
							' "_CLONED".
							While vIndexGhostShapes < mGhostShapes.Count And lD2DShapeBase Is Nothing
								If Not mGhostShapes(vIndexGhostShapes).Bloccata Then
									lD2DShapeBase = mGhostShapes(vIndexGhostShapes).Item(mCurrentDeformingPoint & "_CLONED")
								End If
								vIndexGhostShapes += 1
							End While
							' If no unlocked ghost holds that point, no action is run, but the
							' repaint and event after the Select still happen.
							If lD2DShapeBase Is Nothing Then Exit Select
							lSnapArgs.MagneticPoints.Add(lD2DShapeBase)
							lAction.BaseShapes.Add(lD2DShapeBase)
							DoAction(lAction, False)

						Case nmDesigner2DStatus.Selecting
							'*** Modifico l'azione corrente
							mSelectingCurrentX = e.X
							mSelectingCurrentY = e.Y

						Case nmDesigner2DStatus.StretchingNordOvest
							' Each stretch case follows the same pattern. It takes the handle's
							' original position, converts the mouse to real units from the ruler
							' origins, and scales about FixCenterPoint with the selection's
							' isometric temp shape. Only the handle point read differs between
							' cases.
							Dim xOriginal As Single = mSelectionShape.StretchNordOvestPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchNordOvestPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)
						Case nmDesigner2DStatus.StretchingNord
							Dim xOriginal As Single = mSelectionShape.StretchNordPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchNordPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.StretchingNordEst
							Dim xOriginal As Single = mSelectionShape.StretchNordEstPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchNordEstPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.StretchingOvest
							Dim xOriginal As Single = mSelectionShape.StretchOvestPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchOvestPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.MovingCenter
							'*** Modifico l'azione corrente
							mSelectingCurrentX = e.X
							mSelectingCurrentY = e.Y

						Case nmDesigner2DStatus.StretchingEst
							Dim xOriginal As Single = mSelectionShape.StretchEstPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchEstPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y

							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.StretchingSudOvest
							Dim xOriginal As Single = mSelectionShape.StretchSudOvestPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchSudOvestPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.StretchingSud
							Dim xOriginal As Single = mSelectionShape.StretchSudPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchSudPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.StretchingSudEst
							Dim xOriginal As Single = mSelectionShape.StretchSudEstPoint.X
							Dim yOriginal As Single = mSelectionShape.StretchSudEstPoint.Y
							Dim xNew As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yNew As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim xfix As Single = mSelectionShape.FixCenterPoint.X
							Dim yfix As Single = mSelectionShape.FixCenterPoint.Y
							Dim mScal As New IsometricScaling(xOriginal, yOriginal, xNew, yNew, xfix, yfix, _
							mStatus, mSelectionShape.GetIsometricTempShape)
							AddClonedShapeToAction(mScal)
							DoAction(mScal, False)

						Case nmDesigner2DStatus.Rotating
							' The rotation angle is the difference between the corrected angles of
							' the original rotate point and the current mouse, both measured from
							' the selection centre. It is then applied about CenterRotatePoint
							' with mSnapAngle.
							Dim xCenter As Single = mSelectionShape.CenterPoint.X
							Dim yCenter As Single = mSelectionShape.CenterPoint.Y
							Dim xOriginal As Single = mSelectionShape.RotatePoint.X
							Dim yOriginal As Single = mSelectionShape.RotatePoint.Y
							Dim xActual As Single = rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint)
							Dim yActual As Single = rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint)
							Dim mPrec As Single = CorrectAngle(GetAngle(New PointF(xOriginal - xCenter, yOriginal - yCenter)))
							Dim mSucc As Single = CorrectAngle(GetAngle(New PointF(xActual - xCenter, yActual - yCenter)))
							Dim mRot As New RotationFromPoint(mSucc - mPrec, _
							mSelectionShape.CenterRotatePointX, mSelectionShape.CenterRotatePointY, mStatus, mSnapAngle)
							Dim mAction As New DrawingAction(mRot)
							AddClonedShapeToAction(mAction)
							AddGhostBoundToAction(mAction)
							DoAction(mAction, False)

					End Select
					' The repaint must come before ClearClonedShape, because the clones built for
					' this move exist only for this paint while the left button is held.
					Me.picMain.Refresh()
					If e.Button = MouseButtons.Left Then
						ClearClonedShape()
					End If
					' The event reports both the raw mouse event and its position in real units
					' from the ruler origins.
					Dim mArgsMouseMove As New D2DMouseEventArgs(e, _
					rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint), _
					rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint))
					RaiseEvent eMouseMove(sender, mArgsMouseMove)
				Case nmDesignerMode.Zoom
					' While the zoom rectangle is dragged, only its stop corner follows the mouse
					' and the surface is repainted to show it.
					If e.Button = MouseButtons.Left Then
						mStopZoomX = e.X
						mStopZoomY = e.Y
						Me.picMain.Refresh()
					End If
					c = mCursoreCross

				Case nmDesignerMode.Pan
					c = mCursoreSizeAll

				Case nmDesignerMode.StoringClick
					' The event arguments are built before snapping, so the event reports the real
					' mouse position even when the cursor is then moved to a snap centre.
					Dim mArgsMouseMove As New D2DMouseEventArgs(e, _
					rbHorizontal.GetRealDimension(e.X - rbHorizontal.StartPoint), _
					rbVertical.GetRealDimension(e.Y - rbVertical.StartPoint))
					If l_AttivaSnapSuStoreClick Then
						Dim lSnapMin As Single
						lSnapMin = 100000
						Dim lX As Single
						Dim lY As Single
						Dim lD As Single
						For Each mLayer In LayerCollection
							If mLayer.Visible Then
								For Each mShape In mLayer.Shapes
									If mShape.Visible And mShape.Snappabile Then
										' Bounds are recalculated before reading each centre,
										' unlike the other snap loops, so a shape changed since
										' its last update snaps to its current centre.
										mShape.RecalculateBound()
										With mShape.BaseShapes.Ellipses(0).Center
											lD = (e.X - .X) ^ 2 + (e.Y - .Y) ^ 2
											If lD < lSnapMin Then
												lSnapMin = lD
												lX = .X
												lY = .Y
											End If
										End With
									End If
								Next
							End If
						Next
						If lSnapMin < l_SnapMin Then
							Cursor.Position = Me.PointToScreen(New Point(lX, lY))
						End If
					End If
					RaiseEvent eMouseMove(sender, mArgsMouseMove)
			End Select
			' Reached only when no early exit was taken; for the Normal status with nothing
			' hovered, this restores mCursoreCorrente.
			picMain.Cursor = c
		End With
	End Sub
End Class
End Namespace

' Part of the Designer2D user control that ties the scroll bars to the ruler offsets, selects and
' deletes shapes across layers, writes the layers to XML, and switches between design, pan,
' store-click and zoom modes. It also applies drawing actions, records them on the undo stack and
' reacts to a low-level keyboard hook. Most methods change shared state (mLayers, mGroups, mUndo,
' mStatus, mCurrentDesignerMode, mOldDesignerMode), then refresh picMain and raise an event so the
' host can follow. Pan mode is entered and left around whatever mode mOldDesignerMode holds, so
' the mode-switching methods must keep that field current. Errors are rethrown as a new Exception
' whose message starts with the method name, with no inner exception attached.
Imports System.Drawing
Imports Bralerex.XCAD2D.D2D.Entities
Imports WW.Cad.Model
Imports System.Xml
Imports System.Xml.Schema
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Bralerex.XCAD2D.D2D.Printing
Imports Bralerex.XCAD2D.D2D.Measures
Imports Bralerex.XCAD2D.D2D.Misc

Namespace Designer
Partial Public Class Designer2D
    Inherits System.Windows.Forms.UserControl


#Region " --- Eventi --- "

    ''' <summary>
    ''' Turns the vertical scroll bar value, used as a percentage, into the ruler start point. The
    ''' scrollable range is the virtual paper height minus the visible height plus a margin at top
    ''' and bottom. Example: virtual height 2000, picMain.Height 600, MarginY 20 gives a range of
    ''' 1440. A value of 50 gives 0.01*50*1440 = 720, so StartPoint = -720 + 20 = -700. At 0 the
    ''' start point equals MarginY, which leaves the paper top one margin below the edge.
    ''' </summary>
    Private Sub AdjustVerticalView()

        Try

            rbVertical.StartPoint = _
            -CInt(0.01 * sbVertical.CurrentValue * _
            (rbVertical.GetVirtualDimension(PaperHeight) - picMain.Height + 2 * mDefaultConfiguration.MarginY)) + _
            mDefaultConfiguration.MarginY

            Me.Refresh()

        Catch ex As Exception
            Throw New Exception("Designer2D.AdjustVerticalView: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Inverse of AdjustVerticalView: it rebuilds the percentage from the current StartPoint so the
    ''' bar follows a view moved by other means. Example: StartPoint -700, MarginY 20 and range 1440
    ''' give 720 / 1440 / 0.01 = 50. Convert.ToInt32 rounds to the nearest integer. A range of zero
    ''' makes the division infinite or NaN, and the conversion then throws.
    ''' </summary>
    Private Sub AdjustVerticalScrollBar()

        Try

            sbVertical.CurrentValue = Convert.ToInt32( _
                (-(rbVertical.StartPoint - mDefaultConfiguration.MarginY)) / _
                (rbVertical.GetVirtualDimension(PaperHeight) - picMain.Height + 2 * mDefaultConfiguration.MarginY) / 0.01)

        Catch ex As Exception
            Throw New Exception("Designer2D.AdjustVerticalScrollBar: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same mapping as the vertical case, using the paper width, picMain.Width and MarginX.
    ''' </summary>
    Private Sub AdjustHorizontalView()

        Try

            rbHorizontal.StartPoint = _
                -CInt(0.01 * sbHorizontal.CurrentValue * _
                (rbHorizontal.GetVirtualDimension(PaperWidth) - picMain.Width + 2 * mDefaultConfiguration.MarginX)) + _
                mDefaultConfiguration.MarginX

            Me.Refresh()

        Catch ex As Exception
            Throw New Exception("Designer2D.AdjustHorizontalView: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Horizontal counterpart of AdjustVerticalScrollBar, with the same rounding and the same
    ''' zero-range behaviour.
    ''' </summary>
    Private Sub AdjustHorizontalScrollBar()

        Try

            sbHorizontal.CurrentValue = Convert.ToInt32( _
                (-(rbHorizontal.StartPoint - mDefaultConfiguration.MarginX)) / _
                (rbHorizontal.GetVirtualDimension(PaperWidth) - picMain.Width + 2 * mDefaultConfiguration.MarginX) / 0.01)

        Catch ex As Exception
            Throw New Exception("Designer2D.AdjustHorizontalScrollBar: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Changes no selection flags; it only repaints picMain so that flags set elsewhere become
    ''' visible.
    ''' </summary>
    Private Sub SelectShape()

        Try

            picMain.Refresh()

        Catch ex As Exception
            Throw New Exception("Designer2D.SelectShape: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Removes every shape in any layer whose Id matches a selected shape, comparing Ids
    ''' case-insensitively through ToUpper. Each match is recorded as a DeleteInfo holding the layer
    ''' name and the shape XML, so the undo action knows which layer each shape came from. The same
    ''' XML is also gathered for the clipboard. When piFlagPushAction is False the deletion still
    ''' happens and the events still fire, but nothing goes onto the undo stack.
    ''' </summary>
    Public Sub DeleteSelected(ByVal piFlagPushAction As Boolean)

        Try

            Dim myDeleteAction As New D2D.Entities.DeleteAction()
            Dim mySelectedShapes As List(Of D2D.Entities.Shape) = GetSelectedShape()
            ' With an empty selection the method returns here, so no undo entry is created and no
            ' event is raised.
            If mySelectedShapes.Count = 0 Then Exit Sub
            Dim myIndexToRemove As New List(Of Integer)
            Dim myCutPasteCollection As New D2D.Entities.CutPasteCollection()

            For i As Integer = 0 To mLayers.Count - 1

                For j As Integer = 0 To mLayers(i).Shapes.Count - 1

                    For k As Integer = 0 To mySelectedShapes.Count - 1

                        ' The XML and Id are taken from the selected shape object, not from the
                        ' layer entry it matched. If the selection holds the same Id twice, two
                        ' DeleteInfo entries are recorded for one removed shape.
                        If mLayers(i).Shapes(j).Id.ToUpper() = mySelectedShapes(k).Id.ToUpper() Then

                            Dim myLayerName As String = mLayers(i).Name
                            Dim myXml As String = mySelectedShapes(k).GetXml()
                            Dim myShapeGuid As String = mySelectedShapes(k).Id
                            Dim myDeleteInfo As New D2D.Entities.DeleteInfo(myLayerName, myXml)
                            myDeleteInfo.ShapeGuid = myShapeGuid

                            myCutPasteCollection.Add(myXml)
                            myDeleteAction.ShapeDeleted.Add(myDeleteInfo)

                            ' Several selected entries can match one position, and this check
                            ' keeps a single index for it.
                            If Not myIndexToRemove.Contains(j) Then
                                myIndexToRemove.Add(j)
                            End If

                        End If

                    Next k

                Next j

                ' Indices are removed from the highest down so that earlier removals do not shift
                ' later ones. Example: with [1, 4], removing 1 first would move the shape at 4 to
                ' position 3, and the second RemoveAt would then hit the wrong shape.
                myIndexToRemove.Sort()

                For j As Integer = myIndexToRemove.Count - 1 To 0 Step -1
                    mLayers(i).Shapes.RemoveAt(myIndexToRemove(j))
                Next j

                ' The list holds positions within the current layer only, so it must be emptied
                ' before the next layer is scanned.
                myIndexToRemove.Clear()

            Next i

            ' CheckGroups runs once, after every layer has been purged, so it sees the final set
            ' of shapes.
            CheckGroups()

            If piFlagPushAction Then
                ' The action is pushed before the events below are raised, so eActionDone handlers
                ' already find it on the undo stack.
                mUndo.Push(myDeleteAction)
            End If

            picMain.Refresh()

            ' Deleting also puts the removed XML on the clipboard and raises eCut, so Delete
            ' behaves as a cut. With nothing selected, the method returns before any of this
            ' and the clipboard is left alone. If this call fails, the shapes are already
            ' gone and the action is already pushed, but neither event is raised. Clipboard access
            ' needs an STA thread.
            Clipboard.SetData(DataFormats.Serializable, myCutPasteCollection)

            RaiseEvent eCut()
            RaiseEvent eActionDone(myDeleteAction)

        Catch ex As Exception
            Throw New Exception("Designer2D.DeleteSelected: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Clears the first-selected marker, every shape flag and every group flag, then raises
    ''' eDeselectAll after a repaint.
    ''' </summary>
    Public Sub DeselectAllShape()

        Try

            mFlagFirstSelectedShape = ""

            For i As Integer = 0 To mLayers.Count - 1
                For j As Integer = 0 To mLayers(i).Shapes.Count - 1
                    mLayers(i).Shapes(j).Selected = False
                Next j
            Next i

            For i As Integer = 0 To mGroups.Count - 1
                mGroups(i).Selected = False
                ' Each group is looked up again by its Name, and ApplySelection is called with the
                ' layer list after the group flag is cleared.
                mGroups(mGroups(i).Name).ApplySelection(mLayers)
            Next i

            picMain.Refresh()

            RaiseEvent eDeselectAll()

        Catch ex As Exception
            Throw New Exception("Designer2D.DeselectAllShape: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Gives picMain the input focus.
    ''' </summary>
    Public Sub SetFocus()

        Try

            picMain.Focus()

        Catch ex As Exception
            Throw New Exception("Designer2D.SetFocus: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Each scroll event recomputes the vertical ruler offset from the new bar value.
    ''' </summary>
    Private Sub sbVertical_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbVertical.Scroll

        Try

            AdjustVerticalView()

        Catch ex As Exception
            Throw New Exception("Designer2D.sbVertical_Scroll: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Each scroll event recomputes the horizontal ruler offset from the new bar value.
    ''' </summary>
    Private Sub sbHorizontal_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbHorizontal.Scroll

        Try

            AdjustHorizontalView()

        Catch ex As Exception
            Throw New Exception("Designer2D.sbHorizontal_Scroll: " & ex.Message)
        End Try

    End Sub
    Private Sub pnlMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMain.Paint

        Try



        Catch ex As Exception
            Throw New Exception("Designer2D.pnlMain_Paint: " & ex.Message)
        End Try

    End Sub

#End Region

#Region " --- Puliche --- "

    ''' <summary>
    ''' Writes a DESIGNER2D element holding the default configuration followed by a LAYERS element.
    ''' Layers are written in mLayers order, so that order is kept in the output. Both elements are
    ''' closed here, so the caller's writer is back at the level it was at before the call.
    ''' </summary>
    Public Sub Serialize(ByRef piXMLWriter As XmlTextWriter)

        Try

            piXMLWriter.WriteStartElement("DESIGNER2D")

            mDefaultConfiguration.Serialize(piXMLWriter)

            piXMLWriter.WriteStartElement("LAYERS")

            For i As Integer = 0 To mLayers.Count - 1
                mLayers(i).Serialize(piXMLWriter)
            Next i

            piXMLWriter.WriteEndElement()

            piXMLWriter.WriteEndElement()

        Catch ex As Exception
            Throw New Exception("Designer2D.Serialize: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Collects each schema validation message as "Severity : Message" in mParserErrors instead of
    ''' stopping. One validation pass can therefore report every problem it finds.
    ''' </summary>
    Private Sub ValidationCallBack(ByVal sender As Object, ByVal args As ValidationEventArgs)

        Try

            mParserErrors.Add(args.Severity.ToString() & " : " & args.Message)

        Catch ex As Exception
            Throw New Exception("Designer2D.ValidationCallBack :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Drops the undo and redo history together with the layers, so no recorded action can be
    ''' replayed against the new empty drawing. A single layer named Layer0 is always recreated, so
    ''' the drawing never has zero layers after this call.
    ''' </summary>
    Public Sub Clear()

        Try

            mUndo.Clear()
            mRedo.Clear()

            mLayers.Clear()
            mLayers.Add(New Layer("Layer0"))

            picMain.Refresh()

            RaiseEvent eNewPaper()

        Catch ex As Exception
            Throw New Exception("Designer2D.Clear :" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Forwards the selection notification to the host through eMouseSelectedObject.
    ''' </summary>
    Private Sub OnMouseSelectedObject(ByVal e As D2D.Entities.SelectedObjectEventArgs)

        Try

            RaiseEvent eMouseSelectedObject(e)

        Catch ex As Exception
            Throw New Exception("Designer2D.OnMouseSelectedObject: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Raises the event first, then sets mToolTipOverLaunched to False. OnMouseLeaveObject sets the
    ''' same flag back to True.
    ''' </summary>
    Private Sub OnMouseEnterObject(ByVal e As D2D.Entities.SelectedObjectEventArgs)

        Try

            RaiseEvent eMouseEnterObject(e)

            mToolTipOverLaunched = False

        Catch ex As Exception
            Throw New Exception("Designer2D.OnMouseEnterObject: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Raises eMouseLeaveObject, then sets mToolTipOverLaunched to True, mirroring
    ''' OnMouseEnterObject.
    ''' </summary>
    Private Sub OnMouseLeaveObject()

        Try

            RaiseEvent eMouseLeaveObject()

            mToolTipOverLaunched = True

        Catch ex As Exception
            Throw New Exception("Designer2D.OnMouseLeaveObject: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Attaches the caption to picMain through mToolTipMaker.
    ''' </summary>
    Public Sub SetToolTip(ByVal piCaption As String)

        mToolTipMaker.SetToolTip(picMain, piCaption)

    End Sub
    ''' <summary>
    ''' Replaces the picMain caption with an empty string.
    ''' </summary>
    Public Sub ClearToolTip()

        mToolTipMaker.SetToolTip(picMain, "")

    End Sub
    ''' <summary>
    ''' Despite its name, gives plain read and write access to the whole designer status held in
    ''' mStatus.
    ''' </summary>
    Public Property SetStatusPan() As D2D.Entities.Common.nmDesigner2DStatus
        Get
            Return (mStatus)
        End Get
        Set(ByVal Value As D2D.Entities.Common.nmDesigner2DStatus)
            mStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the pan cursor from the POINTERMOVE resource through a memory stream. The stream is
    ''' closed only after the Cursor constructor has read it. mOldDesignerMode is not touched here,
    ''' so StopPan can return to the mode that was active before panning. The status is reset to
    ''' Normal.
    ''' </summary>
    Public Sub StartPan()

        Try

            mCurrentDesignerMode = D2D.Entities.Common.nmDesignerMode.Pan
            Dim str As New IO.MemoryStream(My.Resources.POINTERMOVE)
            Dim myCursor As Cursor = New Cursor(str)
            str.Close()
            picMain.Cursor = myCursor
            mStatus = D2D.Entities.Common.nmDesigner2DStatus.Normal
            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)

        Catch ex As Exception
            Throw New Exception("Designer2D.StartPan :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Restores the mode saved in mOldDesignerMode. The default cursor is set for Design and the
    ''' cross cursor for StoringClick. If the saved mode is Pan, the current cursor is kept.
    ''' </summary>
    Public Sub StopPan()

        Try

            mCurrentDesignerMode = mOldDesignerMode

            Select Case mCurrentDesignerMode
                Case nmDesignerMode.Design
                    picMain.Cursor = mCursoreDefault
                Case nmDesignerMode.Pan

                Case nmDesignerMode.StoringClick
                    picMain.Cursor = mCursoreCross
            End Select

            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)

        Catch ex As Exception
            Throw New Exception("Designer2D.StopPan :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the status to Normal without changing the designer mode or the cursor.
    ''' </summary>
    Public Sub StopSelecting()

        mStatus = D2D.Entities.Common.nmDesigner2DStatus.Normal

    End Sub

    ''' <summary>
    ''' Receives every key message from the low-level hook, and does nothing while the control is in
    ''' design mode. When mListenKeyboard is set, it handles pan, clipboard, delete and scrolling
    ''' keys. Otherwise it only tracks the Shift and Ctrl flags, as enabled by mListenSHIFT and
    ''' mListenCTRL.
    ''' </summary>
    Private Function KeyboardCallback( _
        ByVal message As KeyboardLowLevelHook.KeyboardMessage, _
        ByVal keyboardInputInfo As KeyboardLowLevelHook.KBDLLHOOKSTRUCT) As Boolean

        Try

            If Not Me.DesignMode Then

                If mListenKeyboard Then

                    'ascoltiamo il teclato
                    Select Case message

                        'evento carattere premuto
                        Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYDOWN

                            'shift premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.LShiftKey Or _
                               keyboardInputInfo.vkCode = Windows.Forms.Keys.RShiftKey Then

                                'lancia pan
                                mShiftPressed = True
                                ' Holding Shift switches to pan mode. The matching WM_KEYUP calls
                                ' StopPan to return to the saved mode.
                                StartPan()

                            End If

                            'CONTROL premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.LControlKey Or _
                               keyboardInputInfo.vkCode = Windows.Forms.Keys.RControlKey Then
                                ' Ctrl is tracked with this flag instead of by querying the
                                ' modifier state. The Ctrl combinations below therefore work only
                                ' if Ctrl's key-down arrived while the keyboard was being listened
                                ' to.
                                mControlPressed = True
                            End If

                            'se x e control premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.X Then
                                If mControlPressed = True Then
                                    ' Ctrl+X cuts the selection; the cut is triggered by the X
                                    ' key-down while the flag is set.
                                    Cut()
                                End If
                            End If

                            'se c e control premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.C Then
                                If mControlPressed = True Then
                                    ' Ctrl+C copies the selection.
                                    Copy()
                                End If
                            End If

                            'se v e control premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.V Then
                                If mControlPressed = True Then
                                    ' Ctrl+V pastes from the clipboard.
                                    Paste()
                                End If
                            End If

                            'se z e control premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Z Then
                                If mControlPressed = True Then
                                    If CanUndo = True Then
                                    End If
                                End If
                            End If

                            'se y e control premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Y Then
                                If mControlPressed = True Then
                                    If CanRedo = True Then
                                    End If
                                End If
                            End If

                            'Canc premuto
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Delete Then
                                ' Delete needs no modifier. It always pushes an undo action and,
                                ' through DeleteSelected, also fills the clipboard.
                                DeleteSelected(True)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.PageUp Then
                                ' PageUp and PageDown move by mLargePanStep, and the arrow keys by
                                ' mSmallPanStep. Up and Left pass the negated step.
                                PanVertical(-mLargePanStep)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.PageDown Then
                                PanVertical(mLargePanStep)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Up Then
                                PanVertical(-mSmallPanStep)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Down Then
                                PanVertical(mSmallPanStep)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Left Then
                                PanHorizontal(-mSmallPanStep)
                            End If

                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.Right Then
                                PanHorizontal(mSmallPanStep)
                            End If

                            'evento carattere rilasciato
                        Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYUP

                            'shift rilasciato
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.LShiftKey Or _
                               keyboardInputInfo.vkCode = Windows.Forms.Keys.RShiftKey Then
                                ' Releasing Shift clears the flag and leaves pan mode.
                                mShiftPressed = False
                                StopPan()
                            End If

                            'control rilasciato
                            If keyboardInputInfo.vkCode = Windows.Forms.Keys.LControlKey Or _
                               keyboardInputInfo.vkCode = Windows.Forms.Keys.RControlKey Then
                                mControlPressed = False
                                ' Releasing Ctrl also returns the status to Normal.
                                mStatus = nmDesigner2DStatus.Normal
                            End If

                            'evento carattere premuto
                        Case KeyboardLowLevelHook.KeyboardMessage.WM_SYSKEYDOWN

                            'evento carattere rilasciato
                        Case KeyboardLowLevelHook.KeyboardMessage.WM_SYSKEYUP

                    End Select

                    ' Reached for every message while listening, including system keys and keys
                    ' with no handling above. Each one causes a repaint and an eKeybordEvent.
                    picMain.Refresh()

                    RaiseEvent eKeybordEvent(message, keyboardInputInfo)

                Else

                    ' In this branch Shift only sets a flag; it does not start panning, repaint or
                    ' raise eKeybordEvent.
                    If mListenSHIFT Then

                        Select Case message

                            Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYDOWN

                                If keyboardInputInfo.vkCode = Windows.Forms.Keys.LShiftKey Or _
                                   keyboardInputInfo.vkCode = Windows.Forms.Keys.RShiftKey Then
                                    mShiftPressed = True
                                End If

                            Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYUP

                                If keyboardInputInfo.vkCode = Windows.Forms.Keys.LShiftKey Or _
                                   keyboardInputInfo.vkCode = Windows.Forms.Keys.RShiftKey Then
                                    mShiftPressed = False
                                End If

                        End Select

                    End If

                    ' Ctrl tracking here is independent of Shift tracking, so either flag can be
                    ' followed on its own.
                    If mListenCTRL Then

                        Select Case message

                            Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYDOWN

                                If keyboardInputInfo.vkCode = Windows.Forms.Keys.LControlKey Or _
                                   keyboardInputInfo.vkCode = Windows.Forms.Keys.RControlKey Then
                                    mControlPressed = True
                                End If

                            Case KeyboardLowLevelHook.KeyboardMessage.WM_KEYUP

                                If keyboardInputInfo.vkCode = Windows.Forms.Keys.LControlKey Or _
                                   keyboardInputInfo.vkCode = Windows.Forms.Keys.RControlKey Then
                                    mControlPressed = False
                                End If

                        End Select

                    End If

                End If

            End If

        Catch ex As Exception
            Throw New Exception("Designer2D.KeyboardCallback :" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Overload that always records the action on the undo stack.
    ''' </summary>
    Public Sub DoAction(ByVal piAction As DrawingAction)

        Try

            DoAction(piAction, True)

        Catch ex As Exception
            Throw New Exception("Designer2D.DoAction :" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Overload that always records the scaling on the undo stack.
    ''' </summary>
    Public Sub DoAction(ByVal piAction As IsometricScaling)

        Try

            DoAction(piAction, True)

        Catch ex As Exception
            Throw New Exception("Designer2D.DoAction :" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' With more than one shape, the common center is computed first and applied to
    ''' IsometricTempShape. Each shape is then scaled, and ApplyCenterPoint runs last, so the order
    ''' of these calls matters. A single shape is scaled directly. With no shapes, the action is
    ''' still pushed and the event is still raised.
    ''' </summary>
    Public Sub DoAction(ByVal piAction As IsometricScaling, ByVal piPushAction As Boolean)

        Try

            If piAction.Shapes.Count > 1 Then

                piAction.GetCenterPoint()
                piAction.Apply(piAction.IsometricTempShape)

            End If

            For i As Integer = 0 To piAction.Shapes.Count - 1
                piAction.Apply(piAction.Shapes(i))
            Next i

            If piAction.Shapes.Count > 1 Then
                piAction.ApplyCenterPoint()
            End If

            If piPushAction Then
                mUndo.Push(piAction)
            End If

            RaiseEvent eActionDone(piAction)

        Catch ex As Exception
            Throw New Exception("Designer2D.DoAction :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Applies the action's transformation to each base shape in turn, then optionally pushes the
    ''' action and raises eActionDone. picMain is not repainted here.
    ''' </summary>
    Public Sub DoAction(ByVal piAction As DrawingAction, ByVal piPushAction As Boolean)

        Try

            For Each myBaseShape As D2D.Entities.D2DShapeBase In piAction.BaseShapes
                myBaseShape.ApplyTransformation(piAction.Transformation)
            Next

            If piPushAction Then
                mUndo.Push(piAction)
            End If

            RaiseEvent eActionDone(piAction)

        Catch ex As Exception
            Throw New Exception("Designer2D.DoAction :" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' On Error Resume Next lets this handler continue past any error, including one thrown by an
    ''' eMouseWheel handler, unlike the wrapped methods above. The original arguments and their
    ''' coordinates are passed on inside D2DMouseEventArgs.
    ''' </summary>
    Private Sub picMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseWheel

        On Error Resume Next

        Dim myD2DMouseArgs As New D2D.Entities.D2DMouseEventArgs(e, e.X, e.Y)

        RaiseEvent eMouseWheel(sender, myD2DMouseArgs)

    End Sub

    ''' <summary>
    ''' Also stores StoringClick as the old mode, so that a Shift pan during click storing returns
    ''' to it. Both click collections are emptied before eStartStoreClick is raised.
    ''' </summary>
    Public Sub StartStoreClick()

        Try

            picMain.Cursor = mCursoreCross

            mCurrentDesignerMode = D2D.Entities.Common.nmDesignerMode.StoringClick
            mOldDesignerMode = mCurrentDesignerMode
            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)

            mCollectionStoreClick.Clear()
            mCollectionStorePointClick.Clear()
            picMain.Refresh()

            RaiseEvent eStartStoreClick()

        Catch ex As Exception
            Throw New Exception("Designer2D.StartStoreClick: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' eStopStoreClick receives the live collection, which is cleared right after the event
    ''' returns. Handlers must copy what they need during the event. The mode goes back to Design
    ''' and is saved as the old mode.
    ''' </summary>
    Public Sub StopStoreClick()

        Try

            picMain.Cursor = mCursoreDefault

            mCurrentDesignerMode = nmDesignerMode.Design
            mOldDesignerMode = mCurrentDesignerMode

            RaiseEvent eStopStoreClick(mCollectionStoreClick)

            mCollectionStoreClick.Clear()
            mCollectionStorePointClick.Clear()
            picMain.Refresh()

            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)

        Catch ex As Exception
            Throw New Exception("Designer2D.StopStoreClick: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Resets both zoom corners to 0 and saves Zoom as the old mode before notifying the host.
    ''' </summary>
    Public Sub StartZoomMode()

        Try

            picMain.Cursor = mCursoreCross

            mCurrentDesignerMode = D2D.Entities.Common.nmDesignerMode.Zoom
            mOldDesignerMode = mCurrentDesignerMode

            mStartZoomX = 0
            mStartZoomY = 0
            mStopZoomX = 0
            mStopZoomY = 0

            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)

            RaiseEvent eStartZoom()

        Catch ex As Exception
            Throw New Exception("Designer2D.StartZoomMode: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns to Design mode with the default cursor, and saves Design as the old mode for later
    ''' pans.
    ''' </summary>
    Public Sub StopZoomMode()

        Try

            picMain.Cursor = mCursoreDefault

            mCurrentDesignerMode = D2D.Entities.Common.nmDesignerMode.Design
            mOldDesignerMode = mCurrentDesignerMode

            RaiseEvent eChangeDesignerMode(mCurrentDesignerMode)
            RaiseEvent eStopZoom()

        Catch ex As Exception
            Throw New Exception("Designer2D.StopZoomMode: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the mPrintingOnPaper field.
    ''' </summary>
    Public ReadOnly Property PrintOnPaper() As PrintOnPaper
        Get
            Return mPrintingOnPaper
        End Get
    End Property
    ''' <summary>
    ''' Returns the pattern last stored by SetGridPattern.
    ''' </summary>
    Public ReadOnly Property GridPattern() As DesignPattern
        Get
            Return mGridPattern
        End Get
    End Property

    ''' <summary>
    ''' Only stores the pattern; picMain is not refreshed, so the change shows at the next repaint.
    ''' </summary>
    Public Sub SetGridPattern(ByVal piPattern As DesignPattern)

        Try

            mGridPattern = piPattern

        Catch ex As Exception
            Throw New Exception("Designer2D.SetGridPattern: " & ex.Message)
        End Try

    End Sub

#End Region

End Class
End Namespace

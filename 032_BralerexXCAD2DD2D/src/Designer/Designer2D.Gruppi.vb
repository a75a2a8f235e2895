' Manages shape groups, selection queries, the scrollbar layout, a quick numeric entry box and
' drag-and-drop onto the drawing surface of the Designer2D control. A group lives in two places: a
' Group object in mGroups and its name in each member shape's GroupIdReferences. CheckGroups
' reconciles the two by dropping every group whose name mLayers no longer counts on any shape.
' Selection queries and selection by id walk every layer and skip hidden shapes. DragOver records
' the pointer position and picks the drop effect, and DragDrop later converts that stored position
' through the rulers into real units before adding shapes or magnetic lines to the selected layer.
' Most methods rethrow any failure as a plain Exception whose message is prefixed with the method
' name, so callers see only the message and not the original exception type.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace Designer

    Partial Public Class Designer2D
        Inherits System.Windows.Forms.UserControl



        ' In this instance there is this control position


        Public ReadOnly Property Groups() As Groups.GroupCollection
            Get
                ' Gives callers the group collection held in mGroups, which AddGroup and
                ' CheckGroups maintain.
                Return mGroups
            End Get
        End Property

        Public Sub SetGroupPattern(ByVal piPattern As DesignPattern)
            ' Only groups created after this call by AddGroup receive this pattern.
            mGroupPattern = piPattern
        End Sub

        Public Sub AddGroup(ByVal piName As String, ByVal piShapeCollection As ShapeCollection)
            ' A duplicate name raises GroupAlreadyExistsException, but the Catch below turns it
            ' into a plain Exception carrying only its message.
            Try

                If mGroups.FindGroupByName(piName) <> -1 Then
                    Throw New GroupAlreadyExistsException
                Else
                    mGroups.Add(New Bralerex.XCAD2D.D2D.Groups.Group(piName, mGroupPattern))
                    Dim x As Integer
                    ' Membership is recorded by adding the group name to each shape's
                    ' GroupIdReferences, so the shapes and the new Group object are tied only by
                    ' name.
                    For x = 0 To piShapeCollection.Count - 1
                        piShapeCollection(x).GroupIdReferences.Add(piName)
                    Next
                    RaiseEvent eAddGroup(piName)
                    ' Runs after eAddGroup, so a new group whose name mLayers.CountGroup reports
                    ' as unused is removed again at once and eRemoveGroup follows.
                    CheckGroups()
                End If
            Catch ex As Exception
                Throw New Exception("Designer2D.AddGroup: " & ex.Message)
            End Try
        End Sub

        Public Sub RemoveGroup(ByVal piName As String)
            ' The group's shapes are looked up before their references are stripped; the Group
            ' object itself is deleted later by CheckGroups once no shape refers to it.
            Try

                Dim index As Integer
                index = mGroups.FindGroupByName(piName)

                If index = -1 Then
                    Throw New Groups.GroupDoesNotExistsException
                End If

                Dim x As Integer
                Dim curShapeCollection As ShapeCollection
                curShapeCollection = mGroups.Item(index).GetShapes(mLayers)
                For x = 0 To curShapeCollection.Count - 1
                    ' Only this group's name is removed from each shape; other group names the
                    ' shape holds stay in place.
                    curShapeCollection(x).GroupIdReferences.RemoveGroupReference(piName)
                Next


                ' This is where the now unreferenced group leaves mGroups and eRemoveGroup is
                ' raised.
                CheckGroups()

                ' Clears the selection after ungrouping.
                DeselectAllShape()

            Catch ex As Exception
                Throw New Exception("Designer2D.RemoveGroup: " & ex.Message)
            End Try
        End Sub

        Public Sub RenameGroup(ByVal piOldName As String, ByVal piNewName As String)

            ' Unknown old names raise GroupDoesNotExistsException, wrapped like every other
            ' failure here.
            Try

                Dim index As Integer
                index = mGroups.FindGroupByName(piOldName)

                If index = -1 Then
                    Throw New Groups.GroupDoesNotExistsException

                End If

                Dim x As Integer
                Dim curShapeCollection As ShapeCollection
                ' The shape list is taken once, before any reference is renamed, and the loop then
                ' works on that fixed list.
                curShapeCollection = mGroups.Item(index).GetShapes(mLayers)
                For x = 0 To curShapeCollection.Count - 1
                    curShapeCollection(x).GroupIdReferences.RenameGroupReference(piOldName, piNewName)
                Next
                RaiseEvent eRenameGroup(piOldName, piNewName)
            Catch ex As Exception
                Throw New Exception("Designer2D.RenameGroup: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Collects the unused names first and removes them in a second pass, because removing
        ''' inside the first loop would shift the indexes and the Count that loop depends on.
        ''' </summary>
        Private Sub CheckGroups()

            Try

                Dim x As Integer

                Dim indexNotReferences As New List(Of String)

                For x = 0 To mGroups.Count - 1
                    ' A group counts as unused when mLayers.CountGroup finds zero shapes carrying
                    ' its name.
                    If mLayers.CountGroup(mGroups.Item(x).Name) = 0 Then
                        indexNotReferences.Add(mGroups.Item(x).Name)
                    End If

                Next

                For x = 0 To indexNotReferences.Count - 1
                    ' The group is fetched by name rather than by index, so the earlier removals
                    ' in this loop do not affect which group is found.
                    mGroups.Remove(mGroups.Item(indexNotReferences.Item(x)))
                    RaiseEvent eRemoveGroup(indexNotReferences.Item(x))
                Next

            Catch ex As Exception
                Throw New Exception("Designer2D.CheckGroups: " & ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Decides whether the current selection can be grouped, ungrouped, or neither by looking
        ''' only at the last group name of each selected visible shape.
        ''' </summary>
        Private Function GetCurrentGroupMode() As nmGroupMode
            Try
                Dim curStatus As nmGroupMode

                curStatus = nmGroupMode.CannotDoNothing

                Dim x As Integer

                Dim zeroGroup As Integer
                Dim oneGroup As Integer

                zeroGroup = 0
                oneGroup = 0

                Dim prevGroupId As String = ""

                Dim curSelectedShape As Groups.SelectedShapeCollection
                curSelectedShape = GetSelectedShape()

                ' oneGroup counts changes of last group name between consecutive grouped shapes,
                ' not distinct groups; shapes without a group add to zeroGroup and leave
                ' prevGroupId alone.
                For x = 0 To curSelectedShape.Count - 1
                    If curSelectedShape.Item(x).GroupIdReferences.Count = 0 Then
                        zeroGroup += 1

                    Else

                        If curSelectedShape.Item(x).GroupIdReferences.LastItem <> prevGroupId Then
                            oneGroup += 1
                            prevGroupId = curSelectedShape.Item(x).GroupIdReferences.LastItem
                        End If

                    End If

                Next

                ' Example: three shapes whose last group is A, A, A give zeroGroup 0 and oneGroup
                ' 1, so CanUngroup; A, B, A give oneGroup 3, and A, ungrouped, A give zeroGroup 1,
                ' so both of those are CanGroup. A selection of zero or one shape always gives
                ' CannotDoNothing.
                If curSelectedShape.Count > 1 Then
                    If zeroGroup = 0 And oneGroup = 1 Then
                        curStatus = nmGroupMode.CanUngroup
                    Else
                        curStatus = nmGroupMode.CanGroup
                    End If
                Else
                    curStatus = nmGroupMode.CannotDoNothing
                End If

                Return curStatus
            Catch ex As Exception
                Throw New Exception("Designer2D.GetCurrentGroupMode: " & ex.Message)
            End Try

        End Function
        ''' <summary>
        ''' Builds a new collection on each call, in layer order and then shape order within each
        ''' layer; shapes that are selected but hidden are left out, and an empty collection comes
        ''' back when nothing qualifies.
        ''' </summary>
        Public Function GetSelectedShape() As Groups.SelectedShapeCollection
            Try

                Dim mSelectedShapeCollection As New Groups.SelectedShapeCollection
                mSelectedShapeCollection.Clear()

                Dim x As Integer
                Dim y As Integer

                For x = 0 To mLayers.Count - 1

                    For y = 0 To mLayers.Item(x).Shapes.Count - 1
                        If mLayers.Item(x).Shapes.Item(y).Visible Then
                            If mLayers.Item(x).Shapes.Item(y).Selected Then
                                mSelectedShapeCollection.Add(mLayers.Item(x).Shapes.Item(y))
                            End If
                        End If
                    Next
                Next

                Return mSelectedShapeCollection

            Catch ex As Exception
                Throw New Exception("Designer2D.GetSelectedShape: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Selects every visible shape whose Id equals ID exactly, in all layers; nothing is
        ''' deselected first, and hidden shapes are skipped.
        ''' </summary>
        Public Sub SelectShapeFromID(ByVal ID As String)
            Dim x As Integer
            Dim y As Integer

            For x = 0 To mLayers.Count - 1
                For y = 0 To mLayers.Item(x).Shapes.Count - 1
                    If mLayers.Item(x).Shapes.Item(y).Visible Then
                        If mLayers.Item(x).Shapes.Item(y).Id = ID Then
                            mLayers.Item(x).Shapes.Item(y).Selected() = True
                        End If
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Same walk as SelectShapeFromID, but matches by substring, so ID "12" also selects shapes
        ''' with Ids such as "A12" or "120".
        ''' </summary>
        Public Sub SelectShapeFromID2(ByVal ID As String)
            Dim x As Integer
            Dim y As Integer

            For x = 0 To mLayers.Count - 1
                For y = 0 To mLayers.Item(x).Shapes.Count - 1
                    If mLayers.Item(x).Shapes.Item(y).Visible Then
                        If mLayers.Item(x).Shapes.Item(y).Id.Contains(ID) Then
                            mLayers.Item(x).Shapes.Item(y).Selected() = True
                        End If
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Setting the value re-lays out the rulers and drawing surface at once through
        ''' SetScrollbar.
        ''' </summary>
        Public Property ScrollBarStatus() As ScrollBars
            Get
                Return mScrollBarStatus
            End Get
            Set(ByVal Value As ScrollBars)
                mScrollBarStatus = Value
                SetScrollbar()
            End Set
        End Property

        ''' <summary>
        ''' Positions the two rulers, each 16 pixels thick, inside pnlMain and sizes picMain to the
        ''' remaining space.
        ''' </summary>
        Private Sub SetScrollbar()
            Try

                Select Case mScrollBarStatus
                    Case ScrollBars.None
                        rbHorizontal.Visible = False
                        rbVertical.Visible = False
                        picMain.Top = 0
                        picMain.Left = 0
                        ' With no rulers the drawing surface fills the whole panel.
                        picMain.Size = pnlMain.Size

                    Case ScrollBars.Vertical
                        rbHorizontal.Visible = False

                        rbVertical.Visible = True
                        rbVertical.Width = 16
                        rbVertical.Height = pnlMain.Height
                        rbVertical.Top = 0
                        rbVertical.Left = 0

                        picMain.Top = 0
                        picMain.Left = K_Cross
                        ' The surface is offset by K_Cross and narrowed by 15 pixels (16 minus 1);
                        ' a 400x300 panel gives a 385x300 surface.
                        picMain.Size = New Size(pnlMain.Width - 16 + 1, pnlMain.Height)

                    Case ScrollBars.Horizontal
                        rbVertical.Visible = False

                        rbHorizontal.Visible = True
                        rbHorizontal.Width = pnlMain.Width
                        rbHorizontal.Height = 16
                        rbHorizontal.Top = 0
                        rbHorizontal.Left = 0

                        picMain.Top = K_Cross
                        picMain.Left = 0
                        ' Mirror of the vertical case: the surface is moved down by K_Cross and
                        ' made 15 pixels shorter.
                        picMain.Size = New Size(pnlMain.Width, pnlMain.Height - 16 + 1)

                    Case ScrollBars.Both
                        'Vert
                        rbVertical.Left = 0
                        rbVertical.Visible = True
                        rbVertical.Width = 16
                        ' With both rulers each is shortened by 15 pixels and offset by K_Cross so
                        ' the two do not overlap in the corner.
                        rbVertical.Height = pnlMain.Height - 16 + 1

                        'Hor
                        rbHorizontal.Visible = True
                        rbHorizontal.Width = pnlMain.Width - 16 + 1
                        rbHorizontal.Height = 16
                        rbHorizontal.Top = 0
                        rbHorizontal.Left = K_Cross

                        rbVertical.Top = K_Cross
                        rbVertical.Left = 0


                        picMain.Top = K_Cross
                        picMain.Left = K_Cross
                        ' A 400x300 panel gives a 385x285 surface here.
                        picMain.Size = New Size(pnlMain.Width - 16 + 1, pnlMain.Height - 16 + 1)

                End Select

            Catch ex As Exception
                Throw New Exception("Designer2D.SetScrollbar: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Opens txtTextInput next to the mouse pointer when a digit key or Alt plus the tilde key
        ''' is pressed while the box is hidden, and seeds it with the typed character. On Error
        ''' Resume Next means a failing step is skipped and the remaining steps still run.
        ''' </summary>
        Private Sub Designer2D_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            On Error Resume Next

            ' Key codes 96 to 105 are NumPad0 to NumPad9 and 48 to 57 are the top-row digits; the
            ' Not Visible test keeps later keystrokes going to the already open box.
            If ((CInt(e.KeyCode) >= 96 And CInt(e.KeyCode) <= 105) Or (CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 57) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemtilde And My.Computer.Keyboard.AltKeyDown)) And Not Me.txtTextInput.Visible Then

                Me.txtTextInput.BringToFront()
                Me.txtTextInput.Width = 60
                Me.txtTextInput.Location = Me.picMain.PointToClient(MousePosition)


                ' Moves the box 20 pixels right of the pointer and raises it by half its height so
                ' it is vertically centred on the pointer.
                Me.txtTextInput.Location = New Point(Me.txtTextInput.Location.X + 20, Me.txtTextInput.Location.Y - Me.txtTextInput.Height / 2)

                Dim nx As Single = Me.txtTextInput.Location.X
                Dim ny As Single = Me.txtTextInput.Location.Y

                ' Keeps the box inside picMain with a 20 pixel margin; with picMain 500 wide, X
                ' 470 and width 60, 530 exceeds 500 so X becomes 420.
                If Me.txtTextInput.Location.X + Me.txtTextInput.Width > Me.picMain.Width Then
                    nx = Me.picMain.Width - Me.txtTextInput.Width - 20

                End If

                If Me.txtTextInput.Location.Y + Me.txtTextInput.Height > Me.picMain.Height Then
                    ny = Me.picMain.Height - Me.txtTextInput.Height - 20
                End If

                Me.txtTextInput.Location = New Point(nx, ny)

                Me.txtTextInput.Visible = True

                If e.KeyCode = Keys.Oemtilde Then
                    Me.txtTextInput.Text = "@"
                ElseIf e.KeyCode = Keys.Decimal Then

                Else
                    If CInt(e.KeyCode) >= 96 And CInt(e.KeyCode) <= 105 Then
                        ' Turns the key code into its digit: NumPad7 has code 103, so 103 minus 96
                        ' is 7 and the text becomes "7".
                        Me.txtTextInput.Text = Chr(Asc("0") + (e.KeyCode - 96))
                    Else
                        Me.txtTextInput.Text = Chr(Asc("0") + (e.KeyCode - 48))
                    End If
                End If

                Me.txtTextInput.SelectionLength = 0
                ' Places the caret after the seeded character so further typing continues the
                ' number.
                Me.txtTextInput.SelectionStart = 1
                Me.txtTextInput.Focus()

            End If

        End Sub

        ''' <summary>
        ''' Each resize makes the paper match the control's new width and height, resets both
        ''' scrollbars to start at 0 over that size using mScrollFactor, and gives the magnetic
        ''' lines the same paper size. When Esci is True nothing happens.
        ''' </summary>
        Private Sub Designer2D_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            On Error Resume Next

            If Me.Esci = True Then
                Exit Sub
            End If


            SetPaperSize(Me.Width, Me.Height)
            mPaperWidth = Me.Width
            mPaperHeight = Me.Height

            Me.sbVertical.SetScrollBarValue(0, Me.Height, mScrollFactor)
            Me.sbHorizontal.SetScrollBarValue(0, Me.Width, mScrollFactor)

            mMagneticLines.SetPaperSize(Me.Width, Me.Height)

            Me.Refresh()
            ' Ruler and surface layout is redone last, after the refresh, so it uses the current
            ' pnlMain size.
            SetScrollbar()


        End Sub


        ''' <summary>
        ''' Has the event handler signature so it can be attached to an event; it forwards to the
        ''' parameterless FocusOnTop overload.
        ''' </summary>
        Private Sub FocusOnTop(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                FocusOnTop()
            Catch ex As Exception
                Throw New Exception("Designer2D.FocusOnTop: " & ex.Message)
            End Try

        End Sub


        Private Sub picMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain.DoubleClick
            ' Re-raises picMain's double click as this control's DoubleClick, passing picMain as
            ' the sender.
            RaiseEvent DoubleClick(sender, e)
        End Sub

        ''' <summary>
        ''' Handles four kinds of drop: a single Shape, a DragDropCollection of serialized shapes, a
        ''' MagneticLineDragInfo, or data whose first format name contains "Sagomato" or "Modello".
        ''' The drop point is taken from mDragX and mDragY, which picMain_DragOver stores on every
        ''' move.
        ''' </summary>
        Private Sub picMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picMain.DragDrop
            Try


                If e.Data.GetData(GetType(Shape)) IsNot Nothing Then

                    Dim curNewShape As Shape
                    curNewShape = CType(e.Data.GetData(GetType(Shape)), Shape)


                    If Not curNewShape Is Nothing Then

                        e.Effect = DragDropEffects.Copy
                        'Int your Becked Control this is the way to convert MousePosition to Control Position
                        Dim p As Point = picMain.PointToClient(New Point(mDragX, mDragY))

                        ' here you must convert pixel position in real position (cm, mm ...)
                        Dim realDropX As Single = rbHorizontal.GetRealDimension(p.X - rbHorizontal.StartPoint)
                        ' Pixel positions are made relative to each ruler's StartPoint before
                        ' GetRealDimension converts them into drawing units.
                        Dim realDropY As Single = rbVertical.GetRealDimension(p.Y - rbVertical.StartPoint)
                        Dim translationSnapArgs As New SnapArgs
                        translationSnapArgs.HorizontalSnap = -1 : translationSnapArgs.VerticalSnap = -1
                        translationSnapArgs.GridStartX = 0 : translationSnapArgs.GridStartY = 0

                        ' The shape is moved by the drop point itself, measured from origin 0,0.
                        Dim myTranslation As New Translation(New BaseTransformation(New PointF(realDropX, realDropY), New PointF(0, 0), nmDesigner2DStatus.ShouldStart), nmDesigner2DStatus.Moving, True, translationSnapArgs)
                        Dim x As Integer
                        For x = 0 To curNewShape.BaseShapes.Count - 1
                            curNewShape.BaseShapes(x).ApplyTransformation(myTranslation)
                        Next

                        ' The translation has already been applied to the shape, but the shape is
                        ' added only when a layer is selected; otherwise LayerNotSelectedException
                        ' is raised.
                        If mLayers.SelectedIndex = -1 Then
                            Throw New LayerNotSelectedException
                        Else
                            mLayers.SelectedLayer.Shapes.Add(curNewShape)
                        End If
                    Else

                    End If

                ElseIf e.Data.GetData(GetType(DragDropCollection)) IsNot Nothing Then

                    Dim curNewShapeCollection As DragDropCollection
                    curNewShapeCollection = CType(e.Data.GetData(GetType(DragDropCollection)), DragDropCollection)

                    If Not curNewShapeCollection Is Nothing Then

                        'Qua deseleziono tutti gli shape
                        DeselectAllShape()

                        e.Effect = DragDropEffects.Copy
                        'Int your Becked Control this is the way to convert MousePosition to Control Position
                        Dim p As Point = picMain.PointToClient(New Point(mDragX, mDragY))
                        ' here you must convert pixel position in real position (cm, mm ...)
                        Dim realDropX As Single = rbHorizontal.GetRealDimension(p.X - rbHorizontal.StartPoint)
                        Dim realDropY As Single = rbVertical.GetRealDimension(p.Y - rbVertical.StartPoint)
                        ' The offset moves the collection's starting centre onto the drop point: a
                        ' centre of 10,5 dropped at 30,20 gives an offset of 20,15, with the
                        ' centre as the base point.
                        Dim myTranslationBase As New BaseTransformation(New PointF(realDropX - curNewShapeCollection.CenterStartX, realDropY - curNewShapeCollection.CenterStartY), New PointF(curNewShapeCollection.CenterStartX, curNewShapeCollection.CenterStartY), nmDesigner2DStatus.ShouldStart)
                        Dim translationSnapArgs As New SnapArgs
                        translationSnapArgs.HorizontalSnap = -1 : translationSnapArgs.VerticalSnap = -1
                        Dim myTranslation As New Translation(myTranslationBase, nmDesigner2DStatus.Moving, True, translationSnapArgs)


                        If mLayers.SelectedIndex = -1 Then
                            Throw New LayerNotSelectedException
                        Else
                            Dim x As Integer

                            For x = 0 To curNewShapeCollection.Count - 1

                                Dim curXmlDocument As New System.Xml.XmlDocument
                                ' Each item is an XML string that is parsed and turned into a new
                                ' Shape, so the dropped shapes are separate from the shapes the
                                ' items were serialized from.
                                curXmlDocument.LoadXml(curNewShapeCollection.Item(x))
                                Dim newShape As Shape = Shape.Deserialize(curXmlDocument)

                                If Not newShape Is Nothing Then

                                    ' se esiste la forma la sostituisce con il nuovo id 
                                    If mLayers.ExistShape(newShape.Id) Then
                                        ' An id already present in any layer triggers RenewAllId
                                        ' so the pasted shape does not share ids with existing
                                        ' shapes.
                                        newShape.RenewAllId()
                                    End If

                                    Dim y As Integer


                                    For y = 0 To newShape.BaseShapes.Count - 1
                                        newShape.BaseShapes.Item(y).ApplyTransformation(myTranslation)
                                    Next
                                    ' Region points are moved as well as base shapes so the
                                    ' shape's selection region follows its geometry.
                                    For y = 0 To newShape.RegionPoint.Count - 1
                                        newShape.RegionPoint.Item(y).ApplyTransformation(myTranslation)
                                    Next

                                    newShape.Selected = True
                                    mLayers.SelectedLayer.AddNewShape(newShape)

                                    If curNewShapeCollection.Count = 1 Then
                                        ' With a single dropped shape the selection centre is set
                                        ' to that shape's centre axis point.
                                        mSelectionShape.CenterPoint.CopyCoordinate(newShape.RegionPoint.CenterAxisPoint)
                                    End If

                                End If

                                ' Records the id of the first dropped shape, if it was
                                ' deserialized, in mFlagFirstSelectedShape.
                                If x = 0 AndAlso newShape IsNot Nothing Then
                                    mFlagFirstSelectedShape = newShape.Id
                                End If

                                mFlagDragged = True
                                ' Runs once per dropped item, after each shape is added.
                                CheckSelection()
                            Next
                        End If
                    Else
                        e.Effect = DragDropEffects.None

                    End If

                ElseIf e.Data.GetData(GetType(MagneticLineDragInfo)) IsNot Nothing Then
                    Dim curMagneticInfo As MagneticLineDragInfo = e.Data.GetData(GetType(MagneticLineDragInfo))

                    If Not curMagneticInfo Is Nothing Then
                        e.Effect = DragDropEffects.Copy
                        'Int your Becked Control this is the way to convert MousePosition to Control Position
                        Dim p As Point = picMain.PointToClient(New Point(mDragX, mDragY))
                        ' here you must convert pixel position in real position (cm, mm ...)
                        Dim realDropX As Single = rbHorizontal.GetRealDimension(p.X - rbHorizontal.StartPoint)
                        Dim realDropY As Single = rbVertical.GetRealDimension(p.Y - rbVertical.StartPoint)

                        'Verifico se sono nel foglio... se non sono in
                        Dim correctPosition As Single = -1

                        ' A horizontal line takes its position from Y and a vertical one from X;
                        ' the drop is accepted only when that position lies within 0 to the paper
                        ' height or width.
                        If curMagneticInfo.LineType = nmMagneticLineType.Horizontal Then
                            If realDropY >= 0 And realDropY <= Me.PaperHeight Then
                                correctPosition = realDropY
                            End If
                        Else
                            If realDropX >= 0 And realDropX <= Me.PaperWidth Then
                                correctPosition = realDropX
                            End If
                        End If

                        ' correctPosition stays -1 for drops outside the paper, so a horizontal
                        ' line dropped at Y equal to -3 is not added.
                        If correctPosition >= 0 Then


                            Dim newMagneticLine As New MagneticLine(curMagneticInfo.LineType, correctPosition, Me.PaperWidth, Me.PaperHeight, mDefaultConfiguration.MarginX, mDefaultConfiguration.MarginY, curMagneticInfo)
                            ' The cast to D2DLine is used to set Selected so the new line starts
                            ' unselected.
                            DirectCast(newMagneticLine, D2DLine).Selected = False
                            mMagneticLines.Add(newMagneticLine)
                        End If

                    End If

                ElseIf e.Data.GetFormats(False)(0).Contains("Sagomato") Or e.Data.GetFormats(False)(0).Contains("Modello") Then
                    e.Effect = DragDropEffects.Copy
                End If
                ' Redraws and takes focus after every handled drop before raising this control's
                ' own DragDrop.
                Me.picMain.Refresh()
                Me.picMain.Focus()

                RaiseEvent DragDrop(sender, e)

            Catch ex As Exception
                Throw New Exception("Designer2D.picMain_DragDrop: " & ex.Message)
            End Try

        End Sub


        Private Sub picMain_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picMain.DragOver
            Try

                ' Single shapes and magnetic lines are always accepted.
                If e.Data.GetDataPresent(GetType(Shape)) = True Or e.Data.GetDataPresent(GetType(MagneticLineDragInfo)) = True Then
                    e.Effect = DragDropEffects.Copy
                ElseIf e.Data.GetDataPresent(GetType(DragDropCollection)) Then
                    Dim curDragDropCollection As DragDropCollection = CType(e.Data.GetData(GetType(DragDropCollection)), DragDropCollection)
                    ' A collection dragged from this same designer, matched by mDesignerId, is
                    ' refused during the drag.
                    If curDragDropCollection.SourceDesignerId = mDesignerId Then
                        e.Effect = DragDropEffects.None
                    Else
                        e.Effect = DragDropEffects.Copy
                    End If
                Else
                    e.Effect = DragDropEffects.None
                End If

                ' Runs after the checks above and overrides their effect, so these format names
                ' are always accepted.
                If e.Data.GetFormats(False)(0).Contains("Sagomato") Or e.Data.GetFormats(False)(0).Contains("Modello") Then
                    e.Effect = DragDropEffects.Copy
                End If

                ' Saves the pointer position for picMain_DragDrop, which converts it to picMain
                ' coordinates.
                mDragX = e.X : mDragY = e.Y


                RaiseEvent DragOver(sender, e)

            Catch ex As Exception
                Throw New Exception("Designer2D.picMain_DragOver: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Horizontal ruler; its StartPoint and GetRealDimension turn drop positions into drawing
        ''' units, and SetScrollbar sets its size and visibility.
        ''' </summary>
        Public WithEvents rbHorizontal As RuleBar
        Public Property goFAST As Boolean

        Public Property goSuperFAST As Boolean
    End Class

End Namespace

' Represents one editable vertex on a 2D design surface. It stores designer-space coordinates and
' draws itself as a small circle or square, depending on whether it is selected, a ghost, or set
' to be drawn when unselected. It also answers hit tests and capability queries from the designer.
' Paint is what rebuilds the cached 16x16 hit region and the bounds, so IsMouseMoving and
' GetMouseMoving only return a hit after the point has been painted at least once. Serialize
' writes each capability flag only when it is False, and Deserialize starts every flag at True, so
' the two stay consistent. A separate, coordinate-only XML form is exposed through
' IXmlSerializable.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Entities
    <Serializable()> Public Class D2DPoint : Inherits D2DShapeBase : Implements IXmlSerializable
        ''' <summary>
        ''' Backing field for Speciale; the only reader is the selected branch of Paint.
        ''' </summary>
        Private _Speciale As Boolean
        ''' <summary>
        ''' Gates painting and GetMouseMoving. IsInRegion and IsMouseMoving do not consult it, so a
        ''' hidden point can still match those two tests.
        ''' </summary>
        Private mVisible As Boolean
        Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal Value As Boolean)
                mVisible = Value
            End Set
        End Property

        Property Speciale() As Boolean
            Get
                Return _Speciale
            End Get
            Set(ByVal value As Boolean)
                _Speciale = value
            End Set
        End Property


#Region "Constructor"
        ''' <summary>
        ''' Silver 2-pixel ring drawn over a selected circle after its fill, giving the selected dot
        ''' a light rim. The point itself owns this pen.
        ''' </summary>
        Private pennabuco As Drawing.Pen = New Drawing.Pen(Color.Silver, 2)
        Private pennaHover As Drawing.Pen = New Drawing.Pen(Color.Silver, 4)
        ''' <summary>
        ''' Takes coordinates that are already in designer space. DrawingWhenNotSelected starts
        ''' False, so a fresh point shows on canvas only while selected or ghosted, even though
        ''' Visible is set True.
        ''' </summary>
        Public Sub New(ByVal piX As Single, ByVal piY As Single, ByVal piPattern As DesignPattern)
            Try
                mX = piX
                mY = piY
                mPattern = piPattern
                mDrawingWhenNotSelected = False
                mDrawStyle = DrawStyleEnum.Circle
                ResetCapabilities()
                Me.Visible = True
            Catch ex As Exception
                ' Rewrapping turns any failure into a plain Exception whose message carries a
                ' "Point.New: " prefix, so callers cannot catch the original exception type.
                Throw New Exception("Point.New: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Converts real-world coordinates to designer space: the start origin is subtracted first,
        ''' then the delegate scales the result. For example, real X 120 with start X 20 passes 100
        ''' to the delegate.
        ''' </summary>
        Public Sub New(ByVal piRealX As Single, ByVal piRealY As Single, ByVal piPattern As DesignPattern, ByVal piDelegate As Designer2D.DelegateGetRealDimension, ByVal piStartX As Single, ByVal piStartY As Single)
            Try
                mX = piDelegate.Invoke(piRealX - piStartX)
                mY = piDelegate.Invoke(piRealY - piStartY)
                mPattern = piPattern
                mDrawingWhenNotSelected = False
                mDrawStyle = DrawStyleEnum.Circle
                ResetCapabilities()
                Me.Visible = True
            Catch ex As Exception
                Throw New Exception("Point.New: " & ex.Message)
            End Try
        End Sub
#End Region

#Region "Property"
        Public Property DrawStyle() As DrawStyleEnum
            Get
                Return mDrawStyle
            End Get
            Set(ByVal Value As DrawStyleEnum)
                mDrawStyle = Value
            End Set
        End Property
        Public Property X() As Single
            Get
                Return mX
            End Get
            Set(ByVal Value As Single)
                mX = Value
            End Set
        End Property
        Public Property Y() As Single
            Get
                Return mY
            End Get
            Set(ByVal Value As Single)
                mY = Value
            End Set
        End Property
        Public Overrides Property Selected() As Boolean
            Get
                Return mSelected
            End Get
            Set(ByVal Value As Boolean)
                mSelected = Value
            End Set
        End Property
        Public Property DrawingWhenNotSelected() As Boolean
            Get
                Return mDrawingWhenNotSelected
            End Get
            Set(ByVal value As Boolean)
                mDrawingWhenNotSelected = value
            End Set
        End Property
        ''' <summary>
        ''' Tests the stored coordinate (mX, mY), without any paint offset, against the caller's
        ''' region. While doNotDrawPoints is set, the point never counts as inside.
        ''' </summary>
        Public Overrides ReadOnly Property IsInRegion(ByVal Region As Region, ByVal Graphics As System.Drawing.Graphics) As Boolean
            Get
                If doNotDrawPoints Then
                    Return False
                Else
                    Dim retVal As Boolean = D2DEntityBase.PointInRegion(Region, Graphics, mX, mY)
                    Return retVal
                End If
            End Get
        End Property
        ''' <summary>
        ''' Hit-tests the cursor against the 16x16 region that Paint last cached. Before the first
        ''' paint, mRegion is Nothing and the answer is False.
        ''' </summary>
        Public Overrides ReadOnly Property IsMouseMoving(ByVal Graphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
            Get
                If doNotDrawPoints Then Return False
                If Not mRegion Is Nothing Then
                    Dim retVal As Boolean = D2DEntityBase.PointInRegion(mRegion, Graphics, CoordinateX, CoordinateY)
                    Return retVal
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>
        ''' Returns event args (type Point, this Id, current selection) only when four conditions
        ''' all hold: the point is visible, points are being drawn, a region has been cached, and
        ''' the cursor falls inside that region. Otherwise it returns Nothing, which callers must
        ''' handle.
        ''' </summary>
        Public Overrides Function GetMouseMoving(ByVal piGraphics As Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
            Try
                If mVisible Then
                    If doNotDrawPoints Then
                        Return Nothing
                    Else
                        If Not mRegion Is Nothing Then
                            'Il se il suo coursore è sopra la region
                            If D2DEntityBase.PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY) Then
                                Return New SelectedObjectEventArgs(SelectedObjectEventArgs.nmObjectType.Point, Me.Id, Me.mSelected)
                            Else 'Se non è sopra la region
                                Return Nothing
                            End If
                        Else
                            Return Nothing
                        End If
                    End If
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Throw New Exception("Point.GetMouseMoving: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Rebuilds the hit region and bounds on every call, then draws the marker whose style
        ''' depends on selection, ghost state and DrawingWhenNotSelected. The paint offset in e
        ''' shifts the point from designer coordinates to screen coordinates.
        ''' </summary>
        Public Overrides Sub Paint(ByVal e As PaintEventArgs, ByVal [Delegate] As Designer2D.DelegateGetVirtualDimension)
            ' Any failing statement below is skipped and execution continues with the next one, so
            ' a bad pen or graphics call never stops the paint pass.
            On Error Resume Next
            ' NaN could not be converted to Integer below. The point is simply not painted, and
            ' its region and bounds keep their values from the previous paint.
            If Single.IsNaN(mX) Or Single.IsNaN(mY) Then Exit Sub
            ' Converting Single to Integer rounds. For example, mX 10.6 with an offset of 5 gives
            ' 15.6, so c becomes 16.
            Dim c As Integer = mX + e.X
            Dim d As Integer = mY + e.Y

            ' 16x16 hit box centred on the screen position. With c = 16, it spans x 8 to 24.
            Dim rectangolo As Drawing.Rectangle = New Rectangle(c - 8, d - 8, 16, 16)
            ' The previous region is disposed before it is replaced, so GDI handles don't pile up
            ' across repaints. This is the region that the mouse hit tests read.
            If Not mRegion Is Nothing Then mRegion.Dispose()
            mRegion = New Region(rectangolo)
            D2DBounds.SetBound(mBounds, mRegion, e.Graphics)
            ' SetRealBound takes an array of points, so the point wraps itself in a one-element
            ' array.
            Dim p(0) As D2DPoint
            p(0) = Me
            D2DBounds.SetRealBound(mRealBounds, p)
            ' The hit region and bounds are already updated at this point, so the point keeps its
            ' geometry even when drawing is suppressed.
            If doNotDrawPoints Then Exit Sub
            e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality
            If Me.mVisible Then
                If mSelected Then
                    ' Alpha is forced to 255, so the selected marker is opaque even if the
                    ' pattern's selected pen is translucent.
                    Dim Colore As Color = Color.FromArgb(255, mPattern.SelectedPen.Color.R, mPattern.SelectedPen.Color.G, mPattern.SelectedPen.Color.B)
                    Dim PennelloSolido As SolidBrush = New SolidBrush(Colore)
                    Dim PennaPunto As Drawing.Pen = New Drawing.Pen(Colore)

                    Dim variazione As Single
                    If Me.Speciale Then variazione = True
                    Dim variazioneMeta As Single = variazione / 2 '0 oppure n. negativo
                    If variazioneMeta < 1 Then
                        variazione = 0
                        variazioneMeta = 0
                    End If
                    ' Selected marker box centred on (c, d). With variazione at 0, it is 6x6
                    ' starting at (c-3, d-3).
                    rectangolo = New Rectangle(c - variazioneMeta - 3, d - variazioneMeta - 3, 6 + variazione, 6 + variazione)

                    Select Case mDrawStyle
                        Case DrawStyleEnum.Rectangle

                            e.Graphics.FillRectangle(mPattern.SelectedFiller, rectangolo)
                            ' The square's outline always uses the fixed 6x6 box, not rectangolo.
                            e.Graphics.DrawRectangle(mPattern.SelectedPen, c - 3, d - 3, 6, 6)
                        Case DrawStyleEnum.Circle
                            ' Drawing order is outline, then fill, then the silver ring on top, so
                            ' the ring stays visible over the fill.
                            e.Graphics.DrawEllipse(PennaPunto, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                            e.Graphics.FillEllipse(PennelloSolido, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                            e.Graphics.DrawEllipse(pennabuco, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)

                    End Select
                    ' The brush and pen are created on every paint and disposed here. The
                    ' pattern's pens and fillers belong to mPattern and are left alone.
                    PennelloSolido.Dispose()
                    PennaPunto.Dispose()
                Else
                    ' A ghost marker is always drawn at a fixed 6x6 with the pattern's ghost pen
                    ' and filler, whatever DrawingWhenNotSelected says.
                    If mIsGhost Then
                        rectangolo = New Rectangle(c - 3, d - 3, 6, 6)
                        Select Case mDrawStyle
                            Case DrawStyleEnum.Rectangle
                                e.Graphics.FillRectangle(mPattern.GhostFiller, c - 3, d - 3, 6, 6)
                                e.Graphics.DrawRectangle(mPattern.GhostPen, c - 3, d - 3, 6, 6)
                            Case DrawStyleEnum.Circle
                                e.Graphics.DrawEllipse(mPattern.GhostPen, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                                e.Graphics.FillEllipse(mPattern.GhostFiller, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                        End Select
                    Else
                        ' Here rectangolo is still the 16x16 hit box, so the normal unselected
                        ' marker is drawn at hit-box size, larger than the 6x6 selected marker.
                        If mDrawingWhenNotSelected Then
                            Select Case mDrawStyle
                                Case DrawStyleEnum.Rectangle
                                    e.Graphics.FillRectangle(mPattern.NormalFiller, rectangolo)
                                    e.Graphics.DrawRectangle(mPattern.NormalPen, rectangolo)
                                Case DrawStyleEnum.Circle
                                    e.Graphics.DrawEllipse(mPattern.NormalPen, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                                    e.Graphics.FillEllipse(mPattern.NormalFiller, rectangolo.X, rectangolo.Y, rectangolo.Width, rectangolo.Height)
                            End Select
                        End If
                    End If
                End If
            End If

            ' Restores the faster smoothing mode. The early exits above happen before the mode was
            ' raised, so they leave it untouched.
            e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighSpeed
        End Sub
        Public Overrides Sub ApplyTransformation(ByVal piTransformation As BaseTransformation)
            Try
                ' The transformation object does the actual work on this point. Failures are
                ' rewrapped with a method prefix.
                piTransformation.Apply(Me)
            Catch ex As Exception
                Throw New Exception("D2DPoint.ApplyTransformation: " & ex.Message)
            End Try
        End Sub
        Public Overrides Sub RevertTransformation(ByVal piTransformation As BaseTransformation)
            Try
                ' Counterpart of ApplyTransformation: the transformation undoes itself on this
                ' point.
                piTransformation.Revert(Me)
            Catch ex As Exception
                Throw New Exception("D2DPoint.RevertTransformation: " & ex.Message)
            End Try
        End Sub
#End Region

#Region "Capability"
        ''' <summary>
        ''' Turns every stretch, rotate and deform flag on. Both constructors call it, so a new
        ''' point allows every action until the flags are changed.
        ''' </summary>
        Protected Sub ResetCapabilities()
            mCanRotate = True
            mCanStretchNordEst = True
            mCanStretchNord = True
            mCanStretchNordOvest = True
            mCanStretchOvest = True
            mCanStretchEst = True
            mCanStretchSudEst = True
            mCanStretchSud = True
            mCanStretchSudOvest = True
            mCanDeformingHorizontal = True
            mCanDeformingVertical = True
        End Sub
        Public Property CanStretchNord() As Boolean
            Get
                Return mCanStretchNord
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchNord = Value
            End Set
        End Property
        Public Property CanStretchEst() As Boolean
            Get
                Return mCanStretchEst
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchEst = Value
            End Set
        End Property
        Public Property CanStretchSud() As Boolean
            Get
                Return mCanStretchSud
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchSud = Value
            End Set
        End Property
        Public Property CanStretchOvest() As Boolean
            Get
                Return mCanStretchOvest
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchOvest = Value
            End Set
        End Property
        Public Property CanStretchNordOvest() As Boolean
            Get
                Return mCanStretchNordOvest
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchNordOvest = Value
            End Set
        End Property
        Public Property CanStretchNordEst() As Boolean
            Get
                Return mCanStretchNordEst
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchNordEst = Value
            End Set
        End Property
        Public Property CanStretchSudOvest() As Boolean
            Get
                Return mCanStretchSudOvest
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchSudOvest = Value
            End Set
        End Property
        Public Property CanStretchSudEst() As Boolean
            Get
                Return mCanStretchSudEst
            End Get
            Set(ByVal Value As Boolean)
                mCanStretchSudEst = Value
            End Set
        End Property
        Public Property CanRotate() As Boolean
            Get
                Return mCanRotate
            End Get
            Set(ByVal Value As Boolean)
                mCanRotate = Value
            End Set
        End Property
        Public Property CanDeformingHorizontal() As Boolean
            Get
                Return mCanDeformingHorizontal
            End Get
            Set(ByVal Value As Boolean)
                mCanDeformingHorizontal = Value
            End Set
        End Property
        Public Property CanDeformingVertical() As Boolean
            Get
                Return mCanDeformingVertical
            End Get
            Set(ByVal Value As Boolean)
                mCanDeformingVertical = Value
            End Set
        End Property
        ''' <summary>
        ''' Maps each stretching direction and Rotating to its own flag. Deforming is allowed if
        ''' either axis is enabled. Any other status returns True, so unlisted actions are never
        ''' blocked.
        ''' </summary>
        Public Function CanDoAction(ByVal piAction As Common.nmDesigner2DStatus) As Boolean
            Select Case piAction
                Case Common.nmDesigner2DStatus.StretchingNordOvest : Return mCanStretchNordOvest
                Case Common.nmDesigner2DStatus.StretchingNord : Return mCanStretchNord
                Case Common.nmDesigner2DStatus.StretchingNordEst : Return mCanStretchNordEst
                Case Common.nmDesigner2DStatus.StretchingOvest : Return mCanStretchOvest
                Case Common.nmDesigner2DStatus.StretchingEst : Return mCanStretchEst
                Case Common.nmDesigner2DStatus.StretchingSudOvest : Return mCanStretchSudOvest
                Case Common.nmDesigner2DStatus.StretchingSud : Return mCanStretchSud
                Case Common.nmDesigner2DStatus.StretchingSudEst : Return mCanStretchSudEst
                Case Common.nmDesigner2DStatus.Rotating : Return mCanRotate
                Case Common.nmDesigner2DStatus.Deforming : Return mCanDeformingHorizontal Or mCanDeformingVertical
                Case Else : Return True
            End Select
        End Function
#End Region

#Region "Public Function"
        ''' <summary>
        ''' Builds the copy through the first constructor with a cloned pattern, then copies the
        ''' state across. Speciale and the real bounds are not copied, so the clone has its own
        ''' values for those.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Try
                Dim p As D2DPoint = New D2DPoint(X, Y, mPattern.Clone)
                p.Bounds = mBounds.Clone
                p.CanDeformingHorizontal = mCanDeformingHorizontal
                p.CanDeformingVertical = mCanDeformingVertical
                p.CanRotate = mCanRotate
                p.CanStretchEst = mCanStretchEst
                p.CanStretchNord = mCanStretchNord
                p.CanStretchNordEst = mCanStretchNordEst
                p.CanStretchNordOvest = mCanStretchNordOvest
                p.CanStretchOvest = mCanStretchOvest
                p.CanStretchSud = mCanStretchSud
                p.CanStretchSudEst = mCanStretchSudEst
                p.CanStretchSudOvest = mCanStretchSudOvest
                p.DrawingWhenNotSelected = mDrawingWhenNotSelected
                p.doNotDrawPoints = doNotDrawPoints
                p.DrawStyle = mDrawStyle
                ' The suffix keeps the clone's Id distinct from the source. Call RenewId if a
                ' fresh GUID is needed.
                p.Id = mId & "_CLONED"
                p.IsGhost = mIsGhost
                ' Cloning the region lets the copy answer mouse hit tests before it is painted for
                ' the first time.
                If Not mRegion Is Nothing Then p.mRegion = mRegion.Clone
                p.Selected = mSelected
                p.Visible = Me.Visible
                Return p
            Catch ex As Exception
                Throw New Exception("D2DPoint.Clone: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Writes the point under the default element name POINT. The overload lets a container
        ''' store a point under a different element name.
        ''' </summary>
        Public Overrides Sub Serialize(ByRef piXMLWriter As XmlTextWriter)
            Try
                Serialize(piXMLWriter, "POINT")
            Catch ex As Exception
                Throw New Exception("Point.Serialize: " & ex.Message)
            End Try
        End Sub
        Public Overloads Sub Serialize(ByRef piXMLWriter As XmlTextWriter, ByVal piElementName As String)
            Try
                piXMLWriter.WriteStartElement(piElementName)
                piXMLWriter.WriteAttributeString("ID", mId)
                ' Coordinates are written with the current culture's number formatting.
                piXMLWriter.WriteAttributeString("X", mX.ToString)
                piXMLWriter.WriteAttributeString("Y", mY.ToString)
                ' The draw style is stored as its numeric byte value, and Deserialize casts it
                ' back.
                piXMLWriter.WriteAttributeString("DRAWSTYLE", CByte(mDrawStyle).ToString)
                piXMLWriter.WriteAttributeString("VISIBLE", mVisible.ToString)
                piXMLWriter.WriteAttributeString("PENWIDTH", mPenWidth.ToString)
                ' Each capability flag, and DRAWINGWHENNOTSELECTED, is written only when False.
                ' Deserialize starts these at True, so an omitted attribute restores as True.
                If Not mCanDeformingHorizontal Then piXMLWriter.WriteAttributeString("CANDEFORMINGHORIZONTAL", mCanDeformingHorizontal.ToString)
                If Not mCanDeformingVertical Then piXMLWriter.WriteAttributeString("CANDEFORMINGVERTICAL", mCanDeformingVertical.ToString)
                If Not mCanRotate Then piXMLWriter.WriteAttributeString("CANROTATE", mCanRotate.ToString)
                If Not mCanStretchEst Then piXMLWriter.WriteAttributeString("CANSTRETCHEST", mCanStretchEst.ToString)
                If Not mCanStretchNord Then piXMLWriter.WriteAttributeString("CANSTRETCHNORD", mCanStretchNord.ToString)
                If Not mCanStretchNordEst Then piXMLWriter.WriteAttributeString("CANSTRETCHNORDEST", mCanStretchNordEst.ToString)
                If Not mCanStretchNordOvest Then piXMLWriter.WriteAttributeString("CANSTRETCHNORDOVEST", mCanStretchNordOvest.ToString)
                If Not mCanStretchOvest Then piXMLWriter.WriteAttributeString("CANSTRETCHOVEST", mCanStretchOvest.ToString)
                If Not mCanStretchSud Then piXMLWriter.WriteAttributeString("CANSTRETCHSUD", mCanStretchSud.ToString)
                If Not mCanStretchSudEst Then piXMLWriter.WriteAttributeString("CANSTRETCHSUDEST", mCanStretchSudEst.ToString)
                If Not mCanStretchSudOvest Then piXMLWriter.WriteAttributeString("CANSTRETCHSUDOVEST", mCanStretchSudOvest.ToString)
                If Not mDrawingWhenNotSelected Then piXMLWriter.WriteAttributeString("DRAWINGWHENNOTSELECTED", mDrawingWhenNotSelected.ToString)
                ' The pattern is nested as a child element, and Deserialize reads it back through
                ' the DESIGNPATTERN child node.
                mPattern.Serialize(piXMLWriter)
                piXMLWriter.WriteEndElement()
            Catch ex As Exception
                Throw New Exception("Point.Serialize: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Reads the core attributes (Id, coordinates, style, visibility) and the optional flags,
        ''' rebuilds the pattern from its child node, then constructs and fills the point.
        ''' </summary>
        Public Shared Function Deserialize(ByVal piNode As XmlNode) As D2DPoint
            Try
                Dim readId As String = ""
                Dim readX As Single = 0
                Dim readY As Single = 0
                Dim readDrawStyle As Byte = 0
                Dim readVisible As Boolean = False
                ' These locals start True to mirror Serialize, which leaves out flags that are
                ' True.
                Dim readCanDeformingHorizontal As Boolean = True
                Dim readCanDeformingVertical As Boolean = True
                Dim readCanRotate As Boolean = True
                Dim readCanStretchEst As Boolean = True
                Dim readCanStretchNord As Boolean = True
                Dim readCanStretchNordEst As Boolean = True
                Dim readCanStretchNordOvest As Boolean = True
                Dim readCanStretchOvest As Boolean = True
                Dim readCanStretchSud As Boolean = True
                Dim readCanStretchSudEst As Boolean = True
                Dim readCanStretchSudOvest As Boolean = True
                Dim readDrawingWhenNotSelected As Boolean = True
                Dim pattern As DesignPattern = Nothing

                Common.ReadAttributes(piNode, "ID", readId, True)
                Common.ReadAttributes(piNode, "X", readX, True)
                Common.ReadAttributes(piNode, "Y", readY, True)
                Common.ReadAttributes(piNode, "DRAWSTYLE", readDrawStyle, True)
                Common.ReadAttributes(piNode, "VISIBLE", readVisible, True)
                Common.ReadAttributes(piNode, "CANDEFORMINGHORIZONTAL", readCanDeformingHorizontal, False)
                Common.ReadAttributes(piNode, "CANDEFORMINGVERTICAL", readCanDeformingVertical, False)
                Common.ReadAttributes(piNode, "CANROTATE", readCanRotate, False)
                Common.ReadAttributes(piNode, "CANSTRETCHEST", readCanStretchEst, False)
                Common.ReadAttributes(piNode, "CANSTRETCHNORD", readCanStretchNord, False)
                Common.ReadAttributes(piNode, "CANSTRETCHNORDEST", readCanStretchNordEst, False)
                Common.ReadAttributes(piNode, "CANSTRETCHNORDOVEST", readCanStretchNordOvest, False)
                Common.ReadAttributes(piNode, "CANSTRETCHOVEST", readCanStretchOvest, False)
                Common.ReadAttributes(piNode, "CANSTRETCHSUD", readCanStretchSud, False)
                Common.ReadAttributes(piNode, "CANSTRETCHSUDEST", readCanStretchSudEst, False)
                Common.ReadAttributes(piNode, "CANSTRETCHSUDOVEST", readCanStretchSudOvest, False)
                Common.ReadAttributes(piNode, "DRAWINGWHENNOTSELECTED", readDrawingWhenNotSelected, False)

                ' Reads the DESIGNPATTERN child directly under this node; Serialize writes it
                ' there by nesting the pattern inside the point's element.
                pattern = DesignPattern.Deserialize(piNode.SelectSingleNode("DESIGNPATTERN"))

                ' The constructor resets the capabilities and sets Visible True. The lines below
                ' then overwrite these with the values read from XML.
                Dim p As New D2DPoint(readX, readY, pattern)
                p.Id = readId
                ' The byte is cast to DrawStyleEnum without a range check, so an unknown number
                ' becomes an unnamed enum value that Paint's Select Case draws nothing for.
                p.DrawStyle = CType(readDrawStyle, DrawStyleEnum)
                p.Visible = readVisible
                p.CanDeformingHorizontal = readCanDeformingHorizontal
                p.CanDeformingVertical = readCanDeformingVertical
                p.CanRotate = readCanRotate
                p.CanStretchEst = readCanStretchEst
                p.CanStretchNord = readCanStretchNord
                p.CanStretchNordEst = readCanStretchNordEst
                p.CanStretchNordOvest = readCanStretchNordOvest
                p.CanStretchOvest = readCanStretchOvest
                p.CanStretchSud = readCanStretchSud
                p.CanStretchSudEst = readCanStretchSudEst
                p.CanStretchSudOvest = readCanStretchSudOvest
                p.DrawingWhenNotSelected = readDrawingWhenNotSelected
                Return p
            Catch ex As Exception
                Throw New Exception("Point.Deserialize: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Formats as "(x,y)", for example "(10,20)", using current-culture number formatting.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "(" & mX.ToString & "," & mY.ToString & ")"
        End Function
        ''' <summary>
        ''' Copies only the coordinates. Id, pattern, flags and selection stay as they are.
        ''' </summary>
        Public Sub CopyCoordinate(ByVal piPoint As D2DPoint)
            Try
                X = piPoint.X
                Y = piPoint.Y
            Catch ex As Exception
                Throw New Exception("D2DPoint.CopyCoordinate: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Assigns a new GUID string as the Id, for example after cloning.
        ''' </summary>
        Public Overrides Sub RenewId()
            Id = Guid.NewGuid().ToString()
        End Sub
        Public Function ToPointF() As PointF
            Try
                Return New PointF(X, Y)
            Catch ex As Exception
                Throw New Exception("D2DPoint.ToPointF: " & ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' No schema is supplied; the IXmlSerializable contract allows returning Nothing here.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Expects a D2Dpoint element holding two child elements, read strictly in order as X then
        ''' Y; their names are not checked. CSng parses with the current culture, matching the
        ''' formatting in WriteXml.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            reader.ReadStartElement("D2Dpoint")
            mX = CSng(reader.ReadElementString())
            mY = CSng(reader.ReadElementString())
            reader.ReadEndElement()
        End Sub
        ''' <summary>
        ''' Writes only the coordinates, so pattern, Id, style and flags are not part of this
        ''' format; use Serialize to keep them.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteStartElement("D2Dpoint")
            writer.WriteElementString("X", mX.ToString())
            writer.WriteElementString("Y", mY.ToString())
            writer.WriteEndElement()
        End Sub
#End Region
    End Class
End Namespace

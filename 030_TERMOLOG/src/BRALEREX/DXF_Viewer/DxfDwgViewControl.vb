' Shows a CAD model in the pctAnteprima picture box, pans it when the user drags, zooms it with
' the mouse wheel, and on mouse release shows a tooltip with the length of the nearest line or
' polyline. Assigning modello builds the drawables and model bounds, and CalculateTo2DTransform
' then combines pan, zoom, centring and fit-to-bounds into the renderer's To2DTransform. Painting,
' point conversion and entity picking all read that transform. translation and scaleFactor are the
' shared view state, and every change to them must be followed by CalculateTo2DTransform and
' Invalidate for the picture to follow.
Imports WW
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI

Namespace BRALEREX.DXF_Viewer
    Public Class DxfDwgViewControl

    #Region "Dichiarazioni"

        'Dichiarazioni
        Private model As DxfModel
        ''' <summary>
        ''' Holds the drawables built from the model and the current To2DTransform used by Draw and
        ''' by picking.
        ''' </summary>
        Private gdiGraphics3D As GDIGraphics3D
        ''' <summary>
        ''' Model-space extents, used as the source box that is fitted into the control.
        ''' </summary>
        Private _bounds As Bounds3D
        Private modelTransform As Matrix4D = Matrix4D.Identity
        ''' <summary>
        ''' Pan offset in screen pixels, applied after every other step of the view transform.
        ''' </summary>
        Private translation As Vector3D = Vector3D.Zero
        Private lastMouseLocation As Point
        ''' <summary>
        ''' Screen positions of the picked line's endpoints; cleared on each mouse release.
        ''' </summary>
        Private listaPuntiEvidenti As New List(Of Point)
        ''' <summary>
        ''' Zoom multiplier, changed by a factor of 1.3 per wheel notch.
        ''' </summary>
        Private scaleFactor As Double = 1.0
        ''' <summary>
        ''' True between MouseDown and MouseUp; MouseMove pans only while it is set.
        ''' </summary>
        Private _mouseDown As Boolean
        ''' <summary>
        ''' Empty unless the assigned model has one of the listed InsUnits; the hint then shows
        ''' only the number.
        ''' </summary>
        Dim um As String = ""

    #End Region

    #Region "Proprietà"

        'Costruttore
        Public Sub New()
            InitializeComponent()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)

            ' Takes the background from the picture box so CorrectColorForBackgroundColor can
            ' adjust entity colours against the colour actually painted.
            Dim config As New GraphicsConfig()
            config.BackColor = Me.pctAnteprima.BackColor
            config.CorrectColorForBackgroundColor = True
            gdiGraphics3D = New GDIGraphics3D(config)
            ' Starts as an empty box, not Nothing, so the bounds check in CalculateTo2DTransform
            ' passes once a model is set.
            _bounds = New Bounds3D()

        End Sub

        Public Property modello As DxfModel
            Get
                Return Me.model
            End Get
            Set(value As DxfModel)
                Me.model = value
                ' Setting Nothing only stores it, and Paint then draws nothing. Pan and zoom are
                ' kept when a new model is assigned.
                If Me.model IsNot Nothing Then
                    ' Order matters: drawables must exist before BoundingBox can measure them, and
                    ' the bounds must be filled before the transform is fitted to them.
                    gdiGraphics3D.CreateDrawables(Me.model)
                    Me._bounds = New Bounds3D()
                    gdiGraphics3D.BoundingBox(Me._bounds, Me.modelTransform)
                    Me.CalculateTo2DTransform()
                    Me.pctAnteprima.Invalidate()
                    ' Reset first, so a model with no header or an unlisted unit shows a bare
                    ' number.
                    um = ""
                    If Not value.Header Is Nothing Then
                        Select Case value.Header.InsUnits
                            Case DrawingUnits.Centimeters : um = "centimetri"
                            Case DrawingUnits.Feet : um = "piedi"
                            Case DrawingUnits.Meters : um = "metri"
                            Case DrawingUnits.Decimeters : um = "decimetri"
                            Case DrawingUnits.Millimeters : um = "millimetri"
                            Case DrawingUnits.Decameters : um = "decametri"
                            Case DrawingUnits.Miles : um = "miglia"
                            Case DrawingUnits.Hectometers : um = "ettometri"
                            Case DrawingUnits.Gigameters : um = "gigametri"
                            Case DrawingUnits.Inches : um = "pollici"
                            Case DrawingUnits.Yards : um = "iarde"
                        End Select
                    End If
                End If
            End Set
        End Property

    #End Region

    #Region "Anteprima"

        'Anteprima
        Private Sub pctAnteprima_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctAnteprima.Paint
            If Me.modello Is Nothing Then
                Exit Sub
            End If

            ' Draws the content of the gdiGraphics3D object to the Graphics
            ' object provided by the Paint event handler. Setting the
            ' text rendering mode and smoothing mode to nice values as done
            ' below is responsibility of the application.
            With e.Graphics
                .TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
                .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
            End With
            ' Draws using the To2DTransform most recently set by CalculateTo2DTransform.
            gdiGraphics3D.Draw(e.Graphics, pctAnteprima.ClientRectangle)

        End Sub

        'Mouse - Down, Move, Up, Wheel
        Private Sub pctAnteprima_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pctAnteprima.MouseDown
            ' With On Error Resume Next, a failing statement is skipped and the following ones
            ' still run.
            On Error Resume Next
            Me.pctAnteprima.Cursor = Cursors.SizeAll
            lastMouseLocation = e.Location
            _mouseDown = True
        End Sub

        Private Sub pctAnteprima_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pctAnteprima.MouseMove
            On Error Resume Next
            If _mouseDown AndAlso (Me.modello IsNot Nothing) Then
                ' For example, a last position of (100,50) and a current one of (110,45) move the
                ' view by (10,-5).
                Dim deltaX As Integer = e.X - lastMouseLocation.X
                Dim deltaY As Integer = e.Y - lastMouseLocation.Y
                translation += New Vector3D(deltaX, deltaY, 0)
                CalculateTo2DTransform()
                pctAnteprima.Invalidate()
            End If
            lastMouseLocation = e.Location
        End Sub

        Private Sub pctAnteprima_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pctAnteprima.MouseUp
            On Error Resume Next
            ' Picking runs on every release, including the end of a pan drag.
            _mouseDown = False
            Me.pctAnteprima.Cursor = Cursors.Cross
            listaPuntiEvidenti.Clear()
            Dim point = New Point2D(e.X, e.Y)
            Dim distance As Double
            ' Picks in screen space using the current transform, so the result depends on the
            ' present pan and zoom.
            Dim entities = EntitySelector.GetClosestEntities(model, GraphicsConfig.BlackBackgroundCorrectForBackColor, gdiGraphics3D.To2DTransform, point, distance)
            If Not (entities Is Nothing) AndAlso entities.Count > 0 Then
                Dim entity = entities(0).Entity ' Get closest (and first if same distance)
                Select Case True
                    Case TypeOf entity Is DxfLine
                        Dim linea As DxfLine = entity
                        ' The length is in model units and includes any Z difference.
                        Dim segment As Segment3D = New Segment3D(linea.Start, linea.End)
                        Dim length As Double = segment.GetLength()
                        ToolTip1.SetToolTip(Me.pctAnteprima, length.ToString("N5") & " " & um)
                        ' The endpoints are stored as screen pixels so they match what is drawn.
                        listaPuntiEvidenti.Add(ConvertiPunto(linea.Start))
                        listaPuntiEvidenti.Add(ConvertiPunto(linea.End))
                    ' The length is only the distance between the positions of the first two
                    ' segments.
                    Case TypeOf entity Is DxfMLine
                        Dim mLine As DxfMLine = entity
                        ' Assume one segment for simplicity
                        Dim length As Double = (mLine.Segments(1).Position - mLine.Segments(0).Position).GetLength()
                        ToolTip1.SetToolTip(Me.pctAnteprima, length.ToString("N5") & " " & um)
                    Case TypeOf entity Is DxfXLine
                        ' Infinite line, can't really give a length.
                        Exit Sub
                    Case TypeOf entity Is DxfPolyline2D
                        Dim polyline2D As DxfPolyline2D = entity
                        Dim length As Double = 0
                        Dim Indice As Integer = 0
                        ' Indice wraps to 0 on the last vertex of a closed polyline, so with 3 vertices
                        ' the pairs are (0,1), (1,2), (2,0).
                        For i = 0 To polyline2D.Vertices.Count - 1
                            Indice += 1
                            ' On an open polyline the last pass pairs the last vertex with itself,
                            ' so 3 vertices give (0,1), (1,2) and a zero-length (2,2).
                            If Indice = polyline2D.Vertices.Count Then Indice = If(polyline2D.Closed, 0, i)
                            length += New Segment2D(polyline2D.Vertices(i).Position, polyline2D.Vertices(Indice).Position).GetLength()
                        Next
                        ToolTip1.SetToolTip(Me.pctAnteprima, String.Format("Lunghezza totale polilinea: {0} {1}", length.ToString("N5"), um))
                    Case TypeOf entity Is DxfPolyline3D
                        Dim polyline3D As DxfPolyline3D = entity
                        Dim length As Double = 0
                        Dim Indice As Integer = 0
                        For i = 0 To polyline3D.Vertices.Count - 1
                            Indice += 1
                            ' Same pairing as the 2D case, but Segment3D also counts Z
                            ' differences.
                            If Indice = polyline3D.Vertices.Count Then Indice = If(polyline3D.Closed, 0, i)
                            length += New Segment3D(polyline3D.Vertices(i).Position, polyline3D.Vertices(Indice).Position).GetLength()
                        Next
                        ToolTip1.SetToolTip(Me.pctAnteprima, String.Format("Lunghezza totale polilinea: {0} {1}", length.ToString("N5"), um))
                    Case TypeOf entity Is DxfLwPolyline
                        Dim lwPolyline As DxfLwPolyline = entity
                        Dim length As Double = 0
                        Dim Indice As Integer = 0
                        For i = 0 To lwPolyline.Vertices.Count - 1
                            Indice += 1
                            If Indice = lwPolyline.Vertices.Count Then Indice = If(lwPolyline.Closed, 0, i)
                            ' Only straight distances between vertex positions are summed; vertex
                            ' bulges are not read.
                            length += New Segment2D(lwPolyline.Vertices(i).Position, lwPolyline.Vertices(Indice).Position).GetLength()
                        Next
                        ToolTip1.SetToolTip(Me.pctAnteprima, String.Format("Lunghezza totale polilinea: {0} {1}", length.ToString("N5"), um))
                End Select
            Else
                ' No line found.
            End If
        End Sub

        Private Sub pctAnteprima_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pctAnteprima.MouseWheel
            On Error Resume Next
            If Me.modello Is Nothing Then
                Exit Sub
            End If
            ' Captures the transform before the zoom changes, so the cursor point can be mapped
            ' back to model space.
            Dim oldTransform2D = CalculateTo2DTransform()

            ' A zero Delta leaves scaleFactor unchanged.
            Dim sign As Integer = System.Math.Sign(e.Delta)
            If sign > 0 Then
                scaleFactor *= 1.3
            ElseIf sign < 0 Then
                scaleFactor /= 1.3
            End If

            ' Keep point under cursor still
            Dim oldLocation2D As New Point3D(e.X, e.Y, 0)
            ' Model point under the cursor, found through the inverse of the pre-zoom transform.
            Dim oldLocation3D = oldTransform2D.GetInverse().Transform(oldLocation2D)
            Dim newTransform2D = CalculateTo2DTransform()
            Dim newLocation2D = newTransform2D.Transform(oldLocation3D)
            ' For example, with the cursor at (200,100), if the new transform puts that point at
            ' (230,120), translation gains (-30,-20) and the point returns under the cursor.
            translation += oldLocation2D - newLocation2D

            ' Recomputes with the corrected translation; the call above had already stored the
            ' uncorrected one into To2DTransform.
            CalculateTo2DTransform()
            pctAnteprima.Invalidate()

        End Sub

    #End Region

    #Region "Metodi"

        Private Sub pctAnteprima_Resize(sender As Object, e As EventArgs) Handles pctAnteprima.Resize
            ' The fit and the centring depend on the client size, so they must be recomputed
            ' whenever it changes.
            CalculateTo2DTransform()
            pctAnteprima.Invalidate()
        End Sub

        Private Function ConvertiPunto(p As Point2D) As Point
            On Error Resume Next
            ' CInt rounds to the nearest integer, with halves going to the even value.
            Dim punto As Point2D = gdiGraphics3D.To2DTransform.TransformTo2D(p)
            Return New Point(CInt(punto.X), CInt(punto.Y))

        End Function

        ' Calculates the transformation from model space to 2D screen space.
        Private Function CalculateTo2DTransform() As Matrix4D
            On Error Resume Next
            Dim transform As Matrix4D = Matrix4D.Identity
            ' Without a model or bounds, returns Identity and leaves the renderer's transform as
            ' it was.
            If (Me.modello IsNot Nothing) AndAlso (_bounds IsNot Nothing) Then
                Dim yDisplacement As Double = Me.pctAnteprima.ClientSize.Height / 2.0
                Dim xDisplacement As Double = Me.pctAnteprima.ClientSize.Width / 2.0
                ' Margin in pixels: 5 on the left and bottom edges of the target box, 2*5 on the
                ' right and top.
                Dim scale As Double = 5.0
                ' Applied right to left, the bounds are fitted to the margin box with Y flipped
                ' and centred on the origin, then zoomed about that origin, moved to the middle of
                ' the control, and finally panned. For a 400x300 client the target corners are
                ' (5,290) and (390,5).
                transform = Transformation4D.Translation(translation) * Transformation4D.Translation(xDisplacement, yDisplacement, 0) * Transformation4D.Scaling(scaleFactor) * _
                DxfUtil.GetScaleTransform(_bounds.Corner1, _bounds.Corner2, _bounds.Center, New Point3D(scale, Me.pctAnteprima.ClientSize.Height - 2 * scale, 0), New Point3D(Me.pctAnteprima.ClientSize.Width - 2 * scale, scale, 0), Point3D.Zero)

                ' The stored transform also applies modelTransform, but the returned value does
                ' not.
                gdiGraphics3D.To2DTransform = transform * modelTransform
            End If
            Return transform
        End Function

    #End Region

    End Class
End Namespace

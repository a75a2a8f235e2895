' Loads DXF or DWG drawings through the WW.Cad library and turns their entities into scaled 2D
' lists of lines, points, polygons and texts. On the instance path, ImportaDXF reads the file into
' the stored model and records the origin offsets and status form. CaricaShapes or GetBounds then
' work on that stored model. CaricaShapes draws the model through a CoordinatesCollector to gather
' lines and texts, then adds MTEXT entities itself and drops excluded layers. The Shared Leggi
' functions are independent: each reads its own file, keeps only entities on one layer matched
' case-insensitively, optionally recentres on the drawing's bounds centre, and returns geometry,
' with texts through a ByRef list.
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.IO
Imports TERMOLOG.Archivi.DXF.CoordinatesCollector
Imports WW.Cad.Drawing
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Strumenti
Imports WW.Cad.Drawing.DrawContext.Wireframe


Namespace DXF
    <Serializable()>
    Public Class dxf
        ''' <summary>
        ''' Starts as an empty model, so GetBounds and CaricaShapes see no entities until ImportaDXF
        ''' has loaded a file; a failed read leaves the previous model in place because the
        ''' assignment is skipped.
        ''' </summary>
        Private Property model As DxfModel = New DxfModel
        ''' <summary>
        ''' Origin offsets set by ImportaDXF and passed to the CoordinatesCollector in CaricaShapes.
        ''' </summary>
        Private Property mOx As Single
        Private Property mOy As Single
        ''' <summary>
        ''' Filled from the model's layer table by CaricaShapes; it stays Nothing until that method
        ''' has run.
        ''' </summary>
        Property ListaLayers As DxfLayerCollection
        ''' <summary>
        ''' Status form remembered by ImportaDXF; CaricaShapes uses the form passed to it instead.
        ''' </summary>
        Property _frm As frmStatus

        ''' <summary>
        ''' Needs ImportaDXF first, since it reads the stored model and offsets. Lines and texts
        ''' come from drawing the whole model into the collector. The ByRef ListaTesti is replaced
        ''' by the collector's own list, so any list passed in is discarded, and MTEXT entries are
        ''' appended to the collector's list. Lines whose layer is in ExcludedLayerDictionary are
        ''' removed afterwards. Texts from the collector are not filtered by that dictionary, only
        ''' the MTEXT added here. With a Nothing dictionary every collected line is returned.
        ''' </summary>
        Function CaricaShapes(ByVal frm As TERMOLOG.Strumenti.frmStatus, ByRef ListaTesti As List(Of TestoDXF), Optional ExcludedLayerDictionary As Dictionary(Of String, DxfLayer) = Nothing, Optional ByVal Scala As Single = 1, Optional ByVal passiva As Boolean = False) As List(Of LineaDXF)

            'PER COORDINATE

            Dim c As New CoordinatesCollector(mOx, mOy, frm, Scala)
            ' The bar's range is the entity count, and it is reset to zero before drawing; the
            ' same form is also handed to the collector above.
            frm.ProgressBar1.Maximum = model.Entities.Count
            frm.ProgressBar1.Value = 0


            ' Drawing the model space with an identity transform sends every entity through the
            ' collector, which fills its ListaLinee and ListaTesti with scaled coordinates.
            Dim d As New ModelSpace(model, GraphicsConfig.WhiteBackground, WW.Math.Matrix4D.Identity, c)
            model.Draw(d)


            ListaLayers = model.Layers


            ' From here any runtime error is ignored and execution resumes at the next statement,
            ' so a faulty entity can leave a partially filled text in the list rather than
            ' stopping the import.
            On Error Resume Next

            ListaTesti = c.ListaTesti
            For i As Integer = 0 To model.Entities.Count - 1
                ' Only MTEXT is read here; entities with an empty layer name or an excluded layer
                ' are skipped.
                If model.Entities(i).EntityType = "MTEXT" Then
                    Dim t As DxfMText = model.Entities(i)
                    If t.Layer.Name = "" Then Continue For
                    If ExcludedLayerDictionary IsNot Nothing Then
                        If ExcludedLayerDictionary.ContainsKey(t.Layer.Name) Then
                            Continue For
                        End If
                    End If

                    ' The font is built in pixels at the text height and rebuilt below in points,
                    ' the unit of the collector's texts and of a reloaded background. For example,
                    ' Height 2.5 with Scala 40 gives a 100 pt font.
                    Dim Ft As New System.Drawing.Font(t.Style.FontFamily, t.Height, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)

                    Dim nt As New TestoDXF
                    ' The insertion point is only multiplied by Scala; for example (3, 4) with
                    ' Scala 40 becomes (120, 160).
                    nt.p = New Drawing.PointF(t.InsertionPoint.X * Scala, t.InsertionPoint.Y * Scala)
                    nt.Colore = t.Color.ToSystemDrawingColor
                    nt.Layer = t.Layer.Name
                    nt.Rotazione = t.Rotation
                    ' Top attachment maps to vertical Near and Bottom to Far, Left to horizontal
                    ' Near and Right to Far; for example MiddleRight gives Far horizontally and
                    ' Center vertically. A value outside the nine cases leaves the TestoDXF
                    ' defaults.
                    Select Case t.AttachmentPoint
                        Case WW.Cad.Model.Entities.AttachmentPoint.BottomCenter
                            nt.AllineaH = StringAlignment.Center
                            nt.AllineaV = StringAlignment.Far
                        Case WW.Cad.Model.Entities.AttachmentPoint.BottomLeft
                            nt.AllineaH = StringAlignment.Near
                            nt.AllineaV = StringAlignment.Far
                        Case WW.Cad.Model.Entities.AttachmentPoint.BottomRight
                            nt.AllineaH = StringAlignment.Far
                            nt.AllineaV = StringAlignment.Far
                        Case WW.Cad.Model.Entities.AttachmentPoint.MiddleCenter
                            nt.AllineaH = StringAlignment.Center
                            nt.AllineaV = StringAlignment.Center
                        Case WW.Cad.Model.Entities.AttachmentPoint.MiddleLeft
                            nt.AllineaH = StringAlignment.Near
                            nt.AllineaV = StringAlignment.Center
                        Case WW.Cad.Model.Entities.AttachmentPoint.MiddleRight
                            nt.AllineaH = StringAlignment.Far
                            nt.AllineaV = StringAlignment.Center
                        Case WW.Cad.Model.Entities.AttachmentPoint.TopCenter
                            nt.AllineaH = StringAlignment.Center
                            nt.AllineaV = StringAlignment.Near
                        Case WW.Cad.Model.Entities.AttachmentPoint.TopLeft
                            nt.AllineaH = StringAlignment.Near
                            nt.AllineaV = StringAlignment.Near
                        Case WW.Cad.Model.Entities.AttachmentPoint.TopRight
                            nt.AllineaH = StringAlignment.Far
                            nt.AllineaV = StringAlignment.Near
                    End Select
                    ' The new font keeps the family name and style and multiplies the size by
                    ' Scala; the pixel-based font is disposed once its values are copied.
                    nt.Font = New System.Drawing.Font(Ft.Name, Ft.Size * Scala, Ft.Style)
                    Ft.Dispose()
                    nt.Testo = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.SimplifiedText, True)
                    ListaTesti.Add(nt)
                End If
            Next i

            ' The filtered copy is written back into the collector's list instead of returning ls,
            ' so the returned object is the same list the collector built. For example, lines on
            ' layers A, B, A with B excluded leave the two A lines in their original order.
            If ExcludedLayerDictionary IsNot Nothing Then
                Dim ls As New List(Of LineaDXF)

                For ilayer = 0 To c.ListaLinee.Count - 1
                    If ExcludedLayerDictionary.ContainsKey(c.ListaLinee(ilayer).Layer) Then
                        Continue For
                    End If
                    ls.Add(c.ListaLinee(ilayer))
                Next
                c.ListaLinee.Clear()
                For i = 0 To ls.Count - 1
                    c.ListaLinee.Add(ls(i))
                Next
            End If
            Return c.ListaLinee

        End Function



        ''' <summary>
        ''' Picks the reader by extension: names ending in .dxf, in any case, go to DxfReader and
        ''' everything else to DwgReader. Offsets and form are stored before reading, so they change
        ''' even if the read fails. The Integer 1 or 0 becomes True or False, and False means an
        ''' error was raised during the read.
        ''' </summary>
        Public Function ImportaDXF(ByVal NomeFile As String, ByVal ox As Single, ByVal oy As Single, ByVal frm As TERMOLOG.Strumenti.frmStatus) As Boolean
            On Error Resume Next
            mOx = ox
            mOy = oy
            _frm = frm
            Err.Clear()

            If NomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(NomeFile)
            Else
                model = DwgReader.Read(NomeFile)
            End If


            If Err.Number = 0 Then
                Return 1
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' The rectangle is built from the bounds minimum and extent in drawing units, with Y as in
        ''' the drawing; for example min (1, 2) and max (11, 7) give X 1, Y 2, width 10, height 5.
        ''' </summary>
        Public Function GetBounds() As RectangleF
            On Error Resume Next
            Dim bc As New BoundsCalculator
            bc.GetBounds(model)

            Return New RectangleF(bc.Bounds.Min.X, bc.Bounds.Min.Y, bc.Bounds.Delta.X, bc.Bounds.Delta.Y)

        End Function

        ''' <summary>
        ''' Reads rectangles as four-point groups. For each POLYLINE or LWPOLYLINE on the layer with
        ''' at least four vertices, only the first four vertices are appended, so points 0 to 3 of
        ''' the result form the first rectangle, 4 to 7 the second, and so on. Shapes with fewer
        ''' vertices are skipped, and extra vertices are ignored. Texts on the same layer are
        ''' collected into a fresh listaTesti.
        ''' </summary>
        Public Shared Function LeggiRettangoli(ByVal nomeFile As String, ByVal nomelayer As String, ByVal scala As Single, ByRef listaTesti As List(Of TestiDXF), ByVal CentraOrigine As Boolean) As List(Of PointF)
            On Error Resume Next
            Err.Clear()

            Dim model As DxfModel
            Dim spline As List(Of PointF) = New List(Of PointF)
            listaTesti = New List(Of TestiDXF)
            '
            ' selezione layer
            '

            If nomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(nomeFile)
            Else
                model = DwgReader.Read(nomeFile)
            End If

            Dim plw As DxfLwPolyline
            Dim pl As DxfPolyline2D
            Dim p As PointF
            Dim cx, cy As Single

            ' Without CentraOrigine, cx and cy stay 0 and coordinates are only scaled. With it,
            ' the bounds centre of the whole drawing, not just of the layer, is subtracted before
            ' scaling.
            If CentraOrigine Then
                Dim bc As New WW.Cad.Drawing.BoundsCalculator
                bc.GetBounds(model)
                cx = bc.Bounds.Center.X
                cy = bc.Bounds.Center.Y
            End If


            For i As Integer = 0 To model.Entities.Count - 1

                ' The layer comparison ignores case, so Muri and MURI match.
                If model.Entities(i).Layer.Name.ToLower <> nomelayer.ToLower Then
                    Continue For
                End If
                Select Case model.Entities(i).EntityType
                    Case "POLYLINE"
                        pl = model.Entities(i)
                        If pl.Vertices.Count < 4 Then Continue For
                        For j As Integer = 0 To 3
                            ' A non-positive extrusion Z means the entity is seen from below, so X
                            ' is mirrored. For example, X = 10, cx = 2 and scala = 0.5 gives 4, or
                            ' -6 when mirrored.
                            If pl.ZAxis.Z > 0 Then
                                p = New PointF(pl.Vertices(j).X * scala - cx * scala, pl.Vertices(j).Y * scala - cy * scala)
                            Else
                                p = New PointF(-pl.Vertices(j).X * scala - cx * scala, pl.Vertices(j).Y * scala - cy * scala)
                            End If
                            spline.Add(p)
                        Next j
                    ' Lightweight polylines follow the same four-vertex rule and mirroring as the
                    ' POLYLINE case.
                    Case "LWPOLYLINE"
                        plw = model.Entities(i)
                        If plw.Vertices.Count < 4 Then Continue For
                        For j As Integer = 0 To 3
                            If plw.ZAxis.Z > 0 Then
                                p = New PointF(plw.Vertices(j).X * scala - cx * scala, plw.Vertices(j).Y * scala - cy * scala)
                            Else
                                p = New PointF(-plw.Vertices(j).X * scala - cx * scala, plw.Vertices(j).Y * scala - cy * scala)
                            End If
                            spline.Add(p)
                        Next j

                    ' TEXT positions use AlignmentPoint1 and MTEXT positions use InsertionPoint,
                    ' both shifted by the centre and scaled, without mirroring.
                    Case "TEXT"

                        Dim t As DxfText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.Text, True), t.AlignmentPoint1.X * scala - cx * scala, t.AlignmentPoint1.Y * scala - cy * scala))
                    Case "MTEXT"
                        Dim t As DxfMText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.SimplifiedText, True), t.InsertionPoint.X * scala - cx * scala, t.InsertionPoint.Y * scala - cy * scala))
                End Select
            Next i
            model = Nothing
            Return spline

        End Function
        ''' <summary>
        ''' Returns every LWPOLYLINE on the layer as one flat point list, in which each polyline
        ''' ends with a NaN point as separator. A closed polyline repeats its first point before the
        ''' separator, so a closed triangle yields 3 + 1 + 1 = 5 entries and an open one 4. No
        ''' mirroring is applied here, and other geometry types are ignored.
        ''' </summary>
        Public Shared Function LeggiFiloMuri(ByVal nomeFile As String, ByVal nomelayer As String, ByVal scala As Single, ByRef listaTesti As List(Of TestiDXF), ByVal centraorigine As Boolean) As List(Of PointF)
            On Error Resume Next
            Err.Clear()

            Dim model As DxfModel
            Dim spline As List(Of PointF) = New List(Of PointF)
            listaTesti = New List(Of TestiDXF)
            '
            ' selezione layer
            '

            If nomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(nomeFile)
            Else
                model = DwgReader.Read(nomeFile)
            End If

            Dim plw As DxfLwPolyline

            Dim cX, cY As Single
            If centraorigine Then
                Dim bc As New WW.Cad.Drawing.BoundsCalculator
                bc.GetBounds(model)
                cX = bc.Bounds.Center.X
                cY = bc.Bounds.Center.Y
            End If


            For i As Integer = 0 To model.Entities.Count - 1

                If model.Entities(i).Layer.Name.ToLower <> nomelayer.ToLower Then
                    Continue For
                End If
                Debug.Print(model.Entities(i).EntityType)
                Select Case model.Entities(i).EntityType
                    Case "LWPOLYLINE"
                        plw = model.Entities(i)
                        ' Index of this polyline's first point in the shared list, used to repeat
                        ' that point when the polyline is closed.
                        Dim inizio As Integer = spline.Count
                        For j As Integer = 0 To plw.Vertices.Count - 1

                            spline.Add(New PointF(plw.Vertices(j).X * scala - cX * scala, plw.Vertices(j).Y * scala - cY * scala))

                        Next
                        If plw.Closed Then
                            spline.Add(New PointF(spline.Item(inizio).X, spline.Item(inizio).Y))
                        End If
                        spline.Add(New PointF(Single.NaN, Single.NaN))

                    Case "TEXT"

                        '
                        ' lettura Tag porta 
                        '
                        Dim t As DxfText = model.Entities(i)
                        ' Unlike the other readers, the string check is called with False here.
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.Text, False), t.AlignmentPoint1.X * scala - cX * scala, t.AlignmentPoint1.Y * scala - cY * scala))
                    Case "MTEXT"
                        Dim t As DxfMText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.SimplifiedText, False), t.InsertionPoint.X * scala - cX * scala, t.InsertionPoint.Y * scala - cY * scala))
                End Select
            Next i
            model = Nothing
            Return spline

        End Function
        ''' <summary>
        ''' Builds one Polygon2D per LWPOLYLINE, mirroring X when the extrusion Z is not positive,
        ''' and a two-point Polygon2D per LINE. The LINE formula (X - cX) * scala equals the X *
        ''' scala - cX * scala used elsewhere, and lines are never mirrored.
        ''' </summary>
        Public Shared Function LeggiPoligoni(ByVal nomeFile As String, ByVal nomelayer As String, ByVal scala As Single, ByRef listaTesti As List(Of TestiDXF), ByVal CentraOrigine As Boolean) As List(Of Polygon2D)
            On Error Resume Next
            Err.Clear()

            Dim model As DxfModel
            Dim spline As List(Of Polygon2D) = New List(Of Polygon2D)
            listaTesti = New List(Of TestiDXF)

            '
            ' selezione layer
            '

            If nomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(nomeFile)
            Else
                model = DwgReader.Read(nomeFile)
            End If

            Dim plw As DxfLwPolyline

            Dim cX, cY As Single
            If CentraOrigine Then
                Dim bc As New WW.Cad.Drawing.BoundsCalculator
                bc.GetBounds(model)
                cX = bc.Bounds.Center.X
                cY = bc.Bounds.Center.Y
            End If


            For i As Integer = 0 To model.Entities.Count - 1

                If model.Entities(i).Layer.Name.ToLower <> nomelayer.ToLower Then
                    Continue For
                End If
                Debug.Print(model.Entities(i).EntityType)
                Select Case model.Entities(i).EntityType
                    Case "LWPOLYLINE"

                        plw = model.Entities(i)
                        Dim p As New Polygon2D
                        For j As Integer = 0 To plw.Vertices.Count - 1
                            If plw.ZAxis.Z > 0 Then
                                p.Add(New Point2D(plw.Vertices(j).X * scala - cX * scala, plw.Vertices(j).Y * scala - cY * scala))
                            Else
                                p.Add(New Point2D(-plw.Vertices(j).X * scala - cX * scala, plw.Vertices(j).Y * scala - cY * scala))
                            End If
                        Next
                        spline.Add(p)
                    Case "LINE"

                        Dim l As DxfLine = model.Entities(i)
                        Dim p As New Polygon2D
                        p.Add(New Point2D((l.Start.X - cX) * scala, (l.Start.Y - cY) * scala))
                        p.Add(New Point2D((l.End.X - cX) * scala, (l.End.Y - cY) * scala))
                        spline.Add(p)
                    ' Circles are matched but add nothing, so they are dropped like any unlisted
                    ' type.
                    Case "CIRCLE"

                    Case "TEXT"
                        '
                        ' lettura Tag porta 
                        '
                        Dim t As DxfText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.Text, True), t.AlignmentPoint1.X * scala - cX * scala, t.AlignmentPoint1.Y * scala - cY * scala))
                    Case "MTEXT"
                        Dim t As DxfMText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.SimplifiedText, True), t.InsertionPoint.X * scala - cX * scala, t.InsertionPoint.Y * scala - cY * scala))
                End Select
            Next i
            model = Nothing
            Return spline

        End Function
        ''' <summary>
        ''' Collects column outlines: LWPOLYLINEs become polygons with their vertices as they are,
        ''' without mirroring, and circles become closed 16-sided approximations.
        ''' </summary>
        Public Shared Function LeggiPilastri(ByVal nomeFile As String, ByVal nomelayer As String, ByVal scala As Single, ByRef listaTesti As List(Of TestiDXF), ByVal CentraOrigine As Boolean) As List(Of Polygon2D)
            On Error Resume Next
            Err.Clear()

            Dim model As DxfModel
            Dim spline As List(Of Polygon2D) = New List(Of Polygon2D)
            listaTesti = New List(Of TestiDXF)

            '
            ' selezione layer
            '

            If nomeFile.ToLower.EndsWith(".dxf") Then
                model = DxfReader.Read(nomeFile)
            Else
                model = DwgReader.Read(nomeFile)
            End If

            Dim plw As DxfLwPolyline

            Dim cX, cY As Single
            If CentraOrigine Then
                Dim bc As New WW.Cad.Drawing.BoundsCalculator
                bc.GetBounds(model)
                cX = bc.Bounds.Center.X
                cY = bc.Bounds.Center.Y
            End If


            For i As Integer = 0 To model.Entities.Count - 1

                If model.Entities(i).Layer.Name.ToLower <> nomelayer.ToLower Then
                    Continue For
                End If
                Debug.Print(model.Entities(i).EntityType)
                Select Case model.Entities(i).EntityType
                    Case "LWPOLYLINE"

                        plw = model.Entities(i)
                        Dim p As New Polygon2D
                        For j As Integer = 0 To plw.Vertices.Count - 1
                            p.Add(New Point2D(plw.Vertices(j).X * scala - cX * scala, plw.Vertices(j).Y * scala - cY * scala))
                        Next
                        spline.Add(p)
                    Case "CIRCLE"

                        Dim c As DxfCircle = model.Entities(i)
                        Dim p As New Polygon2D
                        Dim x, y As Single
                        Dim rad As Single = 0
                        ' Steps of 2π/16, that is 22.5 degrees, start at angle 0. For radius 1 at
                        ' centre (0, 0), scala 2 and no centring, the first point is (2, 0) and
                        ' the second about (1.85, 0.77).
                        Dim inc As Single = (Math.PI * 2) / 16
                        For j = 1 To 16
                            x = c.Radius * Math.Cos(rad)
                            y = c.Radius * Math.Sin(rad)
                            p.Add(New Point2D((c.Center.X - cX + x) * scala, (c.Center.Y - cY + y) * scala))
                            rad += inc
                        Next
                        ' The angle-0 point is appended again, so the polygon is explicitly closed
                        ' with 17 points.
                        rad = 0
                        x = c.Radius * Math.Cos(rad)
                        y = c.Radius * Math.Sin(rad)
                        p.Add(New Point2D((c.Center.X - cX + x) * scala, (c.Center.Y - cY + y) * scala))
                        spline.Add(p)
                    Case "TEXT"
                        '
                        ' lettura Tag porta 
                        '
                        Dim t As DxfText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.Text, True), t.AlignmentPoint1.X * scala - cX * scala, t.AlignmentPoint1.Y * scala - cY * scala))
                    Case "MTEXT"
                        Dim t As DxfMText = model.Entities(i)
                        listaTesti.Add(New TestiDXF(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(t.SimplifiedText, True), t.InsertionPoint.X * scala - cX * scala, t.InsertionPoint.Y * scala - cY * scala))
                End Select
            Next i
            ' Only the local reference is cleared; the returned lists hold copied coordinates, not
            ' entities.
            model = Nothing
            Return spline

        End Function
    End Class
End Namespace

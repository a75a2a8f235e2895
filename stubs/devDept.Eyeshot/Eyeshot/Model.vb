' Stand-in for devDept.Eyeshot.Model: the 3D viewport control. A plain UserControl that keeps the entities, layers and
' viewports the program gives it and draws them seen from above, on the XY plane (no 3D rendering: meshes are filled
' outlines, lines and texts drawn flat; the zoom to fit scales the view to the entities); a click in a picking mode
' selects what lies under it in that view.
Imports System.ComponentModel
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Partial Public Class Model
        Inherits Environment
        Implements ISupportInitialize

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Entities As New EntityList()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Layers As New LayerKeyedCollection()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Viewports As New List(Of Viewport) From {New Viewport()}

        Public Sub New()
            Layers.Add(New Layer("Default"))
        End Sub

        Public ReadOnly Property ActiveViewport As Viewport
            Get
                Return Viewports(0)
            End Get
        End Property

        ' Fits the view to the visible entities, leaving a margin in pixels all round.
        Public Sub ZoomFit()
            ZoomFit(0)
        End Sub

        Public Sub ZoomFit(margin As Integer)
            Entities.UpdateBoundingBox()
            Dim visti = Entities.Where(Function(e) e.Visible AndAlso e.BoxMin IsNot Nothing).ToList()
            If visti.Count > 0 AndAlso Width > 2 * margin AndAlso Height > 2 * margin Then
                Dim x0 = visti.Min(Function(e) e.BoxMin.X), x1 = visti.Max(Function(e) e.BoxMax.X)
                Dim y0 = visti.Min(Function(e) e.BoxMin.Y), y1 = visti.Max(Function(e) e.BoxMax.Y)
                Dim w = Math.Max(x1 - x0, 0.000001), h = Math.Max(y1 - y0, 0.000001)
                Scala = Math.Min((Width - 2 * margin) / w, (Height - 2 * margin) / h)
                Origine = New PointF(CSng(Width / 2 - (x0 + x1) / 2 * Scala), CSng(Height / 2 + (y0 + y1) / 2 * Scala))
            End If
            Invalidate()
        End Sub

        ' The colour an entity is drawn in: its own, its layer's, or the selection's.
        Private Function ColoreDi(e As Entity) As Color
            If e.Selected Then Return SelectionColor
            If e.ColorMethod = colorMethodType.byLayer AndAlso Layers(e.LayerName) IsNot Nothing Then Return Layers(e.LayerName).Color
            Return e.Color
        End Function

        ' Draws the visible entities of the visible layers in their order, then the labels.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For Each ent As Entity In Entities.ToList()
                If Not ent.Visible OrElse (Layers(ent.LayerName) IsNot Nothing AndAlso Not Layers(ent.LayerName).Visible) Then Continue For
                Dim c = ColoreDi(ent)
                If c.A = 0 Then Continue For
                Using pen As New Pen(c, Math.Max(1.0F, ent.LineWeight)), pennello As New SolidBrush(c)
                    If TypeOf ent Is Mesh Then
                        ' the triangles seen from above make one area (a prism's caps and sides fill it once)
                        Dim m = CType(ent, Mesh)
                        Using area As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding)
                            For Each t In m.Triangles
                                Dim pt = {m.Vertices(t.V1), m.Vertices(t.V2), m.Vertices(t.V3)}
                                Dim a = (pt(1).X - pt(0).X) * (pt(2).Y - pt(0).Y) - (pt(2).X - pt(0).X) * (pt(1).Y - pt(0).Y)
                                If a = 0 Then Continue For
                                ' all turned the same way, so that a lower cap does not cancel the upper one
                                If a < 0 Then pt = {pt(0), pt(2), pt(1)}
                                area.AddPolygon(pt.Select(Function(p) VersoSchermo(p.X, p.Y)).ToArray())
                            Next
                            ' without smoothing: the triangles' shared edges would show as seams
                            g.SmoothingMode = Drawing2D.SmoothingMode.None
                            g.FillPath(pennello, area)
                            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                        End Using
                    ElseIf TypeOf ent Is Region Then
                        For Each contorno In CType(ent, Region).ContourList
                            If contorno.Vertices.Length > 2 Then g.FillPolygon(pennello, contorno.Vertices.Select(Function(p) VersoSchermo(p.X, p.Y)).ToArray())
                        Next
                    ElseIf TypeOf ent Is Line Then
                        Dim l = CType(ent, Line)
                        g.DrawLine(pen, VersoSchermo(l.StartPoint.X, l.StartPoint.Y), VersoSchermo(l.EndPoint.X, l.EndPoint.Y))
                    ElseIf TypeOf ent Is LinearPath Then
                        Dim lp = CType(ent, LinearPath)
                        If lp.Vertices.Length > 1 Then g.DrawLines(pen, lp.Vertices.Select(Function(p) VersoSchermo(p.X, p.Y)).ToArray())
                    ElseIf TypeOf ent Is Circle Then
                        Dim ci = CType(ent, Circle), o = VersoSchermo(ci.Center.X, ci.Center.Y), r = CSng(ci.Radius * Scala)
                        g.DrawEllipse(pen, o.X - r, o.Y - r, 2 * r, 2 * r)
                    ElseIf TypeOf ent Is Point Then
                        Dim o = VersoSchermo(CType(ent, Point).Position.X, CType(ent, Point).Position.Y), r = Math.Max(2.0F, ent.LineWeight / 2)
                        g.FillEllipse(pennello, o.X - r, o.Y - r, 2 * r, 2 * r)
                    ElseIf TypeOf ent Is Text Then
                        Dim t = CType(ent, Text), o = VersoSchermo(t.InsertionPoint.X, t.InsertionPoint.Y)
                        Using f As New Font(Font.FontFamily, CSng(Math.Max(6, Math.Min(200, t.Height * Scala))), GraphicsUnit.Pixel)
                            g.DrawString(t.TextString, f, pennello, o.X, o.Y - f.Height)
                        End Using
                    End If
                End Using
            Next
            For Each lb In ActiveViewport.Labels.OfType(Of Labels.LeaderAndText)()
                If Not lb.Visible OrElse lb.AnchorPoint Is Nothing Then Continue For
                Dim o = VersoSchermo(lb.AnchorPoint.X, lb.AnchorPoint.Y)
                Dim fine As New PointF(o.X + CSng(If(lb.Offset Is Nothing, 0, lb.Offset.X)), o.Y - CSng(If(lb.Offset Is Nothing, 0, lb.Offset.Y)))
                Using pen As New Pen(lb.Color), pennello As New SolidBrush(lb.Color)
                    g.DrawLine(pen, o, fine)
                    g.DrawString(lb.Text, If(lb.Font, Font), pennello, fine)
                End Using
            Next
        End Sub

        Public Sub SetView(view As viewType)
            ActiveViewport.ViewType = view
            Invalidate()
        End Sub

        ' Index of the entity under the cursor as drawn from above (-1: none).
        Public Function GetEntityUnderMouseCursor(location As System.Drawing.Point) As Integer
            Dim sotto = EntitaSotto(location)
            Return If(sotto.Count > 0, sotto(0), -1)
        End Function

        ' A left click in a picking mode selects the entity under it (Ctrl adds it to the selection or takes it away),
        ' once the window's own handlers have heard the release; the deselection and the selection are told apart.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse Not (ActionMode = actionType.SelectByPick OrElse ActionMode = actionType.SelectVisibleByPick OrElse ActionMode = actionType.SelectVisibleByPickDynamic) Then Return
            Dim i = GetEntityUnderMouseCursor(e.Location)
            Dim colpita = If(i >= 0, Entities(i), Nothing)
            Dim aggiunge = (ModifierKeys And Keys.Control) = Keys.Control
            Dim tolte As New SelectionChangedEventArgs()
            For Each ent As Entity In Entities
                If ent.Selected AndAlso ((Not aggiunge AndAlso ent IsNot colpita) OrElse (aggiunge AndAlso ent Is colpita)) Then
                    ent.Selected = False
                    tolte.RemovedItems.Add(ent)
                End If
            Next
            If tolte.RemovedItems.Count > 0 Then OnSelectionChanged(tolte)
            If colpita IsNot Nothing AndAlso Not colpita.Selected AndAlso Not tolte.RemovedItems.Contains(colpita) Then
                colpita.Selected = True
                Dim messe As New SelectionChangedEventArgs()
                messe.AddedItems.Add(colpita)
                OnSelectionChanged(messe)
            End If
            Invalidate()
        End Sub

        ' The selectable, shown entities under a screen point, the nearest to the eye first: filled areas (meshes and
        ' regions lie over the plane's lines) before lines and points, the later drawn before the earlier.
        Private Function EntitaSotto(location As System.Drawing.Point) As List(Of Integer)
            Dim p As New PointF(location.X, location.Y)
            Dim aree As New List(Of Integer), linee As New List(Of Integer)
            For i As Integer = Entities.Count - 1 To 0 Step -1
                Dim ent = Entities(i)
                If Not ent.Visible OrElse Not ent.Selectable OrElse (Layers(ent.LayerName) IsNot Nothing AndAlso Not Layers(ent.LayerName).Visible) Then Continue For
                If TypeOf ent Is Mesh Then
                    Dim m = CType(ent, Mesh)
                    If m.Triangles.Any(Function(t) DentroTriangolo(p, VersoSchermo(m.Vertices(t.V1).X, m.Vertices(t.V1).Y), VersoSchermo(m.Vertices(t.V2).X, m.Vertices(t.V2).Y), VersoSchermo(m.Vertices(t.V3).X, m.Vertices(t.V3).Y))) Then aree.Add(i)
                ElseIf TypeOf ent Is Region Then
                    Using area As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Winding)
                        For Each c In CType(ent, Region).ContourList
                            If c.Vertices.Length > 2 Then area.AddPolygon(c.Vertices.Select(Function(v) VersoSchermo(v.X, v.Y)).ToArray())
                        Next
                        If area.IsVisible(p) Then aree.Add(i)
                    End Using
                Else
                    Dim punti As Point3D() = Nothing
                    If TypeOf ent Is Line Then punti = CType(ent, Line).Vertices
                    If TypeOf ent Is LinearPath Then punti = CType(ent, LinearPath).Vertices
                    If TypeOf ent Is Point Then punti = {CType(ent, Point).Position, CType(ent, Point).Position}
                    If punti IsNot Nothing Then
                        For k As Integer = 1 To punti.Length - 1
                            If DistanzaSegmento(p, VersoSchermo(punti(k - 1).X, punti(k - 1).Y), VersoSchermo(punti(k).X, punti(k).Y)) <= 4 Then linee.Add(i) : Exit For
                        Next
                    End If
                End If
            Next
            Return aree.Concat(linee).ToList()
        End Function

        ' Whether p lies in the triangle abc (on its edges too); a triangle seen edge-on holds nothing.
        Private Shared Function DentroTriangolo(p As PointF, a As PointF, b As PointF, c As PointF) As Boolean
            If (b.X - a.X) * (c.Y - a.Y) - (c.X - a.X) * (b.Y - a.Y) = 0 Then Return False
            Dim d1 = (p.X - b.X) * (a.Y - b.Y) - (a.X - b.X) * (p.Y - b.Y)
            Dim d2 = (p.X - c.X) * (b.Y - c.Y) - (b.X - c.X) * (p.Y - c.Y)
            Dim d3 = (p.X - a.X) * (c.Y - a.Y) - (c.X - a.X) * (p.Y - a.Y)
            Return Not ((d1 < 0 OrElse d2 < 0 OrElse d3 < 0) AndAlso (d1 > 0 OrElse d2 > 0 OrElse d3 > 0))
        End Function

        Private Shared Function DistanzaSegmento(p As PointF, a As PointF, b As PointF) As Double
            Dim dx = b.X - a.X, dy = b.Y - a.Y, l2 = dx * dx + dy * dy
            Dim t = If(l2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / l2)))
            Dim qx = a.X + t * dx - p.X, qy = a.Y + t * dy - p.Y
            Return Math.Sqrt(qx * qx + qy * qy)
        End Function

        ' Copies what the control shows (its plain surface) to the clipboard as an image.
        Public Sub CopyToClipboardRaster()
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Clipboard.SetImage(bmp)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

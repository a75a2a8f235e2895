' Stand-in for WW.Cad.IO.DwgWriter: the DWG format cannot be written here, so the model is saved as ASCII DXF (R12 layout) under the name given.
Imports WW.Math
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities

Namespace WW.Cad.IO
    Public Class DwgWriter
        Private ReadOnly sb As New System.Text.StringBuilder()

        Public Shared Sub Write(fileName As String, model As DxfModel)
            Dim w As New DwgWriter()
            w.WriteModel(model)
            System.IO.File.WriteAllText(fileName, w.sb.ToString(), System.Text.Encoding.GetEncoding(1252))
        End Sub

        Private Sub G(code As Integer, value As Object)
            sb.Append(code.ToString().PadLeft(3)).Append(vbCrLf)
            If TypeOf value Is Double Then
                sb.Append(CDbl(value).ToString("0.0##########", System.Globalization.CultureInfo.InvariantCulture))
            Else
                sb.Append(Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture))
            End If
            sb.Append(vbCrLf)
        End Sub

        Private Sub P(code As Integer, pt As Point3D)
            G(code, pt.X) : G(code + 10, pt.Y) : G(code + 20, pt.Z)
        End Sub

        Private Sub WriteModel(model As DxfModel)
            G(0, "SECTION") : G(2, "HEADER")
            G(9, "$ACADVER") : G(1, "AC1009")
            G(9, "$INSUNITS") : G(70, CInt(model.Header.InsUnits))
            G(0, "ENDSEC")
            G(0, "SECTION") : G(2, "TABLES")
            G(0, "TABLE") : G(2, "LAYER") : G(70, model.Layers.Count)
            For Each l In model.Layers
                G(0, "LAYER") : G(2, l.Name) : G(70, If(l.Frozen, 1, 0))
                Dim aci = If(l.Color Is Nothing OrElse l.Color.ColorIndex < 1, 7, CInt(l.Color.ColorIndex))
                G(62, If(l.Enabled, aci, -aci)) : G(6, "CONTINUOUS")
                If l.Color IsNot Nothing AndAlso l.Color.ColorIndex = -1 Then G(420, l.Color.Rgb)
            Next
            G(0, "ENDTAB") : G(0, "ENDSEC")
            G(0, "SECTION") : G(2, "BLOCKS")
            For Each b In model.Blocks
                G(0, "BLOCK") : G(8, "0") : G(2, b.Name) : G(70, 0) : P(10, b.BasePoint) : G(3, b.Name)
                For Each e In b.Entities
                    WriteEntity(e)
                Next
                G(0, "ENDBLK") : G(8, "0")
            Next
            G(0, "ENDSEC")
            G(0, "SECTION") : G(2, "ENTITIES")
            For Each e In model.Entities
                WriteEntity(e)
            Next
            G(0, "ENDSEC") : G(0, "EOF")
        End Sub

        Private Sub Common(kind As String, e As DxfEntity)
            G(0, kind) : G(8, If(e.Layer Is Nothing, "0", e.Layer.Name))
            If e.Color IsNot Nothing AndAlso Not e.Color.IsByLayer Then
                If e.Color.ColorIndex = -1 Then G(420, e.Color.Rgb) Else G(62, CInt(e.Color.ColorIndex))
            End If
        End Sub

        Private Sub WriteEntity(e As DxfEntity)
            Select Case True
                Case TypeOf e Is DxfLine
                    Dim l = CType(e, DxfLine) : Common("LINE", e) : P(10, l.Start) : P(11, l.End)
                Case TypeOf e Is DxfPoint
                    Common("POINT", e) : P(10, CType(e, DxfPoint).Position)
                Case TypeOf e Is DxfCircle
                    Dim c = CType(e, DxfCircle) : Common("CIRCLE", e) : P(10, c.Center) : G(40, c.Radius)
                Case TypeOf e Is DxfArc
                    Dim a = CType(e, DxfArc) : Common("ARC", e) : P(10, a.Center) : G(40, a.Radius) : G(50, a.StartAngle) : G(51, a.EndAngle)
                Case TypeOf e Is DxfPolyline2D
                    Dim pl = CType(e, DxfPolyline2D) : WritePoly(e, pl.Vertices, pl.Closed, pl.Elevation)
                Case TypeOf e Is DxfLwPolyline
                    Dim pl = CType(e, DxfLwPolyline) : WritePoly(e, pl.Vertices, pl.Closed, pl.Elevation)
                Case TypeOf e Is DxfPolyline3D
                    Dim pl = CType(e, DxfPolyline3D)
                    Common("POLYLINE", e) : G(66, 1) : P(10, Point3D.Zero) : G(70, 8 Or If(pl.Closed, 1, 0))
                    For Each v In pl.Vertices
                        Common("VERTEX", e) : P(10, v.Position) : G(70, 32)
                    Next
                    Common("SEQEND", e)
                Case TypeOf e Is DxfText
                    Dim t = CType(e, DxfText)
                    Common("TEXT", e) : P(10, t.AlignmentPoint1) : G(40, t.Height) : G(1, t.Text)
                    If t.Rotation <> 0 Then G(50, t.Rotation)
                    If t.HorizontalAlignment <> TextHorizontalAlignment.Left Then G(72, CInt(t.HorizontalAlignment))
                    If t.HorizontalAlignment <> TextHorizontalAlignment.Left OrElse t.VerticalAlignment <> TextVerticalAlignment.Baseline Then P(11, If(t.AlignmentPoint2, t.AlignmentPoint1))
                    If t.VerticalAlignment <> TextVerticalAlignment.Baseline Then G(73, CInt(t.VerticalAlignment))
                Case TypeOf e Is DxfMText
                    Dim t = CType(e, DxfMText)
                    Common("MTEXT", e) : P(10, t.InsertionPoint) : G(40, t.Height) : G(71, CInt(t.AttachmentPoint)) : G(1, t.Text)
                    If t.Rotation <> 0 Then G(50, t.Rotation)
                Case TypeOf e Is DxfInsert
                    Dim i = CType(e, DxfInsert)
                    If i.Block Is Nothing Then Return
                    Common("INSERT", e) : G(2, i.Block.Name) : P(10, i.InsertionPoint) : G(41, i.ScaleFactor.X) : G(42, i.ScaleFactor.Y) : G(43, i.ScaleFactor.Z) : G(50, i.Rotation)
                Case Else
                    ' Hatches and dimensions: written as the lines and texts they are drawn with.
                    Dim c As New WW.Cad.Drawing.DrawingCollector() With {.Owner = e}
                    e.Collect(c)
                    For Each pa In c.Paths
                        If pa.Points.Count = 2 AndAlso Not pa.Closed Then
                            Common("LINE", e) : P(10, pa.Points(0)) : P(11, pa.Points(1))
                        Else
                            Common("POLYLINE", e) : G(66, 1) : P(10, Point3D.Zero) : G(70, 8 Or If(pa.Closed, 1, 0))
                            For Each q In pa.Points
                                Common("VERTEX", e) : P(10, q) : G(70, 32)
                            Next
                            Common("SEQEND", e)
                        End If
                    Next
                    For Each t In c.Texts
                        Common("TEXT", e) : P(10, t.Anchor) : G(40, t.Up.GetLength()) : G(1, t.Text)
                        G(50, System.Math.Atan2(t.Baseline.Y, t.Baseline.X) * 180 / System.Math.PI)
                        G(72, t.HAlign) : P(11, t.Anchor) : G(73, t.VAlign)
                    Next
            End Select
        End Sub

        Private Sub WritePoly(e As DxfEntity, vs As IList(Of DxfVertex2D), closed As Boolean, z As Double)
            Common("POLYLINE", e) : G(66, 1) : P(10, New Point3D(0, 0, z)) : G(70, If(closed, 1, 0))
            For Each v In vs
                Common("VERTEX", e) : P(10, New Point3D(v.Position.X, v.Position.Y, z))
                If v.Bulge <> 0 Then G(42, v.Bulge)
            Next
            Common("SEQEND", e)
        End Sub
    End Class
End Namespace

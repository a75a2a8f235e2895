' Stand-in for WW.Cad.Model.Entities.DxfText: a single-line text; it sits on AlignmentPoint2 when that is set and the alignment is not left/baseline, else on AlignmentPoint1.
Namespace WW.Cad.Model.Entities
    Public Class DxfText
        Inherits DxfEntity

        Public Property Text As String = ""
        Public Property AlignmentPoint1 As WW.Math.Point3D
        Public Property AlignmentPoint2 As WW.Math.Point3D?
        Public Property Height As Double = 1
        Public Property Rotation As Double
        Public Property HorizontalAlignment As TextHorizontalAlignment
        Public Property VerticalAlignment As TextVerticalAlignment
        Public Property Style As WW.Cad.Model.Tables.DxfTextStyle

        Public Sub New()
        End Sub

        Public Sub New(text As String, position As WW.Math.Point2D, height As Double)
            Me.New(text, New WW.Math.Point3D(position.X, position.Y, 0), height)
        End Sub

        Public Sub New(text As String, position As WW.Math.Point3D, height As Double)
            Me.Text = text
            AlignmentPoint1 = position
            Me.Height = height
        End Sub

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            Dim aligned = HorizontalAlignment <> TextHorizontalAlignment.Left OrElse VerticalAlignment <> TextVerticalAlignment.Baseline
            Dim anchor = If(aligned AndAlso AlignmentPoint2.HasValue, AlignmentPoint2.Value, AlignmentPoint1)
            Dim h = If(HorizontalAlignment = TextHorizontalAlignment.Center OrElse HorizontalAlignment = TextHorizontalAlignment.Middle, 1, If(HorizontalAlignment = TextHorizontalAlignment.Right, 2, 0))
            Dim v = If(HorizontalAlignment = TextHorizontalAlignment.Middle, 2, CInt(VerticalAlignment))
            c.AddText(Me, Text, anchor, Height, Rotation, h, v)
        End Sub
    End Class
End Namespace

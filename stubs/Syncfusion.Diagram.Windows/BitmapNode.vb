' Stand-in for Syncfusion.Windows.Forms.Diagram.BitmapNode: an image drawn in the node's bounds (its own size until Size is set).
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class BitmapNode
        Inherits Node

        Public Sub New(ByVal image As System.Drawing.Image)
            Me.Image = image
            If image IsNot Nothing Then Bounds = New System.Drawing.RectangleF(0, 0, image.Width, image.Height)
        End Sub

        Public Property Image As System.Drawing.Image

        Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
            Dim r As System.Drawing.RectangleF = BoundingRectangle
            If Image IsNot Nothing Then g.DrawImage(Image, r)
            If LineStyle.LineWidth > 0 Then
                Using p As System.Drawing.Pen = CreatePen()
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub
    End Class
End Namespace

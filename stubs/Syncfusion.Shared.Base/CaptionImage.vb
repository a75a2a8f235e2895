' Stand-in for Syncfusion.Windows.Forms.CaptionImage: an image of a MetroForm's caption bar, with its place and the
' mouse events the form raises on it (RaiseMouseEnter/Leave/Down hand the image to the handlers, which may change it).
Namespace Syncfusion.Windows.Forms
    Public Class CaptionImage
        Public Delegate Sub MouseEnter(sender As Object, e As ImageMouseEnterEventArgs)
        Public Delegate Sub MouseLeave(sender As Object, e As ImageMouseLeaveEventArgs)
        Public Delegate Sub MouseDown(sender As Object, e As ImageMouseDownEventArgs)

        Public Property Name As String
        Public Property Image As System.Drawing.Image
        Public Property Size As System.Drawing.Size
        Public Property Location As System.Drawing.Point
        Public Property BackColor As System.Drawing.Color

        Public Event ImageMouseEnter As MouseEnter
        Public Event ImageMouseLeave As MouseLeave
        Public Event ImageMouseDown As MouseDown

        Public Sub RaiseMouseEnter()
            Dim e As New ImageMouseEnterEventArgs With {.Image = Image}
            RaiseEvent ImageMouseEnter(Me, e)
            Image = e.Image
        End Sub

        Public Sub RaiseMouseLeave()
            Dim e As New ImageMouseLeaveEventArgs With {.Image = Image}
            RaiseEvent ImageMouseLeave(Me, e)
            Image = e.Image
        End Sub

        Public Sub RaiseMouseDown()
            Dim e As New ImageMouseDownEventArgs With {.Image = Image}
            RaiseEvent ImageMouseDown(Me, e)
            Image = e.Image
        End Sub
    End Class
End Namespace

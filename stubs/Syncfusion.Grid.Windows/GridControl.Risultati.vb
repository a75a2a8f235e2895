' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): WindowScrolled, raised when the grid's rows or columns scroll.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl

        Public Event WindowScrolled(sender As Object, e As Syncfusion.Windows.Forms.ScrollWindowEventArgs)

        Private Sub ScorrimentoFinestra(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles MyBase.Scroll
            Dim passo = e.NewValue - e.OldValue
            If e.ScrollOrientation = System.Windows.Forms.ScrollOrientation.HorizontalScroll Then
                RaiseEvent WindowScrolled(Me, New Syncfusion.Windows.Forms.ScrollWindowEventArgs(-passo, 0))
            Else
                RaiseEvent WindowScrolled(Me, New Syncfusion.Windows.Forms.ScrollWindowEventArgs(0, -passo))
            End If
        End Sub
    End Class
End Namespace

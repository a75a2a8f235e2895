' Stand-in for Syncfusion.Windows.Forms.ScrollWindowEventArgs: how far the grid's window scrolled (pixels across, down).
Namespace Syncfusion.Windows.Forms
    Public Class ScrollWindowEventArgs
        Inherits EventArgs

        Public Sub New(dx As Integer, dy As Integer)
            Me.Dx = dx
            Me.Dy = dy
        End Sub

        Public ReadOnly Property Dx As Integer
        Public ReadOnly Property Dy As Integer
    End Class
End Namespace

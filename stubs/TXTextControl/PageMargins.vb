' Stand-in for TXTextControl.PageMargins: page margins (hundredths of an inch).
Namespace TXTextControl
    Public Class PageMargins
        Public Property Left As Double = 100
        Public Property Top As Double = 100
        Public Property Right As Double = 100
        Public Property Bottom As Double = 100

        Public Sub New()
        End Sub

        Public Sub New(left As Double, top As Double, right As Double, bottom As Double)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class
End Namespace

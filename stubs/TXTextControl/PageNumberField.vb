' Stand-in for TXTextControl.PageNumberField: a page number (or page count) placed in a header or footer.
Namespace TXTextControl
    Public Class PageNumberField
        Inherits TextField

        Public Property StartNumber As Integer = 1
        Public Property NumberFormat As NumberFormat
        Public Property ShowNumberOfPages As Boolean

        Public Sub New()
        End Sub

        Public Sub New(startNumber As Integer, numberFormat As NumberFormat)
            Me.StartNumber = startNumber
            Me.NumberFormat = numberFormat
        End Sub
    End Class
End Namespace

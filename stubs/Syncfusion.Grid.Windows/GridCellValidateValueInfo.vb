' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellValidateValueInfo: the range a cell's number must lie in and the message shown otherwise.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellValidateValueInfo
        Public Property Minimum As Double = Double.MinValue
        Public Property Maximum As Double = Double.MaxValue
        Public Property ErrorMessage As String = ""

        ' True when the text is no number or a number outside Minimum..Maximum.
        Public Function IsOutside(text As String) As Boolean
            Dim v As Double
            If Not Double.TryParse(text, v) Then Return True
            Return v < Minimum OrElse v > Maximum
        End Function
    End Class
End Namespace

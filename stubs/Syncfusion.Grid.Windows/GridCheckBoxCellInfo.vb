' Stand-in for Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo: the values a check box cell holds when checked, unchecked or undecided.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCheckBoxCellInfo
        Public Property CheckedValue As String
        Public Property UncheckedValue As String
        Public Property IndeterminateValue As String
        Public Property Flat As Boolean

        Public Sub New(checkedValue As String, uncheckedValue As String, indeterminateValue As String, flat As Boolean)
            Me.CheckedValue = checkedValue
            Me.UncheckedValue = uncheckedValue
            Me.IndeterminateValue = indeterminateValue
            Me.Flat = flat
        End Sub
    End Class
End Namespace

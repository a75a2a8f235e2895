' Stand-in for DevComponents.DotNetBar.RangeValue: the low and high ends of a RangeSlider's selection.
Namespace DevComponents.DotNetBar
    Public Structure RangeValue
        Public Min As Integer
        Public Max As Integer

        Public Sub New(min As Integer, max As Integer)
            Me.Min = min
            Me.Max = max
        End Sub
    End Structure
End Namespace

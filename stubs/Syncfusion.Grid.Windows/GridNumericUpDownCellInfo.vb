' Stand-in for Syncfusion.Windows.Forms.Grid.GridNumericUpDownCellInfo: the range and step of a spin cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridNumericUpDownCellInfo
        Public Property StartValue As Integer
        Public Property Maximum As Integer = 100
        Public Property Minimum As Integer
        Public Property [Step] As Integer = 1
        Public Property WrapValue As Boolean
    End Class
End Namespace

' Stand-in for devDept.Eyeshot.Legend: the colour legend of a contour plot: its colours, titles, format and the range
' of values a plot sets.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class Legend
        Public Shared ReadOnly Property RedToBlue33 As Color()
            Get
                Dim c(32) As Color
                For i As Integer = 0 To 32
                    c(i) = Color.FromArgb(CInt(255 * (32 - i) / 32), 0, CInt(255 * i / 32))
                Next
                Return c
            End Get
        End Property

        Public Property ColorTable As Color()
        Public Property Title As String = ""
        Public Property Subtitle As String = ""
        Public Property IsSlave As Boolean
        Public Property ItemSize As Size
        Public Property Visible As Boolean = True
        Public Property FormatString As String = "{0}"
        Public Property AlignValuesVerticalMiddle As Boolean
        Public Property Min As Double
        Public Property Max As Double
    End Class
End Namespace

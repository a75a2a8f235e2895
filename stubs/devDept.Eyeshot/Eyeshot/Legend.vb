' Stand-in for devDept.Eyeshot's Legend: a colour legend of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class Legend
        Public Sub New(ParamArray settings As Object())
        End Sub

        ' The colours, titles and number format of the legend, and the range of values a contour plot sets.
        Public Shared ReadOnly Property RedToBlue33 As System.Drawing.Color()
            Get
                Dim c(32) As System.Drawing.Color
                For i As Integer = 0 To 32
                    c(i) = System.Drawing.Color.FromArgb(CInt(255 * (32 - i) / 32), 0, CInt(255 * i / 32))
                Next
                Return c
            End Get
        End Property

        Public Property ColorTable As System.Drawing.Color()
        Public Property Title As String = ""
        Public Property Subtitle As String = ""
        Public Property IsSlave As Boolean
        Public Property ItemSize As System.Drawing.Size
        Public Property Visible As Boolean = True
        Public Property FormatString As String = "{0}"
        Public Property AlignValuesVerticalMiddle As Boolean
        Public Property Min As Double
        Public Property Max As Double
    End Class
End Namespace

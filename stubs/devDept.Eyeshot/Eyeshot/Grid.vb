' Stand-in for devDept.Eyeshot's Grid: the grid of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class Grid
        Public Property Visible As Boolean = True
        Public Sub New(ParamArray settings As Object())
        End Sub
        Public Property AlwaysBehind As Boolean

        Public Property FillColor As System.Drawing.Color = System.Drawing.Color.Transparent
    End Class
End Namespace

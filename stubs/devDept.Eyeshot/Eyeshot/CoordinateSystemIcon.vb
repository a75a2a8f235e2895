' Stand-in for devDept.Eyeshot's CoordinateSystemIcon: the axes icon of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class CoordinateSystemIcon
        Public Property Visible As Boolean = True
        Public Property Lighting As Boolean
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

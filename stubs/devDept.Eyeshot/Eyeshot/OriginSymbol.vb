' Stand-in for devDept.Eyeshot's OriginSymbol: the origin mark of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class OriginSymbol
        Public Property Visible As Boolean = True
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

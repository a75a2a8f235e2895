' Stand-in for devDept.Eyeshot's Legend: a colour legend of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class Legend
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

' Stand-in for devDept.Eyeshot's MouseButton: a navigation button and key. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class MouseButton
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

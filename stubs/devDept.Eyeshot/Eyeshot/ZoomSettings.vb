' Stand-in for devDept.Eyeshot's ZoomSettings: the zoom of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class ZoomSettings
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

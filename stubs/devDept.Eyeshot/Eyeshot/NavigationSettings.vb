' Stand-in for devDept.Eyeshot's NavigationSettings: walk/fly navigation of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class NavigationSettings
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

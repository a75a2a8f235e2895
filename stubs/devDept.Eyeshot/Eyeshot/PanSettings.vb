' Stand-in for devDept.Eyeshot's PanSettings: the pan of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class PanSettings
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace

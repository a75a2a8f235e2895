' Stand-in for devDept.Eyeshot.TextStyle: the font of the viewport's texts (kept as set).
Namespace devDept.Eyeshot
    Public Class TextStyle
        Public Property FontFamilyName As String = "Tahoma"
    End Class
End Namespace

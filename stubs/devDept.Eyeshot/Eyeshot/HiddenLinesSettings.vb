' Stand-in for devDept.Eyeshot.HiddenLinesSettings: the hidden-line display settings (kept only).
Namespace devDept.Eyeshot
    Public Class HiddenLinesSettings
        Public Property DashedHiddenLines As Boolean
    End Class
End Namespace

' Stand-in for devDept.Eyeshot.Model (continued): opening a scene file.
Namespace devDept.Eyeshot
    Partial Public Class Model
        ' Opens a scene saved in the engine's own binary format: the stand-in reads none of it, so the scene stays as it is.
        Public Sub OpenFile(fileName As String)
        End Sub
    End Class
End Namespace

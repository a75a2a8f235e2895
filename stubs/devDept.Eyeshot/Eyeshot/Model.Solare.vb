' Stand-in for devDept.Eyeshot.Model (continued): the zoom to fit with a margin, which the thermal-bridge drawing calls.
Namespace devDept.Eyeshot
    Partial Public Class Model
        ' Fits the view leaving a margin in pixels: the stand-in keeps no view, so as ZoomFit.
        Public Sub ZoomFit(margin As Integer)
            ZoomFit()
        End Sub

        ' Opens a scene saved in the engine's own binary format: the stand-in reads none of it, so the scene stays as it is.
        Public Sub OpenFile(fileName As String)
        End Sub
    End Class
End Namespace

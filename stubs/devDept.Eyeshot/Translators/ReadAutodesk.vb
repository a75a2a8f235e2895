' Stand-in for devDept.Eyeshot.Translators.ReadAutodesk: the DWG/DXF reader. No reader of those formats here: it
' reads no entities.
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot.Translators
    Public Class ReadAutodesk
        Public Property Entities As Entity() = {}

        Public Sub New(fileName As String, password As String, fixErrors As Boolean, skipHatches As Boolean)
        End Sub

        Public Sub DoWork()
        End Sub

        ''' <summary>The translator's exit hook (the host calls it on closing): the stand-in holds no native reader to release.</summary>
        Public Shared Sub OnApplicationExit(sender As Object, e As EventArgs)
        End Sub
    End Class
End Namespace

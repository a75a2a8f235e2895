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
    End Class
End Namespace

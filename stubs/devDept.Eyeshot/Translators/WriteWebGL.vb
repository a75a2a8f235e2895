' Stand-in for devDept.Eyeshot.Translators.WriteWebGL: the WebGL page writer. No renderer here: it writes the page
' template as it is (or nothing, with no template).
Namespace devDept.Eyeshot.Translators
    Public Class WriteWebGL
        Inherits WorkUnit

        Private ReadOnly fileName As String
        Private ReadOnly template As String

        Public Sub New(entities As EntityList, layers As LayerKeyedCollection, blocks As Object, materials As List(Of devDept.Graphics.Material), defaultMaterial As devDept.Graphics.Material, fileName As String, tolerance As Double, selectable As Boolean, logo As Object, templatePath As String)
            Me.fileName = fileName
            template = templatePath
        End Sub

        Public Overrides Sub DoWork()
            If IO.File.Exists(template) Then IO.File.Copy(template, fileName, True)
        End Sub
    End Class
End Namespace

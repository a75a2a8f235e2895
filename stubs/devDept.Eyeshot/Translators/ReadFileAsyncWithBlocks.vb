' Stand-in for devDept.Eyeshot.Translators.ReadFileAsyncWithBlocks: a file reader whose entities, once read, go into a model.
Imports devDept.Eyeshot.Entities

Namespace devDept.Eyeshot.Translators
    Public MustInherit Class ReadFileAsyncWithBlocks
        Inherits WorkUnit

        Public Property Entities As Entity() = {}

        ' Adds the entities read to the model's scene.
        Public Sub AddToScene(model As Model)
            model.Entities.AddRange(Entities)
        End Sub
    End Class
End Namespace

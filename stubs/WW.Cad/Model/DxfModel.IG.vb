' Stand-in for WW.Cad.Model.DxfModel (continued): a drawing is let go of its entities and blocks when done with.
Namespace WW.Cad.Model
    Partial Public Class DxfModel
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            Entities.Clear()
            Blocks.Clear()
        End Sub
    End Class
End Namespace

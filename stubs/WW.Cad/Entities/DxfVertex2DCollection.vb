' Stand-in for WW.Cad.Model.Entities.DxfVertex2DCollection: the vertices of a 2D polyline; points can be added directly.
Namespace WW.Cad.Model.Entities
    Public Class DxfVertex2DCollection
        Inherits System.Collections.ObjectModel.Collection(Of DxfVertex2D)

        Public Overloads Sub Add(p As WW.Math.Point2D)
            Add(New DxfVertex2D(p))
        End Sub
    End Class
End Namespace

' Stand-in for Nevron.Diagram.NLayerCollection: the layers of a drawing, found by name.
Namespace Nevron.Diagram
    Public Class NLayerCollection
        Inherits List(Of NLayer)

        ''' <summary>The first layer named name, Nothing when there is none.</summary>
        Public Function GetChildByName(name As String) As NLayer
            Return Me.FirstOrDefault(Function(l) l.Name = name)
        End Function
    End Class
End Namespace

' Stand-in for ArcShapeFileDLL.ShapeFields: the attribute columns of a shapefile, numbered from 1.
Namespace ArcShapeFileDLL
    Public Class ShapeFields
        Inherits List(Of ShapeField)

        Public Sub CreateField(name As String, type As ShapeFiles.eFieldType, Optional size As Integer = 0)
            Add(New ShapeField(name, type, size))
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Integer) As ShapeField
            Get
                Return MyBase.Item(index - 1)
            End Get
        End Property
    End Class
End Namespace

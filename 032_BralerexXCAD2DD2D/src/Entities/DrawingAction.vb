' Action carrying a transformation, deformation shape and point numbers, a shape id, X and Y, and
' a shape collection. Both constructors create an empty BaseShapes; only the second sets
' Transformation, which the first leaves Nothing.
Namespace Entities

    Public Class DrawingAction
        Inherits BaseAction
        Public Property DeformingShapeNumber As Integer
        Public Property DeformingPointNumber As Integer
        Public Property CurrendDeformingShapeID As String
        Public Property Transformation As BaseTransformation
        Public Property X As Single
        Public Property Y As Single
        Public Property BaseShapes As ShapeBaseCollection

        Public Sub New()
            BaseShapes = New ShapeBaseCollection
        End Sub

        Public Sub New(piTransformation As BaseTransformation)
            Transformation = piTransformation
            BaseShapes = New ShapeBaseCollection
        End Sub
    End Class
End Namespace

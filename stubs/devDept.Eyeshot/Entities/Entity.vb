' Stand-in for devDept.Eyeshot.Entities.Entity: the base of every drawable thing; keeps its colour, layer and data,
' and moves its own points (each entity says which in TransformBy).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public MustInherit Class Entity
        Implements ICloneable

        Public Property Color As Color = Color.Black
        Public Property ColorMethod As colorMethodType = colorMethodType.byLayer
        Public Property LayerName As String = "Default"
        Public Property EntityData As Object
        Public Property Visible As Boolean = True
        Public Property Selected As Boolean
        Public Property LineWeight As Single = 1
        Public Property MaterialName As String

        Public MustOverride Sub TransformBy(t As Transformation)

        ' The points that bound the entity; BoxMin/BoxMax are taken from them by Regen.
        Protected MustOverride Function PuntiDiControllo() As IEnumerable(Of Point3D)

        Public Property BoxMin As Point3D
        Public Property BoxMax As Point3D

        Public Overridable Sub Regen(chordalErr As Double)
            Dim punti = PuntiDiControllo().ToList()
            If punti.Count = 0 Then Return
            BoxMin = New Point3D(punti.Min(Function(p) p.X), punti.Min(Function(p) p.Y), punti.Min(Function(p) p.Z))
            BoxMax = New Point3D(punti.Max(Function(p) p.X), punti.Max(Function(p) p.Y), punti.Max(Function(p) p.Z))
        End Sub

        Public Overridable Function IsValid() As Boolean
            Return PuntiDiControllo().Any()
        End Function

        Public Sub Translate(dx As Double, dy As Double, Optional dz As Double = 0)
            TransformBy(New Translation(dx, dy, dz))
        End Sub

        Public Sub Translate(delta As Vector3D)
            TransformBy(New Translation(delta))
        End Sub

        Public Sub Rotate(angleInRadians As Double, axis As Vector3D)
            TransformBy(New Rotation(angleInRadians, axis))
        End Sub

        Public Sub Rotate(angleInRadians As Double, axis As Vector3D, center As Point3D)
            TransformBy(New Rotation(angleInRadians, axis, center))
        End Sub

        Public Sub Scale(factor As Double)
            Dim t As New Transformation()
            t(0, 0) = factor : t(1, 1) = factor : t(2, 2) = factor
            TransformBy(t)
        End Sub

        Public MustOverride Function Clone() As Object Implements ICloneable.Clone

        ' Copies the common properties into a new entity made by Clone.
        Protected Function CopiaDati(Of T As Entity)(copia As T) As T
            copia.Color = Color
            copia.ColorMethod = ColorMethod
            copia.LayerName = LayerName
            copia.EntityData = EntityData
            copia.Visible = Visible
            copia.LineWeight = LineWeight
            copia.MaterialName = MaterialName
            Return copia
        End Function
    End Class
End Namespace

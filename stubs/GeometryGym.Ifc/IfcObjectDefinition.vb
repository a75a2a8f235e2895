' Stand-in for GeometryGym.Ifc.IfcObjectDefinition: an object that carries property sets.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcObjectDefinition
        Inherits IfcRoot
        Friend ReadOnly PropertySets As New List(Of IfcPropertySet)

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub

        Public Function FindPropertySet(name As String) As IfcPropertySet
            Return PropertySets.FirstOrDefault(Function(p) p.Name = name)
        End Function

        Public Function FindProperty(name As String) As IfcProperty
            Return PropertySets.SelectMany(Function(p) p.Properties).FirstOrDefault(Function(p) p.Name = name)
        End Function
    End Class
End Namespace

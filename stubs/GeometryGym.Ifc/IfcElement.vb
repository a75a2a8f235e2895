' Stand-in for GeometryGym.Ifc.IfcElement: a building element placed and shaped, contained in its host when the host is a storey or other spatial element, with an optional material.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcElement
        Inherits IfcProduct
        Private mMaterial As IfcMaterialLayerSetUsage
        Public Property ObjectType As String

        Protected Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host.Database)
            ObjectPlacement = placement
            Me.Representation = representation
            TryCast(host, IfcSpatialStructureElement)?.Elements.Add(Me)
        End Sub

        Public Sub SetMaterial(material As IfcMaterialLayerSetUsage)
            mMaterial = material
        End Sub

        ''' <summary>The attributes after Tag (by default an unset PredefinedType).</summary>
        Protected Overridable Function MoreArgs() As String
            Return "$"
        End Function

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, ObjectType, ObjectPlacement, Representation, Nothing) & "," & MoreArgs()
        End Function

        Friend Overrides Function StepRelations() As IEnumerable(Of String)
            If mMaterial Is Nothing Then Return MyBase.StepRelations()
            Return {[STEP].StepFormat.Relation("IFCRELASSOCIATESMATERIAL", {Me}, mMaterial)}
        End Function
    End Class
End Namespace

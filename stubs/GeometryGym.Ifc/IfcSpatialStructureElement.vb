' Stand-in for GeometryGym.Ifc.IfcSpatialStructureElement: site, building, storey or space; keeps its parts (IfcRelAggregates) and the elements it contains (IfcRelContainedInSpatialStructure).
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcSpatialStructureElement
        Inherits IfcProduct
        Public Property LongName As String
        Public Property CompositionType As IfcElementCompositionEnum = IfcElementCompositionEnum.ELEMENT
        Friend ReadOnly Parts As New List(Of IfcObjectDefinition)
        Friend ReadOnly Elements As New List(Of IfcProduct)

        Protected Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            Me.Name = name
        End Sub

        ''' <summary>A part of host (a storey of a building, a space of a storey).</summary>
        Protected Sub New(host As IfcProduct, name As String)
            Me.New(host.Database, name)
            TryCast(host, IfcSpatialStructureElement)?.Parts.Add(Me)
        End Sub

        ''' <summary>The attributes up to CompositionType, then those of the subtype.</summary>
        Protected Function SpatialArgs(ParamArray more As Object()) As String
            Return [STEP].StepFormat.Args(New Object() {GlobalId, Nothing, Name, Description, Nothing, ObjectPlacement, Representation, LongName, CompositionType}.Concat(more).ToArray())
        End Function

        Friend Overrides Function StepRelations() As IEnumerable(Of String)
            Dim r As New List(Of String)
            If Parts.Count > 0 Then r.Add([STEP].StepFormat.Relation("IFCRELAGGREGATES", Me, Parts))
            If Elements.Count > 0 Then r.Add([STEP].StepFormat.Relation("IFCRELCONTAINEDINSPATIALSTRUCTURE", Elements, Me))
            Return r
        End Function
    End Class
End Namespace

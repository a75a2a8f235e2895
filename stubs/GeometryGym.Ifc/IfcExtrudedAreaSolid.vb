' Stand-in for GeometryGym.Ifc.IfcExtrudedAreaSolid: a profile extruded along a direction by a depth.
Namespace GeometryGym.Ifc
    Public Class IfcExtrudedAreaSolid
        Inherits IfcRepresentationItem
        Private ReadOnly mSweptArea As IfcProfileDef
        Private ReadOnly mDirection As IfcDirection
        Private ReadOnly mDepth As Double
        Public Property Position As IfcAxis2Placement3D

        Public Sub New(sweptArea As IfcProfileDef, position As IfcAxis2Placement3D, direction As IfcDirection, depth As Double)
            MyBase.New(sweptArea.Database)
            mSweptArea = sweptArea
            Me.Position = position
            mDirection = direction
            mDepth = depth
        End Sub

        Public Sub New(sweptArea As IfcProfileDef, direction As IfcDirection, depth As Double)
            Me.New(sweptArea, Nothing, direction, depth)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mSweptArea, Position, mDirection, mDepth)
        End Function
    End Class
End Namespace

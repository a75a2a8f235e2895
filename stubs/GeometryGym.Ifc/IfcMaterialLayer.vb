' Stand-in for GeometryGym.Ifc.IfcMaterialLayer: a layer of a material with a thickness.
Namespace GeometryGym.Ifc
    Public Class IfcMaterialLayer
        Inherits BaseClassIfc
        Private ReadOnly mName As String
        Public Property Material As IfcMaterial
        Public Property LayerThickness As Double

        Public Sub New(db As DatabaseIfc, thickness As Double, name As String)
            MyBase.New(db)
            LayerThickness = thickness
            mName = name
        End Sub

        Public Sub New(material As IfcMaterial, thickness As Double, name As String)
            Me.New(material.Database, thickness, name)
            Me.Material = material
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Material, LayerThickness, Nothing, mName, Nothing, Nothing, Nothing)
        End Function
    End Class
End Namespace

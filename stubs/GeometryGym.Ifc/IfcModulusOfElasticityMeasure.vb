' Stand-in for GeometryGym.Ifc.IfcModulusOfElasticityMeasure: a modulus of elasticity as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcModulusOfElasticityMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

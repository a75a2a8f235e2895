' Stand-in for GeometryGym.Ifc.IfcVaporPermeabilityMeasure: a water vapour permeability as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcVaporPermeabilityMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

' Stand-in for GeometryGym.Ifc.IfcSpecificHeatCapacityMeasure: a specific heat capacity as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcSpecificHeatCapacityMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

' Stand-in for GeometryGym.Ifc.IfcThermalConductivityMeasure: a thermal conductivity as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcThermalConductivityMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

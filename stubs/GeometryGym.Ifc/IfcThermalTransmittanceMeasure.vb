' Stand-in for GeometryGym.Ifc.IfcThermalTransmittanceMeasure: a thermal transmittance as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcThermalTransmittanceMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

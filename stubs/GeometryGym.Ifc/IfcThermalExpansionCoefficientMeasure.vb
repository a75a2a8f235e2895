' Stand-in for GeometryGym.Ifc.IfcThermalExpansionCoefficientMeasure: a thermal expansion coefficient as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcThermalExpansionCoefficientMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

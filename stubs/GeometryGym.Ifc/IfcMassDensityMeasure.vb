' Stand-in for GeometryGym.Ifc.IfcMassDensityMeasure: a mass density as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcMassDensityMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

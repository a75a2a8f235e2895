' Stand-in for GeometryGym.Ifc.IfcPositiveRatioMeasure: a ratio greater than zero as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcPositiveRatioMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

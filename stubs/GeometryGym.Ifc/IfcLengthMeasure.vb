' Stand-in for GeometryGym.Ifc.IfcLengthMeasure: a length as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcLengthMeasure
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

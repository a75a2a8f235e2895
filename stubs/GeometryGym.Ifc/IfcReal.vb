' Stand-in for GeometryGym.Ifc.IfcReal: a real number as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcReal
        Inherits IfcValue

        Public Sub New(value As Double)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

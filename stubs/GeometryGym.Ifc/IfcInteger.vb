' Stand-in for GeometryGym.Ifc.IfcInteger: an integer as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcInteger
        Inherits IfcValue

        Public Sub New(value As Integer)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

' Stand-in for GeometryGym.Ifc.IfcQuantityLength: a length quantity.
Namespace GeometryGym.Ifc
    Public Class IfcQuantityLength
        Inherits IfcPhysicalSimpleQuantity

        Public Sub New(db As DatabaseIfc, name As String, value As Double)
            MyBase.New(db, name, value)
        End Sub
    End Class
End Namespace

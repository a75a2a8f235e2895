' Stand-in for GeometryGym.Ifc.IfcQuantityArea: an area quantity.
Namespace GeometryGym.Ifc
    Public Class IfcQuantityArea
        Inherits IfcPhysicalSimpleQuantity

        Public Sub New(db As DatabaseIfc, name As String, value As Double)
            MyBase.New(db, name, value)
        End Sub
    End Class
End Namespace

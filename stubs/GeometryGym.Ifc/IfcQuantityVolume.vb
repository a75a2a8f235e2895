' Stand-in for GeometryGym.Ifc.IfcQuantityVolume: a volume quantity.
Namespace GeometryGym.Ifc
    Public Class IfcQuantityVolume
        Inherits IfcPhysicalSimpleQuantity

        Public Sub New(db As DatabaseIfc, name As String, value As Double)
            MyBase.New(db, name, value)
        End Sub
    End Class
End Namespace

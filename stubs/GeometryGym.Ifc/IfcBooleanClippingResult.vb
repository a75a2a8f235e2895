' Stand-in for GeometryGym.Ifc.IfcBooleanClippingResult: a solid with a half space taken away.
Namespace GeometryGym.Ifc
    Public Class IfcBooleanClippingResult
        Inherits IfcBooleanResult

        Public Sub New(first As BaseClassIfc, second As BaseClassIfc)
            MyBase.New(IfcBooleanOperator.DIFFERENCE, first, second)
        End Sub
    End Class
End Namespace

' Stand-in for GeometryGym.Ifc.IfcWindowType: a type of window.
Namespace GeometryGym.Ifc
    Public Class IfcWindowType
        Inherits IfcElementType

        Public Sub New(db As DatabaseIfc, name As String, predefinedType As IfcWindowTypeEnum)
            MyBase.New(db, name, predefinedType)
        End Sub
    End Class
End Namespace

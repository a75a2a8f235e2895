' Stand-in for GeometryGym.Ifc.IfcDoorType: a type of door.
Namespace GeometryGym.Ifc
    Public Class IfcDoorType
        Inherits IfcElementType

        Public Sub New(db As DatabaseIfc, name As String, predefinedType As IfcDoorTypeEnum)
            MyBase.New(db, name, predefinedType)
        End Sub
    End Class
End Namespace

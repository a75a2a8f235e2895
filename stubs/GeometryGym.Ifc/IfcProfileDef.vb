' Stand-in for GeometryGym.Ifc.IfcProfileDef: a named 2D profile to be swept.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcProfileDef
        Inherits BaseClassIfc
        Public Property ProfileType As IfcProfileTypeEnum = IfcProfileTypeEnum.AREA
        Public Property ProfileName As String

        Protected Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            ProfileName = name
        End Sub
    End Class
End Namespace

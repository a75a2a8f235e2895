' Stand-in for GeometryGym.Ifc.IfcElementType: a named type of element (window type, door type) with its predefined kind.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcElementType
        Inherits IfcRoot
        Private ReadOnly mPredefinedType As [Enum]

        Protected Sub New(db As DatabaseIfc, name As String, predefinedType As [Enum])
            MyBase.New(db)
            Me.Name = name
            mPredefinedType = predefinedType
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Nothing, Nothing, Nothing, Nothing, Nothing, mPredefinedType) & ",.NOTDEFINED.,.F.,$"
        End Function
    End Class
End Namespace

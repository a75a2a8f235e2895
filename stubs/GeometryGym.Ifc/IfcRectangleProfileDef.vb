' Stand-in for GeometryGym.Ifc.IfcRectangleProfileDef: a rectangle centred on its position.
Namespace GeometryGym.Ifc
    Public Class IfcRectangleProfileDef
        Inherits IfcProfileDef
        Private ReadOnly mXDim As Double
        Private ReadOnly mYDim As Double
        Public Property Position As IfcAxis2Placement2D

        Public Sub New(db As DatabaseIfc, name As String, xDim As Double, yDim As Double)
            MyBase.New(db, name)
            mXDim = xDim
            mYDim = yDim
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(ProfileType, ProfileName, Position, mXDim, mYDim)
        End Function
    End Class
End Namespace

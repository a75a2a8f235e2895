' Stand-in for GeometryGym.Ifc.IfcWindow: a window with its overall width and height.
Namespace GeometryGym.Ifc
    Public Class IfcWindow
        Inherits IfcElement
        Public Property OverallWidth As Double
        Public Property OverallHeight As Double

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub

        Protected Overrides Function MoreArgs() As String
            Return [STEP].StepFormat.Args(OverallHeight, OverallWidth, Nothing, Nothing, Nothing)
        End Function
    End Class
End Namespace

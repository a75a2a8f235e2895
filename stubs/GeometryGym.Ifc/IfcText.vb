' Stand-in for GeometryGym.Ifc.IfcText: a text as a property value.
Namespace GeometryGym.Ifc
    Public Class IfcText
        Inherits IfcValue

        Public Sub New(value As String)
            MyBase.New(value)
        End Sub
    End Class
End Namespace

' Stand-in for TXTextControl.ApplicationField: a field of a Word document (MERGEFIELD, form field): its type name and parameters (for MERGEFIELD, the field name first).
Namespace TXTextControl
    Public Class ApplicationField
        Inherits TextField

        Public Property TypeName As String = "MERGEFIELD"
        Public Property Parameters As String() = New String() {}

        Public Sub New()
        End Sub

        Public Sub New(typeName As String, name As String, parameters As String())
            Me.TypeName = typeName
            Me.Name = name
            Me.Parameters = parameters
        End Sub
    End Class
End Namespace

' Stand-in for Jayrock.Json.Conversion.JsonMemberNameAttribute: the name a property takes in the JSON text (read by JsonConvert through MemberNameResolver).
Namespace Jayrock.Json.Conversion
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class JsonMemberNameAttribute
        Inherits Attribute

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
    End Class
End Namespace

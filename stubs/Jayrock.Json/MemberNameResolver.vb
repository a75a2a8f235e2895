' Helper of the Jayrock.Json stand-in: a Newtonsoft.Json contract resolver that gives a member the name of its JsonMemberName attribute.
Imports System.Reflection
Imports Newtonsoft.Json.Serialization

Namespace Jayrock.Json.Conversion
    Friend NotInheritable Class MemberNameResolver
        Inherits DefaultContractResolver

        Public Shared ReadOnly Instance As New MemberNameResolver()

        Protected Overrides Function CreateProperty(member As MemberInfo, serialization As Newtonsoft.Json.MemberSerialization) As JsonProperty
            Dim p = MyBase.CreateProperty(member, serialization)
            Dim a = CType(Attribute.GetCustomAttribute(member, GetType(JsonMemberNameAttribute), True), JsonMemberNameAttribute)
            If a IsNot Nothing AndAlso Not String.IsNullOrEmpty(a.Name) Then p.PropertyName = a.Name
            Return p
        End Function
    End Class
End Namespace

' Stand-in for LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori: an enum value's Description attribute (its name when it has none).
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace Utility.Enumeratori
    Public Module Enumeratori
        <Extension()>
        Public Function GetEnumDescription(ByVal value As [Enum]) As String
            If value Is Nothing Then Return ""
            Dim campo = value.GetType().GetField(value.ToString())
            If campo Is Nothing Then Return value.ToString()
            Dim attr = CType(Attribute.GetCustomAttribute(campo, GetType(DescriptionAttribute)), DescriptionAttribute)
            Return If(attr Is Nothing, value.ToString(), attr.Description)
        End Function
    End Module
End Namespace

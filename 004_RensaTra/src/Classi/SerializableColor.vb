' Wraps a Color so XML and protobuf serializers store it as a single packed ARGB integer, with
' conversion operators in both directions.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Color")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableColor
    Private c As New Color
    Public Sub New()
    End Sub
    Public Sub New(ByVal _Original As Color)
        c = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("argb")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property Argb() As Integer
        Get
            ' Only the ARGB value round-trips, so a named or system colour reads back as a plain
            ' colour with the same components.
            Argb = c.ToArgb
        End Get
        Set(ByVal Value As Integer)
            c = Color.FromArgb(Value)
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableColor) As Color
        If a Is Nothing Then Return Nothing Else Return a.c
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Color) As SerializableColor
        Dim c As New SerializableColor(a)
        Return c
    End Operator
End Class
End Namespace

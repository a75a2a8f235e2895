Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("SolidBrush")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableSolidBrush
    Private b As SolidBrush
    Public Sub New()
        b = New SolidBrush(Global.System.Drawing.Color.Black)
    End Sub
    Public Sub New(ByVal _Original As SolidBrush)
        b = _Original
    End Sub
    <Xml.Serialization.XmlElement("c")> _
    <ProtoBuf.ProtoMember(1)> _
    Public Property Color() As SerializableColor
        Get
            Return New SerializableColor(b.Color)
        End Get
        Set(ByVal Value As SerializableColor)
            ' Changes the wrapped brush in place, so a brush passed to the constructor changes
            ' too. The default brush is a new black brush of its own.
            b.Color = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableSolidBrush) As SolidBrush
        If a Is Nothing Then Return Nothing Else Return a.b
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As SolidBrush) As SerializableSolidBrush
        Dim c As New SerializableSolidBrush(a)
        Return c
    End Operator
End Class
End Namespace

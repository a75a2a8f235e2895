' Wraps a Font for XML and protobuf serialization as name, size and style, with conversion
' operators to and from Font. Font is immutable, so each setter builds a new Font from the current
' one with one value changed.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Font")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableFont
    Private f As Font
    Public Sub New()
        ' The default is an 8-pixel generic sans-serif font. The setters use the three-argument
        ' Font constructor, whose unit is points, so after any set the size is read as points
        ' rather than pixels.
        f = New Font(System.Drawing.FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)
    End Sub
    Public Sub New(ByVal _Original As Font)
        f = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("n")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property Name() As String
        Get
            Return f.Name
        End Get
        Set(ByVal Value As String)
            f = New Font(Value, f.Size, f.Style)
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("s")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Size() As Single
        Get
            Return f.Size
        End Get
        Set(ByVal Value As Single)
            f = New Font(f.Name, Value, f.Style)
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("t")> _
    <ProtoBuf.ProtoMember(3)> _
Public Property Style() As FontStyle
        Get
            Style = f.Style
        End Get
        Set(ByVal Value As FontStyle)
            f = New Font(f.Name, f.Size, Value)
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableFont) As Font
        If a Is Nothing Then Return Nothing Else Return a.f
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Font) As SerializableFont
        Dim c As New SerializableFont(a)
        Return c
    End Operator
End Class
End Namespace

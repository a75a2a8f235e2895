' Wraps a HatchBrush for XML and protobuf serialization as background colour, foreground colour
' and hatch style, with conversion operators to and from HatchBrush. HatchBrush properties are
' read-only, so each setter builds a new brush from the current one with one value replaced. The
' colours pass through SerializableColor and its implicit conversion to Color.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("HatchBrush")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableHatchBrush
    Private b As Drawing2D.HatchBrush
    Public Sub New()
        ' The default is a beige backward-diagonal hatch. The two-argument constructor gives it a
        ' black background, which deserialized colours then replace.
        b = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Beige)
    End Sub
    Public Sub New(ByVal _Original As Drawing2D.HatchBrush)
        b = _Original
    End Sub
    <Xml.Serialization.XmlElement("b")> _
    <ProtoBuf.ProtoMember(1)> _
    Public Property BackgroundColor() As SerializableColor
        Get
            Return New SerializableColor(b.BackgroundColor)
        End Get
        Set(ByVal Value As SerializableColor)
            ' Value becomes a Color through SerializableColor's widening operator, and a Nothing
            ' value gives an empty Color.
            b = New Drawing2D.HatchBrush(b.HatchStyle, b.ForegroundColor, Value)
        End Set
    End Property
    <Xml.Serialization.XmlElement("f")> _
    <ProtoBuf.ProtoMember(2)> _
    Public Property ForegroundColor() As SerializableColor
        Get
            Return New SerializableColor(b.ForegroundColor)
        End Get
        Set(ByVal Value As SerializableColor)
            b = New Drawing2D.HatchBrush(b.HatchStyle, Value, b.BackgroundColor)
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("s")> _
    <ProtoBuf.ProtoMember(3)> _
    Public Property HatchStyle() As Drawing2D.HatchStyle
        Get
            Return b.HatchStyle
        End Get
        Set(ByVal Value As Drawing2D.HatchStyle)
            b = New Drawing2D.HatchBrush(Value, b.ForegroundColor, b.BackgroundColor)
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableHatchBrush) As Drawing2D.HatchBrush
        If a Is Nothing Then Return Nothing Else Return a.b
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Drawing2D.HatchBrush) As SerializableHatchBrush
        Dim c As New SerializableHatchBrush(a)
        Return c
    End Operator
End Class
End Namespace

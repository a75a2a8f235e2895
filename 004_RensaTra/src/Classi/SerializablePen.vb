' Wraps a Pen for XML and protobuf serialization as colour, width, end cap, start cap and dash
' style, with conversion operators to and from Pen. Colour and width are applied by building a new
' Pen, while caps and dash style are set on the current Pen in place. Because of this, the order
' in which members are applied decides what survives deserialization.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Pen")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializablePen
    Private p As Pen
    Public Sub New()
        ' The default is the shared Pens.Black instance, not a new pen.
        p = Pens.Black
    End Sub
    Public Sub New(ByVal _Original As Pen)
        p = _Original
    End Sub
    <Xml.Serialization.XmlElement("c")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property Color() As SerializableColor
        Get
            Color = New SerializableColor(p.Color)
        End Get
        Set(ByVal Value As SerializableColor)
            ' The new pen keeps the width, caps and dash style of the previous pen.
            Dim n As New Pen(Value, p.Width)
            n.EndCap = p.EndCap
            n.StartCap = p.StartCap
            n.DashStyle = p.DashStyle
            p = n
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("w")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Width() As Single
        Get
            Width = p.Width
        End Get
        Set(ByVal Value As Single)
            ' Only colour and width carry over to the new pen, so caps and dash style set before
            ' this are dropped.
            p = New Pen(p.Color, Value)
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("e")> _
    <ProtoBuf.ProtoMember(3)> _
Public Property EndCap() As Drawing2D.LineCap
        Get
            EndCap = p.EndCap
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            ' This sets the current pen in place, so when the pen came from the constructor, the
            ' caller's Pen changes too.
            p.EndCap = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("s")> _
    <ProtoBuf.ProtoMember(4)> _
Public Property StartCap() As Drawing2D.LineCap
        Get
            StartCap = p.StartCap
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            p.StartCap = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("d")> _
    <ProtoBuf.ProtoMember(5)> _
Public Property DashStyle() As Drawing2D.DashStyle
        Get
            DashStyle = p.DashStyle
        End Get
        Set(ByVal Value As Drawing2D.DashStyle)
            p.DashStyle = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializablePen) As Pen
        If a Is Nothing Then Return Nothing Else Return a.p
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Pen) As SerializablePen
        Dim c As New SerializablePen(a)
        Return c
    End Operator
End Class
End Namespace

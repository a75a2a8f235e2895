' Wraps a Rectangle for XML and protobuf serialization as X, Y, width and height attributes, and
' adds an "x|y|w|h" text form that ReadString and FromString read back. Conversion operators move
' between the wrapper and Rectangle. Because Rectangle is a structure, each setter changes the
' wrapper's own copy and never a Rectangle that was passed in.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Rectangle")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableRectangle
    Private r As New Rectangle
    Public Sub New()
    End Sub
    Public Sub New(ByVal _Original As Rectangle)
        r = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("x")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property X() As Integer
        Get
            X = r.X
        End Get
        Set(ByVal Value As Integer)
            r.X = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("y")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Y() As Integer
        Get
            Y = r.Y
        End Get
        Set(ByVal Value As Integer)
            r.Y = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("w")> _
    <ProtoBuf.ProtoMember(3)> _
Public Property Width() As Integer
        Get
            Width = r.Width
        End Get
        Set(ByVal Value As Integer)
            r.Width = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("h")> _
    <ProtoBuf.ProtoMember(4)> _
Public Property Height() As Integer
        Get
            Height = r.Height
        End Get
        Set(ByVal Value As Integer)
            r.Height = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableRectangle) As Rectangle
        If a Is Nothing Then Return Nothing Else Return a.r
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Rectangle) As SerializableRectangle
        Dim c As New SerializableRectangle(a)
        Return c
    End Operator
    Public Overloads Function ToString()
        ' For example, a rectangle at (10,20) of size 30×40 gives "10|20|30|40".
        ToString = X & "|" & Y & "|" & Width & "|" & Height
    End Function
    Public Sub ReadString(s As String)
        ' The string must hold four pipe-separated integers in x, y, width, height order, each
        ' parsed by CInt. A string without a pipe leaves the rectangle unchanged, so FromString
        ' then returns an empty rectangle.
        If s.Contains("|") Then r = New Rectangle(CInt(s.Split("|")(0)), CInt(s.Split("|")(1)), CInt(s.Split("|")(2)), CInt(s.Split("|")(3)))
    End Sub
    Public Shared Function FromString(s As String) As SerializableRectangle
        Dim risultato As New SerializableRectangle
        risultato.ReadString(s)
        Return risultato
    End Function
End Class
End Namespace

' Wraps a RectangleF for XML and protobuf serialization as X, Y, width and height attributes, and
' adds an "x|y|w|h" text form. The text is written with Str and read with Val, both of which use a
' period as the decimal separator whatever the culture. Conversion operators move between the
' wrapper and RectangleF, and the setters change the wrapper's own copy of the structure.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("RectangleF")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableRectangleF
    Private r As New RectangleF
    Public Sub New()
    End Sub
    Public Sub New(ByVal _Original As RectangleF)
        r = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("x")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property X() As Single
        Get
            X = r.X
        End Get
        Set(ByVal Value As Single)
            r.X = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("y")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Y() As Single
        Get
            Y = r.Y
        End Get
        Set(ByVal Value As Single)
            r.Y = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("w")> _
    <ProtoBuf.ProtoMember(3)> _
Public Property Width() As Single
        Get
            Width = r.Width
        End Get
        Set(ByVal Value As Single)
            r.Width = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("h")> _
    <ProtoBuf.ProtoMember(4)> _
Public Property Height() As Single
        Get
            Height = r.Height
        End Get
        Set(ByVal Value As Single)
            r.Height = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableRectangleF) As RectangleF
        If a Is Nothing Then Return Nothing Else Return a.r
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As RectangleF) As SerializableRectangleF
        Dim c As New SerializableRectangleF(a)
        Return c
    End Operator
    Public Overloads Function ToString()
        ' Str adds a leading space to non-negative values, so (1.5,2,10,-1) gives " 1.5| 2|
        ' 10|-1".
        ToString = Str(X) & "|" & Str(Y) & "|" & Str(Width) & "|" & Str(Height)
    End Function
    Public Sub ReadString(s As String)
        ' Four pipe-separated fields are expected in x, y, width, height order. Val skips the
        ' spaces Str wrote and returns 0 for unreadable text. A string with no pipe leaves the
        ' rectangle unchanged.
        If s.Contains("|") Then r = New RectangleF(Val(s.Split("|")(0)), Val(s.Split("|")(1)), Val(s.Split("|")(2)), Val(s.Split("|")(3)))
    End Sub
    Public Shared Function FromString(s As String) As SerializableRectangleF
        Dim risultato As New SerializableRectangleF
        risultato.ReadString(s)
        Return risultato
    End Function
End Class
End Namespace

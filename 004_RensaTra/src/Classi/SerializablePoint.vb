' Wraps a Point for XML and protobuf serialization as X and Y attributes, and adds a compact "x|y"
' text form that ReadString and FromString read back. Conversion operators move between the
' wrapper and Point. Because Point is a structure, the wrapper holds its own copy.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Point")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializablePoint
    Private p As New Point
    Public Sub New()
    End Sub
    Public Sub New(ByVal _Original As Point)
        p = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("x")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property X() As Integer
        Get
            X = p.X
        End Get
        Set(ByVal Value As Integer)
            p.X = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("y")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Y() As Integer
        Get
            Y = p.Y
        End Get
        Set(ByVal Value As Integer)
            p.Y = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializablePoint) As Point
        If a Is Nothing Then Return Nothing Else Return a.p
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Point) As SerializablePoint
        Dim c As New SerializablePoint(a)
        Return c
    End Operator
    Public Overloads Function ToString()
        ' For example, (12,-5) gives "12|-5".
        ToString = X & "|" & Y
    End Function
    Public Sub ReadString(s As String)
        ' Only the first two fields are parsed, each with CInt. A string without a pipe leaves the
        ' point unchanged, so FromString then returns (0,0).
        If s.Contains("|") Then p = New Point(CInt(s.Split("|")(0)), CInt(s.Split("|")(1)))
    End Sub
    Public Shared Function FromString(s As String) As SerializablePoint
        Dim risultato As New SerializablePoint
        risultato.ReadString(s)
        Return risultato
    End Function
End Class
End Namespace

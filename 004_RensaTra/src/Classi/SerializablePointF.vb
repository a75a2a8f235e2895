' Wraps a PointF for XML and protobuf serialization as X and Y attributes, and adds an "x|y" text
' form. The text is written with Str and read with Val, both of which use a period as the decimal
' separator whatever the culture. Conversion operators move between the wrapper and PointF.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("PointF")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializablePointF
    Private p As New PointF
    Public Sub New()
    End Sub
    Public Sub New(ByVal _Original As PointF)
        p = _Original
    End Sub
    <Xml.Serialization.XmlAttribute("x")> _
    <ProtoBuf.ProtoMember(1)> _
Public Property X() As Single
        Get
            X = p.X
        End Get
        Set(ByVal Value As Single)
            p.X = Value
        End Set
    End Property
    <Xml.Serialization.XmlAttribute("y")> _
    <ProtoBuf.ProtoMember(2)> _
Public Property Y() As Single
        Get
            Y = p.Y
        End Get
        Set(ByVal Value As Single)
            p.Y = Value
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializablePointF) As PointF
        If a Is Nothing Then Return Nothing Else Return a.p
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As PointF) As SerializablePointF
        Dim c As New SerializablePointF(a)
        Return c
    End Operator
    Public Overloads Function ToString()
        ' Str puts a leading space before non-negative numbers, so (1.5,-2) gives " 1.5|-2", and
        ' Val skips that space when reading.
        ToString = Str(X) & "|" & Str(Y)
    End Function
    Public Sub ReadString(s As String)
        ' Val yields 0 for a field it cannot read, and a string without a pipe leaves the point
        ' unchanged.
        If s.Contains("|") Then p = New PointF(Val(s.Split("|")(0)), Val(s.Split("|")(1)))
    End Sub
    Public Shared Function FromString(s As String) As SerializablePointF
        Dim risultato As New SerializablePointF
        risultato.ReadString(s)
        Return risultato
    End Function
End Class
End Namespace

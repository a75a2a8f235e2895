' Wraps a Brush for XML and protobuf serialization as one of two optional members: a solid-brush
' form or a hatch-brush form, whichever matches the wrapped brush. Deserializing sets whichever
' member is present, replacing the wrapped brush. Conversion operators move between this wrapper
' and Brush.
Namespace Classi
<Serializable()> _
<Xml.Serialization.XmlRoot("Brush")> _
<ProtoBuf.ProtoContract()> _
Public Class SerializableBrush
    Private b As Brush
    Public Sub New()
        ' The default is the shared Brushes.Black instance, not a new brush.
        b = Brushes.Black
    End Sub
    Public Sub New(ByVal _Original As Brush)
        b = _Original
    End Sub
    <Xml.Serialization.XmlElement("s")> _
    <ProtoBuf.ProtoMember(1)> _
    Public Property SolidBrush() As SerializableSolidBrush
        Get
            ' A brush of any other type serializes as neither member, so it reads back as the
            ' default black brush.
            If (TypeOf b Is SolidBrush) Then
                Return New SerializableSolidBrush(CType(b, SolidBrush))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As SerializableSolidBrush)
            If Not Value Is Nothing Then b = CType(Value, SolidBrush)
        End Set
    End Property
    <Xml.Serialization.XmlElement("h")> _
    <ProtoBuf.ProtoMember(2)> _
    Public Property HatchBrush() As SerializableHatchBrush
        Get
            If (TypeOf b Is Drawing2D.HatchBrush) Then
                Return New SerializableHatchBrush(CType(b, Drawing2D.HatchBrush))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As SerializableHatchBrush)
            If Not Value Is Nothing Then b = CType(Value, Drawing2D.HatchBrush)
        End Set
    End Property
    Public Shared Widening Operator CType(ByVal a As SerializableBrush) As Brush
        If a Is Nothing Then Return Nothing Else Return a.b
    End Operator
    Public Shared Narrowing Operator CType(ByVal a As Brush) As SerializableBrush
        Dim c As New SerializableBrush(a)
        Return c
    End Operator
End Class
End Namespace

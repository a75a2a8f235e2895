' Partial class holding a structure's settings, stored to XML as short attributes and to protobuf
' by member number.
Imports System.Xml.Serialization
Imports devDept.Geometry
Imports ProtoBuf

Namespace ElementiGrafici


    <Serializable()>
    <XmlRoot("Struttura")>
    <ProtoContract>
    Partial Public Class Struttura
        Implements ICloneable


#Region "CAMPI"

        ''' <summary>
        ''' The names s1–s3 and numbers 1–3 form the stored format, so changing them breaks reading
        ''' existing data.
        ''' </summary>
        <XmlAttribute("s1")> <ProtoMember(1)> Public Property Escludi As Boolean
        ''' <summary>
        ''' Has no ProtoMember, so neither serializer stores it.
        ''' </summary>
        <XmlIgnore>
        Public Property ListaPoligoniCoperture As List(Of List(Of Point3D))  'utilizzata per piazzare i pannelli
        <XmlAttribute("s2")> <ProtoMember(2)> Public Property DistanzaSnap As Double
        <XmlAttribute("s3")> <ProtoMember(3)> Public Property deltaHSopra As Double

#End Region

#Region "FUNZIONI PRIVATE"

        ''' <summary>
        ''' Private and unattributed, so it is never serialized.
        ''' </summary>
        Private pVirgola As String

#End Region

    End Class



End Namespace

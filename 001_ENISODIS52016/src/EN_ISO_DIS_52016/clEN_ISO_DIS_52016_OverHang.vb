' Holds the overhang distances Dk, Lk and Hk, stores them as attributes d, l and h of an ovh XML
' element and copies them through Clone; ReadXml and WriteXml use the same names, so a written
' object reads back with the same values.
Namespace EN_ISO_DIS_52016
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_OverHang
        ' hk=distanza all’estremità orizzontale esterna inferiore di almeno una superficie interessata 
        'dd=larghezza 
        'ld=profondità protrusione orizzontale 
        ' Superficie ombreggiata: larghezza = Dk; 
        'Le superfici poste al di sotto dell’orizzontale tracciata a quota hk risultano ombreggiate per la re[lunghezza dk
        Implements ICloneable, Xml.Serialization.IXmlSerializable
        Property Dk As Double
        Property Lk As Double
        Property Hk As Double
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            ' Does nothing unless the reader sits on an ovh element; a missing attribute reads as
            ' 0.
            If reader.Name = "ovh" Then
                Dk = Val(reader.GetAttribute("d"))
                Lk = Val(reader.GetAttribute("l"))
                Hk = Val(reader.GetAttribute("h"))

                reader.ReadStartElement("ovh")
                ' WriteXml emits an empty element, which ReadStartElement consumes whole; an end
                ' tag is read only if one exists.
                If reader.Name = "ovh" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next


            writer.WriteStartElement("ovh")

            ' Str always writes a period as decimal separator and Val reads that form, so files
            ' round-trip across cultures; Trim drops the leading space Str adds to non-negative
            ' numbers.
            writer.WriteAttributeString("d", Str(Dk).Trim())
            writer.WriteAttributeString("l", Str(Lk).Trim())
            writer.WriteAttributeString("h", Str(Hk).Trim())

            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New clEN_ISO_DIS_52016_OverHang

            With p
                .Dk = Dk
                .Lk = Lk
                .Hk = Hk


            End With
            Return p
        End Function
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class

End Namespace

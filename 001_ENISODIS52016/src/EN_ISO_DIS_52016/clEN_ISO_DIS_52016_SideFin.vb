Namespace EN_ISO_DIS_52016
    ''' <summary>
    ''' Side fin geometry stored as an &lt;sfi d l w/&gt; element.
    ''' </summary>
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_SideFin
        'ortogonalaggetto
        'dk = is the horizontal distance between the opposite edge of the adjacent object and the centre point of the surface, in m (clause 6.5.4.3 - side fins);
        'lk = is the width of the side fin, in m (clause 6.5.4.3 - side fins);
        'hk is the top height of the side fin, in m (clause 6.5.4.3 - side fins).

        Implements ICloneable, Xml.Serialization.IXmlSerializable

        Property Dk As Double            'l  horizontal distance between the opposite edge of the adjacent object and the centre point of the surface;
        Property Lk As Double            'l  the width of the side fin;
        Property Wk As Double
        ''' <summary>
        ''' Does nothing unless the reader is on an "sfi" element. Val turns missing or non-numeric
        ''' attributes into 0 and always reads '.' as the decimal sign.
        ''' </summary>
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            If reader.Name = "sfi" Then
                Dk = Val(reader.GetAttribute("d"))
                Lk = Val(reader.GetAttribute("l"))
                Wk = Val(reader.GetAttribute("w"))
                reader.ReadStartElement("sfi")
                ' Also consumes the end tag when the element was written in non-empty form.
                If reader.Name = "sfi" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next


            writer.WriteStartElement("sfi")
            ' Str always writes '.' as the decimal sign and puts a leading space before positive
            ' numbers, hence the Trim.
            writer.WriteAttributeString("d", Str(Dk).Trim())
            writer.WriteAttributeString("l", Str(Lk).Trim())
            writer.WriteAttributeString("w", Str(Wk).Trim())
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Returns an independent copy of the three values.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New clEN_ISO_DIS_52016_SideFin

            With p
                .Dk = Dk
                .Lk = Lk
                .Wk = Wk


            End With
            Return p
        End Function
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

End Namespace

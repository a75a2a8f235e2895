Namespace EN_ISO_DIS_52016
    <Serializable()>
    Public Class clEN_ISO_DIS_52016_Obstacle
        Implements ICloneable, Xml.Serialization.IXmlSerializable
        'ostacolo
        'h0k = is the distance between the centre point of the surface and the bottom horizontal projection of the obstacles, in  m ( ﻿clause 6.5.4.2 Obstacles);
        'Distance between the centre point of the surface and the bottom horizontal projection of the obstacles, ho,i                              l
        'lk = is the horizontal distance between the centre point of the surface and the left vertical projection of the obstacle, in m (clause 6.5.4.2 Obstacles );
        'hk = is the bottom height of the obstacle, in m (clause 6.5.4.2 Obstacles);

        Property H0k As Double            'l  distance between the centre point of the surface and the bottom horizontal projection of the obstacles;
        Property Lk As Double            'l  horizontal distance between the centre point of the surface and the left vertical projection of the obstacle;
        Property Hk As Double


        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            If reader.Name = "obs" Then
                H0k = Val(reader.GetAttribute("h0"))
                Lk = Val(reader.GetAttribute("l"))
                Hk = Val(reader.GetAttribute("h"))
                reader.ReadStartElement("obs")
                If reader.Name = "obs" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next


            writer.WriteStartElement("obs")
            writer.WriteAttributeString("h0", Str(H0k).Trim())
            writer.WriteAttributeString("l", Str(Lk).Trim())
            writer.WriteAttributeString("h", Str(Hk).Trim())
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New clEN_ISO_DIS_52016_Obstacle

            With p
                .H0k = H0k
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

' Serializes the single result Fi_hl to and from XML under a clOUTPUT_PRO_H element, treating the
' wrapper as optional on reading and parsing the value with Val.
Imports System.Xml.Serialization
Public Class clOUTPUT_PRO_H
    Implements IXmlSerializable

    Public Fi_hl As Double 'INDICE DELLE PERDITE ANNUALI PER VENTILAZIONE NON CONTROLLATA

#Region "XML"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next
        If reader.Name = "clOUTPUT_PRO_H" Then reader.ReadStartElement("clOUTPUT_PRO_H")

        If reader.Name = "Fi_hl" Then Fi_hl = Val(reader.ReadElementString("Fi_hl"))

        If reader.Name = "clOUTPUT_PRO_H" Then reader.ReadEndElement()


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("clOUTPUT_PRO_H")

        ' Unlike the zero-skipping fields in the other output classes, Fi_hl is always written, so
        ' a zero is stored as " 0".
        writer.WriteElementString("Fi_hl", Str(Fi_hl))

        writer.WriteEndElement()


    End Sub
#End Region

End Class

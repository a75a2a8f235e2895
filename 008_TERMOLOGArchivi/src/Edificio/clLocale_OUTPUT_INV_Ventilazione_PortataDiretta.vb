Namespace Edificio
    ''' <summary>
    ''' Classe base per definire la portata diretta di un locale
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
     <Xml.Serialization.XmlRootAttribute("LVPD_Out")> _
    Public Class clLocale_OUTPUT_INV_Ventilazione_PortataDiretta
        ''' <summary>
        ''' Trasferimento d'aria ventilata per via diretta tra ZONA ventilata e rispettive ZONE non ventilate in contatto [m3/s]
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttributeAttribute("o1")> _
        Public Property Aw As Double

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            On Error Resume Next
            ' Both the short tag cloip and the class name are accepted. WriteXml writes cloip.
            If reader.Name = "cloip" OrElse reader.Name = "clLocale_OUTPUT_INV_Ventilazione_PortataDiretta" Then
                Dim isEmpty As Boolean = reader.IsEmptyElement
                reader.ReadStartElement()
                If Not isEmpty Then
                    If reader.Name = "Aw" Then Aw = Val(reader.ReadElementString("Aw"))
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("cloip")
            ' An Aw of 0 is not written, so on reading it keeps its current value, which is 0 on a
            ' new instance.
            If Not Aw = 0R Then writer.WriteElementString("Aw", Str(Aw))
            writer.WriteEndElement()
        End Sub
    End Class


End Namespace

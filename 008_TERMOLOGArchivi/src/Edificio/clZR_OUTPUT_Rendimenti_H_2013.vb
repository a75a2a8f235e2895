' Holds two Double results that can be reset to zero and copied to and from XML by hand. WriteXml
' emits each result only when it is non-zero, and ReadXml reads them in the same order.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    <Serializable> _
    <XmlRoot(ElementName:="ZR_RH_2013_Out")> _
    Public Class clZR_OUTPUT_Rendimenti_H_2013
        <XmlAttribute(AttributeName:="o1")> Public Property eta_tot_e() As Double
        <XmlAttribute(AttributeName:="o2")> Public Property eta_tot_rg() As Double

        ''' <summary>
        ''' Both properties are set back to 0, the value WriteXml treats as nothing to write.
        ''' </summary>
        Public Sub Azzero()
            eta_tot_rg = 0
            eta_tot_e = 0
        End Sub
        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next
            If reader.Name = "clZR_OUTPUT_Rendimenti_H_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_Rendimenti_H_2013")
                ' eta_tot_e is checked before eta_tot_rg, matching the order WriteXml uses.
                If reader.Name = "eta_tot_e" Then eta_tot_e = Val(reader.ReadElementString("eta_tot_e"))
                If reader.Name = "eta_tot_rg" Then eta_tot_rg = Val(reader.ReadElementString("eta_tot_rg"))
                If reader.Name = "clZR_OUTPUT_Rendimenti_H_2013" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Rendimenti_H_2013")
            ' A zero result is not written, so reading it back leaves that property unchanged.
            If eta_tot_e <> 0 Then writer.WriteElementString("eta_tot_e", Str(eta_tot_e))
            If eta_tot_rg <> 0 Then writer.WriteElementString("eta_tot_rg", Str(eta_tot_rg))
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_Rendimenti_H_2013

End Namespace

' Holds twelve monthly values of one quantity, indexed 0 to 11, which can be cleared and copied to
' and from XML. WriteXml writes only the non-zero months, each named with its month index, and
' ReadXml reads them back in the same order.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    <Serializable> _
    <XmlRoot(ElementName:="ZR_DA_V_Out")> _
    Public Class clZR_OUTPUT_DistribuzioneAeraulica_V_2013
        Public Sub New()
            ReDim Qaux_e(11)
        End Sub

        <XmlElement(ElementName:="o1")> Public Qaux_e() As Single 'recupero di energia della ventilazione (comprese eventuali unità di recupero)

        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Qaux_e, 0, 12)
        End Sub
        ''' <summary>
        ''' There is no On Error Resume Next here, so an exception raised while reading reaches the
        ''' caller.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            If reader.Name = "clZR_OUTPUT_DistribuzioneAeraulica_V_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_DistribuzioneAeraulica_V_2013")
                For i As Integer = 0 To 11
                    ' A month with no element keeps its previous value, so call Azzero first if it
                    ' must read as zero.
                    If reader.Name = "Qaux_e" & i.ToString Then Qaux_e(i) = Val(reader.ReadElementString(reader.Name))
                Next
                ' The closing tag is consumed only when the reader stands on an end element with
                ' this name.
                If reader.Name = "clZR_OUTPUT_DistribuzioneAeraulica_V_2013" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_DistribuzioneAeraulica_V_2013")
            For i As Integer = 0 To 11
                If Qaux_e(i) <> 0 Then writer.WriteElementString("Qaux_e" & i.ToString, Str(Qaux_e(i)))
            Next
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_DistribuzioneAeraulica_V_2013

End Namespace

Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    ''' <summary>
    ''' The XML element name used by ReadXml and WriteXml lacks the "_C" of the class name. Both
    ''' methods must keep the same string or saved files stop loading.
    ''' </summary>
    <Serializable> _
    <XmlRoot(ElementName:="ZR_DA_HC_Out")> _
    Public Class clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013
        '
        '   Perdita minima di distribuzione dei generatori o terminali
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o1")> Public Ql_d_sc_tramissione() As Single
        '
        '   Perdita ausiliaria minima di distribuzione dei generatori o generatori
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o2")> Public Qaux_d_sc() As Single
        '
        '   recupero di energia λr_la delle perdite di distribuzione
        '   recupero di energia λr_laux delle perdite ausiliarie di distribuzione
        '
        '   In Input devono essere valorizzate nella " clZonaRiscaldataMultiplo_Cls "
        '
        <XmlElement(ElementName:="o3")> Public Qd_in_sc() As Single

        Public Sub New()
            ReDim Ql_d_sc_tramissione(11), Qaux_d_sc(11), Qd_in_sc(11)
        End Sub

        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Ql_d_sc_tramissione, 0, 12)
            Array.Clear(Qd_in_sc, 0, 12)
            Array.Clear(Qaux_d_sc, 0, 12)
        End Sub
        ''' <summary>
        ''' There is no error trapping here, unlike WriteXml. An XML error raises an exception to
        ''' the caller instead of being skipped.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            If reader.Name = "clZR_OUTPUT_DistribuzioneAeraulica_H_2013" Then
                reader.ReadStartElement("clZR_OUTPUT_DistribuzioneAeraulica_H_2013")
                For i As Integer = 0 To 11
                    ' Within one month the values must come in WriteXml order:
                    ' Ql_d_sc_tramissione, Qd_in_sc, then Qaux_d_sc. A zero month is simply absent
                    ' and keeps its prior value.
                    If reader.Name = "Ql_d_sc_tramissione" & i.ToString Then Ql_d_sc_tramissione(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qd_in_sc" & i.ToString Then Qd_in_sc(i) = Val(reader.ReadElementString(reader.Name))
                    If reader.Name = "Qaux_d_sc" & i.ToString Then Qaux_d_sc(i) = Val(reader.ReadElementString(reader.Name))
                Next
                ' ReadEndElement is called only on this element's own end tag. After an empty
                ' element, written when all months are zero, there is none.
                If reader.Name = "clZR_OUTPUT_DistribuzioneAeraulica_H_2013" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_DistribuzioneAeraulica_H_2013")
            For i As Integer = 0 To 11
                If Ql_d_sc_tramissione(i) <> 0 Then writer.WriteElementString("Ql_d_sc_tramissione" & i.ToString, Str(Ql_d_sc_tramissione(i)))
                If Qd_in_sc(i) <> 0 Then writer.WriteElementString("Qd_in_sc" & i.ToString, Str(Qd_in_sc(i)))
                If Qaux_d_sc(i) <> 0 Then writer.WriteElementString("Qaux_d_sc" & i.ToString, Str(Qaux_d_sc(i)))
            Next
            writer.WriteEndElement()
        End Sub

    End Class 'clZR_OUTPUT_DistribuzioneAeraulica_H_C_2013

End Namespace

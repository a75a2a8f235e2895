' Holds an installation as three parts, SI, CT and UDC, which the constructor creates empty so
' that every later call can use them without null checks. WriteXml wraps the parts in an "imp"
' element and writes each one only when it has content. It uses the same tests as devoSalvare.
' ReadXml passes the reader to the parts in the same order: SI, CT, then UDC. Clone makes a deep
' copy by binary serialization through a memory stream.
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace EN_ISO_DIS_52016

''' <summary>
''' Definisce un impianto ISO nella sua interezza
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class clEN_ISO_DIS_52016_Impianto
    Implements System.ICloneable, System.Xml.Serialization.IXmlSerializable

    Public Property SI As clEN_ISO_DIS_52016_SistemiImpiantistici


    Public Property CT As clEN_ISO_DIS_52016_CentraliTermiche


    Public Property UDC As clEN_ISO_DIS_52016_UnitaDiCalcolo


    Sub New()
        SI = New clEN_ISO_DIS_52016_SistemiImpiantistici
        CT = New clEN_ISO_DIS_52016_CentraliTermiche
        UDC = New clEN_ISO_DIS_52016_UnitaDiCalcolo
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim memoryStream As New MemoryStream()
        Dim binaryFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        binaryFormatter.Serialize(memoryStream, Me)
        ' Rewinds so that Deserialize reads from the start of the bytes just written.
        memoryStream.Seek(0, IO.SeekOrigin.Begin)
        Dim clonedObject As clEN_ISO_DIS_52016_Impianto = DirectCast(binaryFormatter.Deserialize(memoryStream), clEN_ISO_DIS_52016_Impianto)
        memoryStream.Close()
        Return clonedObject
    End Function

    Sub ReadXml(reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' A failing statement is skipped and the next one runs, so an error in one part does not
        ' stop the remaining parts from being read.
        On Error Resume Next
        ' Reads nothing unless the reader is on an "imp" element.
        If (reader.Name = "imp") Then
            reader.ReadStartElement("imp")
            SI.ReadXml(reader)
            CT.ReadXml(reader)
            UDC.ReadXml(reader)
            ' The closing tag is consumed only when the parts leave the reader exactly on it.
            If (reader.Name = "imp" AndAlso reader.NodeType = XmlNodeType.EndElement) Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Determina se i dati di questo impianto devono essere salvati
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function devoSalvare() As Boolean
        On Error Resume Next
        If SI.Count > 0 Then Return True
        If CT.Count > 0 Then Return True
        If UDC.Servizio_H.HaConsumo OrElse UDC.Servizio_W.HaConsumo OrElse UDC.Servizio_C.HaConsumo OrElse
            UDC.Servizio_L.HaConsumo OrElse UDC.Servizio_T.HaConsumo OrElse UDC.Servizio_V.HaConsumo Then Return True
        Return False
    End Function

    Sub WriteXml(writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        writer.WriteStartElement("imp")
        ' Empty parts are skipped, so with no content only an empty "imp" element is written.
        If SI.Count > 0 Then SI.WriteXml(writer)
        If CT.Count > 0 Then CT.WriteXml(writer)
        If UDC.Servizio_H.HaConsumo OrElse UDC.Servizio_W.HaConsumo OrElse UDC.Servizio_C.HaConsumo OrElse
            UDC.Servizio_L.HaConsumo OrElse UDC.Servizio_T.HaConsumo OrElse UDC.Servizio_V.HaConsumo Then UDC.WriteXml(writer)
        writer.WriteEndElement()

    End Sub

    Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
End Namespace

' Keeps 31 by 24 grids for three quantities, plus two 31-entry series, and converts them to and
' from XML through IXmlSerializable. WriteXml writes per outer index optional t2 and egg elements,
' then 24 o elements whose r, t and u attributes carry the grids. ReadXml reads that same order
' back, so both methods must change together.
Imports System.Xml.Serialization
Imports System.Xml

Public Class clCalcolo_CarichiEstivi_OUTPUT_DatiEsterni
    Implements IXmlSerializable

    Public Radiazione(30, 23) As Double

    Public Temperatura_Corretta(30, 23) As Double
    Public Temperatura_Delta(30) As Double
    Public Umidita(30, 23) As Double
    Public Escursione_giornaliera(30) As Double

    Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Disables error handling, so malformed input raises to the caller instead of being
        ' skipped.
        On Error GoTo 0

        ' If the reader is not on this root, nothing is read and all arrays keep their values.
        If reader.Name = "OUTPUT_DatiEsterni2" Then
            reader.ReadStartElement("OUTPUT_DatiEsterni2")

            Dim iMese As Integer
            For iMese = 0 To 30
                ' These elements may be absent because WriteXml skips zeros; a missing entry keeps
                ' its prior value. Val parses the dot decimal and leading space that Str writes.
                If reader.Name = "t2" Then Temperatura_Delta(iMese) = Val(reader.ReadElementString)
                If reader.Name = "egg" Then Escursione_giornaliera(iMese) = Val(reader.ReadElementString)

                Dim intO As Integer
                For intO = 0 To 23
                    If reader.MoveToAttribute("r") Then Radiazione(iMese, intO) = Val(reader.GetAttribute("r"))
                    If reader.MoveToAttribute("t") Then Temperatura_Corretta(iMese, intO) = Val(reader.GetAttribute("t"))
                    If reader.MoveToAttribute("u") Then Umidita(iMese, intO) = Val(reader.GetAttribute("u"))
                    ' ReadStartElement moves back from the attribute to the o element before
                    ' consuming it. An empty o, as WriteXml produces, has no end tag, hence the
                    ' check on the next line.
                    reader.ReadStartElement("o")
                    If reader.Name = "o" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
                Next
            Next
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

        End If

    End Sub

    Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("OUTPUT_DatiEsterni2")

        Dim iMese As Integer

        For iMese = 0 To 30

            If Temperatura_Delta(iMese) <> 0 Then writer.WriteElementString("t2", Str(Temperatura_Delta(iMese)))
            If Escursione_giornaliera(iMese) <> 0 Then writer.WriteElementString("egg", Str(Escursione_giornaliera(iMese)))

            Dim intO As Integer

            For intO = 0 To 23
                ' Every o element is written even with no attributes, so the reader always finds
                ' 24 per outer index.
                writer.WriteStartElement("o")
                If Radiazione(iMese, intO) <> 0 Then writer.WriteAttributeString("r", Str(Radiazione(iMese, intO)))
                If Temperatura_Corretta(iMese, intO) <> 0 Then writer.WriteAttributeString("t", Str(Temperatura_Corretta(iMese, intO)))
                If Umidita(iMese, intO) <> 0 Then writer.WriteAttributeString("u", Str(Umidita(iMese, intO)))
                writer.WriteEndElement()
            Next

        Next

        writer.WriteEndElement()

    End Sub

    Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class

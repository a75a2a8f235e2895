' Holds two sets of twelve monthly values, indexed 0 to 11, and gives a seasonal sum for each set.
' WriteXml writes the non-zero months under a root whose name ends in _H. ReadXml reads them back
' in the same order. Qprimo is stored under the element name QprimoH, and ReadXml and WriteXml
' agree on that name.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    <Serializable> _
    <XmlRoot(ElementName:="ZR_FIN_Out")> _
    Public Class clZR_OUTPUT_Fabbisogno_IdealeNetto
        <XmlElement(ElementName:="o1")> Public Qprimo() As Single
        <XmlElement(ElementName:="o2")> Public Qa_x() As Single

        Public Sub New()
            ReDim Qprimo(11), Qa_x(11)
        End Sub
        ''' <summary>
        ''' Adds the twelve months as a Double; months of 5 in each slot give 60.
        ''' </summary>
        Public ReadOnly Property Qa_x_Stagionale() As Double
            Get
                Dim Risultato As Double = 0
                For i As Integer = 0 To 11
                    Risultato += Qa_x(i)
                Next
                Return Risultato
            End Get
        End Property
        Public ReadOnly Property Qprimo_Stagionale() As Double
            Get
                Dim Risultato As Double = 0
                For i As Integer = 0 To 11
                    Risultato += Qprimo(i)
                Next
                Return Risultato
            End Get
        End Property
        Public Sub Azzero()
            On Error Resume Next
            Array.Clear(Qprimo, 0, 12)
            Array.Clear(Qa_x, 0, 12)
        End Sub
        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next
            ' ReadXml acts only when the reader is on this exact start tag; otherwise it reads
            ' nothing and leaves all values as they are.
            If reader.Name = "clZR_OUTPUT_Fabbisogno_IdealeNetto_H" Then
                reader.ReadStartElement("clZR_OUTPUT_Fabbisogno_IdealeNetto_H")
                For i As Integer = 0 To 11
                    ' The & operator turns the integer into text, so month 3 is matched and read
                    ' as "QprimoH3".
                    If reader.Name = "QprimoH" & i Then Qprimo(i) = Val(reader.ReadElementString("QprimoH" & i))
                    If reader.Name = "Qa_x" & i Then Qa_x(i) = Val(reader.ReadElementString("Qa_x" & i))
                Next
                ' The closing tag is consumed only when the reader is on an end element of this
                ' name.
                If reader.Name = "clZR_OUTPUT_Fabbisogno_IdealeNetto_H" And reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("clZR_OUTPUT_Fabbisogno_IdealeNetto_H")
            For i As Integer = 0 To 11
                ' Within each month QprimoH comes before Qa_x, the order ReadXml checks them in.
                If Qprimo(i) <> 0 Then writer.WriteElementString("QprimoH" & i, Str(Qprimo(i)))
                If Qa_x(i) <> 0 Then writer.WriteElementString("Qa_x" & i, Str(Qa_x(i)))
            Next
            writer.WriteEndElement()
        End Sub
    End Class 'clZR_OUTPUT_Fabbisogno_IdealeNetto

End Namespace

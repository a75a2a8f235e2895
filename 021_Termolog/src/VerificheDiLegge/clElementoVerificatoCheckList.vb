Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' One row of a check list: a description and two values shown as text (e.g. surface and share,
    ''' or area before and after). It carries no pass/fail of its own.
    ''' </summary>
    <Serializable>
    Public Class clElementoVerificatoCheckList

        Public Property Tag As String = String.Empty
        Public Property Descrizione As String = String.Empty
        Public Property Valore1 As String = String.Empty
        Public Property Valore2 As String = String.Empty

        Public Sub ReadXml(reader As XmlReader)
            On Error Resume Next
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            reader.ReadStartElement("elV")
            If reader.Name = "t" Then Tag = reader.ReadElementString("t")
            If reader.Name = "d" Then Descrizione = reader.ReadElementString("d")
            If reader.Name = "v1" Then Valore1 = reader.ReadElementString("v1")
            If reader.Name = "v2" Then Valore2 = reader.ReadElementString("v2")
            While reader.NodeType <> XmlNodeType.EndElement AndAlso Not reader.EOF
                reader.Skip()
            End While
            reader.ReadEndElement()
        End Sub

        Public Sub WriteXml(writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("elV")
            If Not String.IsNullOrEmpty(Tag) Then writer.WriteElementString("t", Tag)
            writer.WriteElementString("d", Descrizione)
            writer.WriteElementString("v1", Valore1)
            writer.WriteElementString("v2", Valore2)
            writer.WriteEndElement()
        End Sub

    End Class

End Namespace

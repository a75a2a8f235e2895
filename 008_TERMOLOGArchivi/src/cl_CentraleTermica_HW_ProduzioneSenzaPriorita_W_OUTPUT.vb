' Holds two parallel twelve-slot arrays of Double values and converts them to and from XML.
' WriteXml writes only the nonzero slots, each under its array name with the index appended.
' ReadXml fills only the slots it finds, so any slot left out keeps its previous value unless
' Azzero has cleared it first.
Imports System.Xml

<Serializable()> _
Public Class cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT
    Public fattoreH_HW_ProduzioneSenzaPriorita_W(12 - 1) As Double
    Public fattoreW_HW_ProduzioneSenzaPriorita_W(12 - 1) As Double

    Sub New()

    End Sub
    Public Sub Azzero()
        On Error Resume Next
        Array.Clear(fattoreH_HW_ProduzioneSenzaPriorita_W, 0, 12)
        Array.Clear(fattoreW_HW_ProduzioneSenzaPriorita_W, 0, 12)
    End Sub

    Public Sub ReadXml(reader As XmlReader)
        On Error GoTo 0
        If reader.Name = "cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT" Then
            reader.ReadStartElement("cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT")
            For i As Integer = 0 To 12 - 1
                ' Each check matches only the element the reader is on now, so elements must come
                ' in WriteXml's order: for each index, H before W, with indices ascending. One
                ' element out of place stops every later element from being read.
                If reader.Name = "fattoreH_HW_ProduzioneSenzaPriorita_W" & CStr(i) Then fattoreH_HW_ProduzioneSenzaPriorita_W(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "fattoreW_HW_ProduzioneSenzaPriorita_W" & CStr(i) Then fattoreW_HW_ProduzioneSenzaPriorita_W(i) = Val(reader.ReadElementString(reader.Name))
            Next


            If reader.Name = "cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT")
        For i As Integer = 0 To 12 - 1
            ' Str always writes a point as the decimal separator, whatever the culture, and Val
            ' parses it back the same way.
            If fattoreH_HW_ProduzioneSenzaPriorita_W(i) <> 0 Then writer.WriteElementString("fattoreH_HW_ProduzioneSenzaPriorita_W" & CStr(i.ToString), Str(fattoreH_HW_ProduzioneSenzaPriorita_W(i)))
            If fattoreW_HW_ProduzioneSenzaPriorita_W(i) <> 0 Then writer.WriteElementString("fattoreW_HW_ProduzioneSenzaPriorita_W" & CStr(i.ToString), Str(fattoreW_HW_ProduzioneSenzaPriorita_W(i)))
        Next

        writer.WriteEndElement()
    End Sub

End Class

''' <summary>
''' Holds cl_Ramificazione_StrutturaAnnegata rows as a list and round-trips them through XML.
''' WriteXml wraps the rows in one StruttureAnnegate element with an Item child per row, leaving the
''' fields to each row's own WriteXml. ReadXml expects the reader on that wrapper, builds a new row
''' for each Item and appends it, keeping any rows already in the list.
''' </summary>
<System.Serializable(), System.Xml.Serialization.XmlRoot("StruttureAnnegate")> Public Class cl_Ramificazione_Collezione_StrutturaAnnegata
    Inherits List(Of cl_Ramificazione_StrutturaAnnegata)


    ''' <summary>
    ''' Linear scan where both Crono and IDStruttura must match; with duplicates the earliest row
    ''' wins, and Nothing comes back when no row matches.
    ''' </summary>
    Public Function FindByCrono_IDStruttura(crono As Integer, IDStruttura As Integer) As cl_Ramificazione_StrutturaAnnegata
        For x As Integer = 0 To Me.Count - 1
            If Me(x).IDStruttura = IDStruttura And Me(x).Crono = crono Then Return Me.Item(x)
        Next
        Return Nothing
    End Function

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error GoTo 0
        If reader.Name = "StruttureAnnegate" Then
            reader.ReadStartElement("StruttureAnnegate")
            Do While reader.Name = "Item"
                reader.ReadStartElement("Item")
                Dim Item As New cl_Ramificazione_StrutturaAnnegata
                Item.ReadXml(reader)
                Me.Add(Item)
                Item = Nothing
                reader.ReadEndElement()
            Loop
            If reader.Name = "StruttureAnnegate" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("StruttureAnnegate")
        For Each O As cl_Ramificazione_StrutturaAnnegata In Me
            writer.WriteStartElement("Item")
            O.WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub
End Class

<System.Serializable(), System.Xml.Serialization.XmlRoot("TerminaliEmis")> Public Class cl_Ramificazione_Collezione_TerminaleEmissione
    Inherits List(Of cl_Ramificazione_TerminaleEmissione)

    ''' <summary>
    ''' GESTIONE DKE COLLEZIONE PER GUID dei vari TERMINALI
    ''' </summary>
    Public Function RemoveBy_GUID(GUID As String) As Boolean
        ' Only the first item with this GUID is removed. With no match the function ends without
        ' Return and yields False.
        For x As Integer = 0 To Me.Count - 1
            If Me(x).GUID = GUID Then
                Return Me.Remove(Me(x))
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first item with this GUID, or Nothing when none matches.
    ''' </summary>
    Public Function FindBy_GUID(GUID As String) As cl_Ramificazione_TerminaleEmissione
        For x As Integer = 0 To Me.Count - 1
            If Me(x).GUID = GUID Then
                Return Me(x)
            End If
        Next
        Return Nothing
    End Function

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        ' Any failing statement raises its error to the caller, so a bad item or a malformed
        ' structure is not passed over in silence.
        On Error GoTo 0
        ' Nothing is read unless the reader is on the TerminaleEmissione start tag.
        If reader.Name = "TerminaleEmissione" Then
            reader.ReadStartElement("TerminaleEmissione")
            Do While reader.Name = "Item"
                reader.ReadStartElement("Item")
                Dim Item As New cl_Ramificazione_TerminaleEmissione
                Item.ReadXml(reader)
                Me.Add(Item)
                Item = Nothing
                reader.ReadEndElement()
            Loop
            If reader.Name = "TerminaleEmissione" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("TerminaleEmissione")
        For Each O As cl_Ramificazione_TerminaleEmissione In Me
            writer.WriteStartElement("Item")
            O.WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub
End Class

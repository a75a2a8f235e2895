''' <summary>
''' Holds three Double results, Ui, Ue and fj, which Azzero sets back to zero; in both directions
''' the XML uses an element named cl_Ramificazione_H_OUTPUT_StrutturaAnnegata rather than the
''' XmlRoot name.
''' </summary>
<System.Serializable(), System.Xml.Serialization.XmlRoot("RSA_Out")> Public Class cl_Ramificazione_OUTPUT_StrutturaAnnegata

    Public Property Ui As Double
    Public Property Ue As Double
    Public Property fj As Double

    Public Sub Azzero()
        On Error Resume Next

        Ui = 0
        Ue = 0
        fj = 0
    End Sub

    'GESTIONE PER XML 
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "cl_Ramificazione_H_OUTPUT_StrutturaAnnegata" Then
            ' Taken before ReadStartElement consumes the element: an empty one, as written when
            ' all three values are zero, has no end tag to read.
            Dim bVuoto As Boolean = reader.IsEmptyElement
            reader.ReadStartElement("cl_Ramificazione_H_OUTPUT_StrutturaAnnegata")

            If Not bVuoto Then
                If reader.Name = "Ui" Then Ui = Val(reader.ReadElementString("Ui"))
                If reader.Name = "Ue" Then Ue = Val(reader.ReadElementString("Ue"))
                If reader.Name = "fj" Then fj = Val(reader.ReadElementString("fj"))
                reader.ReadEndElement()
            End If
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_Ramificazione_H_OUTPUT_StrutturaAnnegata")
        ' Zeros are omitted; Str writes culture-independent text, e.g. " .5" for 0.5, which Val
        ' reads back the same on any locale.
        If Ui <> 0 Then writer.WriteElementString("Ui", Str(Ui))
        If Ue <> 0 Then writer.WriteElementString("Ue", Str(Ue))
        If fj <> 0 Then writer.WriteElementString("fj", Str(fj))
        writer.WriteEndElement()
    End Sub

End Class

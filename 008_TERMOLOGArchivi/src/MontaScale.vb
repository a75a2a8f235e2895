' Holds MontaScala items in an ordered list. Items can be found by GUID and cloned one at a time
' through MontaScala.Clone. The list is read from and written to a MontaScale XML element with one
' MontaScala child per item.
Imports System.Xml
Imports System.Xml.Serialization

<Serializable(), XmlRoot("MontaScale")>
Public Class MontaScale
    Inherits List(Of MontaScala)
    Implements ICloneable

    ''' <summary>
    ''' Linear scan that returns the first item whose GUID matches, so with duplicates the earlier
    ''' item wins. Returns Nothing when no item matches.
    ''' </summary>
    Public Function Find(ByVal guid As String) As MontaScala
        For Each m In Me
            If m.GUID = guid Then
                Return m
            End If
        Next
        Return Nothing
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim resA As New MontaScale
        For Each it As MontaScala In Me
            resA.Add(it.Clone)
        Next
        Return resA
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        If reader.Name = "MontaScale" Then
            reader.ReadStartElement("MontaScale")
            ' MontaScala.ReadXml consumes its own closing tag, which moves the reader to the next
            ' sibling. Items are appended without clearing the list.
            Do While reader.Name = "MontaScala"
                Dim x As New MontaScala
                x.ReadXml(reader)
                Me.Add(x)
            Loop
            If reader.Name = "MontaScale" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("MontaScale")
        For Each x As MontaScala In Me
            x.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
End Class

' Holds MontaCarico items in an ordered list. Items can be found by GUID and cloned one at a time
' through their own Clone. The list is read from and written to a MontaCarichi XML element that
' wraps one child element per item.
Imports System.Xml
Imports System.Xml.Serialization

<Serializable(), XmlRoot("MontaCarichi")>
Public Class MontaCarichi
    Inherits List(Of MontaCarico)
    Implements ICloneable

    ''' <summary>
    ''' Linear scan that returns the first item whose GUID matches, so with duplicates the earlier
    ''' item wins. Returns Nothing when no item matches.
    ''' </summary>
    Public Function Find(ByVal guid As String) As MontaCarico
        For Each m In Me
            If m.GUID = guid Then
                Return m
            End If
        Next
        Return Nothing
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim resA As New MontaCarichi
        For Each it As MontaCarico In Me
            resA.Add(it.Clone)
        Next
        Return resA
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        If reader.Name = "MontaCarichi" Then
            reader.ReadStartElement("MontaCarichi")
            ' Parsed items are appended to whatever the list already holds. The loop ends at the
            ' first node not named MontaCarico.
            Do While reader.Name = "MontaCarico"
                Dim x As New MontaCarico
                x.ReadXml(reader)
                Me.Add(x)
            Loop
            If reader.Name = "MontaCarichi" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("MontaCarichi")
        For Each x As MontaCarico In Me
            x.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
End Class

' Holds a list of Stagione entries, found and removed by their GUID, and reads and writes itself
' as a "Stagioni" XML element. The XML work is handed to each entry's own ReadXml and WriteXml
' inside that wrapper. Clone makes a deep copy through a binary serialize and deserialize round
' trip.
Imports System.Xml.Serialization

Namespace Contabilizzazione

<Serializable()>
Public Class Stagioni
    Inherits List(Of Stagione)
    Implements IXmlSerializable, ICloneable

    Sub New()
    End Sub

    Public Overloads Sub Add(item As Stagione)
        MyBase.Add(item)
    End Sub
    Default Public Shadows Property Item(ByVal index As Integer) As Stagione
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As Stagione)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Overloads Function Remove(item As Stagione) As Boolean
        Return MyBase.Remove(item)
    End Function
    Public Function Find(ByVal GUID As String) As Stagione
        For n As Integer = 0 To Count - 1
            ' Returns the first entry with a matching GUID, so with duplicate GUIDs the later ones
            ' are never found.
            If Item(n).GUID = GUID Then Return Item(n)
        Next
        Return Nothing
    End Function
    Public Overloads Sub Remove(ByVal indice As Integer)
        ' An index out of range raises an error, which is swallowed, so nothing is removed.
        On Error Resume Next
        Remove(Item(indice))
    End Sub
    Public Overloads Sub Remove(ByVal GUID As String)
        On Error Resume Next
        ' An unknown GUID makes Find return Nothing, and removing Nothing from the list changes
        ' nothing.
        Remove(Find(GUID))
    End Sub
    Public Function IndexOf(ByVal _Stagione As Stagione) As Integer
        On Error Resume Next
        If _Stagione Is Nothing Then Return -1
        For i% = 0 To Count - 1
            ' Matches by GUID rather than by reference, so a separate instance with the same GUID
            ' still gives that position.
            If Item(i).GUID = _Stagione.GUID Then Return i
        Next
        Return -1
    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Stagioni" Then
            reader.ReadStartElement("Stagioni")
            ' Each Stagione.ReadXml call must move the reader past its own element for this loop
            ' to advance.
            While reader.Name = "Stagione"
                Dim _Stagione As New Stagione
                _Stagione.ReadXml(reader)
                Me.Add(_Stagione)
            End While
            ' The closing tag is consumed only when the reader is on it.
            If reader.Name = "Stagioni" Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Stagioni")
        For i% = 0 To Count - 1
            Item(i).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
        Dim f As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        ' Every entry is serialized too, so the copy shares no Stagione objects with the original.
        f.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Dim t As Stagioni = CType(f.Deserialize(ms), Stagioni)
        ms.Close()
        Return t
    End Function
End Class

End Namespace

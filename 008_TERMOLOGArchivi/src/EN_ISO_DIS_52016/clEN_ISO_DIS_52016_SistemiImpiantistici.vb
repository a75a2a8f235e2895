' Keeps a list of clEN_ISO_DIS_52016_SistemaImpiantistico items, finds them by GUID or by service,
' makes deep copies, and reads or writes its items as consecutive si elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016
<Serializable>
Public Class clEN_ISO_DIS_52016_SistemiImpiantistici
    Inherits List(Of clEN_ISO_DIS_52016_SistemaImpiantistico)
    Implements ICloneable, IXmlSerializable


#Region "Metodi di ricerca"
    Public Function Find(GUID As String) As clEN_ISO_DIS_52016_SistemaImpiantistico
        ' Returns the first match in list order, or Nothing; this list does not check that GUIDs
        ' are unique.
        Return Me.Where(Function(si) si.GUID = GUID).FirstOrDefault
    End Function

    Public Function Find(servizio As clDati.E_SINGOLO_SERVIZIO) As List(Of clEN_ISO_DIS_52016_SistemaImpiantistico)
        ' Always returns a new list, which is empty when no item has that Servizio.
        Return Me.Where(Function(si) si.Servizio = servizio).ToList
    End Function
#End Region


#Region "Clone"
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim oClone As New clEN_ISO_DIS_52016_SistemiImpiantistici
        For Each oItem As clEN_ISO_DIS_52016_SistemaImpiantistico In Me
            ' Each item is cloned, so the copy shares no item with this list.
            oClone.Add(oItem.Clone)
        Next

        Return oClone
    End Function
#End Region


#Region "XmlSerializable"
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        Me.Clear()
        ' Each item reads directly from this reader and leaves it on the node after its element;
        ' the loop ends on the first node that is not named si.
        Do While reader.Name = "si"
            Dim oItem As New clEN_ISO_DIS_52016_SistemaImpiantistico
            oItem.ReadXml(reader)
            Me.Add(oItem)
        Loop

    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        For Each oItem As clEN_ISO_DIS_52016_SistemaImpiantistico In Me
            oItem.WriteXml(writer)
        Next

    End Sub

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class
End Namespace

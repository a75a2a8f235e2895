' Keeps a list of clEN_ISO_DIS_52016_Generatore items, finds one by ID, makes deep copies, and
' reads or writes its items as a run of sibling gen elements without writing an enclosing element
' of its own.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016
<Serializable>
Public Class clEN_ISO_DIS_52016_Generatori
    Inherits List(Of clEN_ISO_DIS_52016_Generatore)
    Implements ICloneable, IXmlSerializable

    Public Function Find(ID As Integer) As clEN_ISO_DIS_52016_Generatore
        ' Returns the first item in list order that has that ID, or Nothing when no item matches.
        Return Me.FirstOrDefault(Function(g) g.ID = ID)
    End Function


#Region "Clone"
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim oClone As New clEN_ISO_DIS_52016_Generatori
        For Each oItem As clEN_ISO_DIS_52016_Generatore In Me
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
        ' The reader must start on the first gen element, and the loop ends on the first content
        ' node that is not named gen.
        Do While reader.Name = "gen"
            Dim oItem As New clEN_ISO_DIS_52016_Generatore
            ' The subtree reader keeps the item inside this element; after Close, Read steps past
            ' the element and MoveToContent skips any whitespace before the next element.
            Dim oSub As XmlReader = reader.ReadSubtree()
            oSub.Read()
            oItem.ReadXml(oSub)
            oSub.Close()
            reader.Read()
            reader.MoveToContent()
            Me.Add(oItem)
        Loop

    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        For Each oItem As clEN_ISO_DIS_52016_Generatore In Me
            oItem.WriteXml(writer)
        Next

    End Sub

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class
End Namespace

' Holds the cadastral reference of one property unit as six strings, and a list of such units.
' Each unit is written as a DatiCatastali element with the children Comune, Codice, Sez, Fog, Part
' and Sub. The collection reads DatiCatastali siblings one after another until a node with another
' name appears. It clones item by item through each unit's Clone.
Imports System.Xml.Serialization
Imports System.Xml

<Serializable()> <XmlRoot("DatoCatastale")> Public Class cl_DatiCatastali
    Implements ICloneable

    <XmlAttribute("x1")> Public Property ComuneCatastale() As String
    <XmlAttribute("x2")> Public Property CodiceCatastale() As String
    <XmlAttribute("x3")> Public Property Sezione() As String
    <XmlAttribute("x4")> Public Property Foglio() As String
    <XmlAttribute("x5")> Public Property Particella() As String
    <XmlAttribute("x6")> Public Property SubAlterno() As String


    ''' <summary>
    ''' Every field starts empty, so any child missing from the XML leaves its field as an empty
    ''' string.
    ''' </summary>
    Public Sub New()
        ComuneCatastale = ""
        CodiceCatastale = ""
        Sezione = ""
        Foglio = ""
        Particella = ""
        SubAlterno = ""
    End Sub

    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        ' An empty name means the reader has not started or sits on a whitespace or text node, so
        ' one Read moves it forward.
        If reader.Name = "" Then reader.Read()
        If (reader.Name = ("DatiCatastali")) Then
            reader.ReadStartElement("DatiCatastali")
            ' Children are checked in the fixed order that WriteXml uses, and Comune and Codice
            ' may be missing because WriteXml skips them when they are empty.
            If (reader.Name = "Comune") Then ComuneCatastale = reader.ReadElementString("Comune")
            If (reader.Name = "Codice") Then CodiceCatastale = reader.ReadElementString("Codice")
            If (reader.Name = "Sez") Then Sezione = reader.ReadElementString("Sez")
            If (reader.Name = "Fog") Then Foglio = reader.ReadElementString("Fog")
            If (reader.Name = "Part") Then Particella = reader.ReadElementString("Part")
            If (reader.Name = "Sub") Then SubAlterno = reader.ReadElementString("Sub")

            ' This consumes the DatiCatastali end tag so the reader is ready for the next sibling.
            reader.ReadEndElement()

        End If

    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("DatiCatastali")
        If Not String.IsNullOrEmpty(ComuneCatastale) Then writer.WriteElementString("Comune", ComuneCatastale)
        If Not String.IsNullOrEmpty(CodiceCatastale) Then writer.WriteElementString("Codice", CodiceCatastale)
        writer.WriteElementString("Sez", Sezione)
        writer.WriteElementString("Fog", Foglio)
        writer.WriteElementString("Part", Particella)
        writer.WriteElementString("Sub", SubAlterno)

        writer.WriteEndElement()

    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_DatiCatastali))
    End Function
End Class

<Serializable()> <XmlRoot("DatiCatastali")> Public Class clCollezioneDatiCatastali
    Inherits List(Of cl_DatiCatastali)
    Implements ICloneable

    Public Sub ReadXml(ByVal reader As XmlReader)

        ' Clearing first means reading replaces the contents rather than adding to them.
        Me.Clear()

        If reader.Name = "" Then reader.Read()
        Dim tmp As cl_DatiCatastali
        ' The loop ends on the first node with another name and leaves the reader on it for the
        ' caller.
        While (reader.Name = ("DatiCatastali"))
            tmp = New cl_DatiCatastali
            tmp.ReadXml(reader)
            Me.Add(tmp)
            ' This skips whitespace between consecutive DatiCatastali elements so the loop test
            ' sees the next element.
            If reader.Name = "" Then reader.Read()

        End While
        tmp = Nothing

    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        For Each item As cl_DatiCatastali In Me
            item.WriteXml(writer)
        Next
    End Sub

    ''' <summary>
    ''' The new list gets the result of each item's own Clone, not the item itself.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim out As New clCollezioneDatiCatastali
        For Each item As cl_DatiCatastali In Me
            out.Add(item.Clone)
        Next

        Return out
    End Function

End Class

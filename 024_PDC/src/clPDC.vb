''' <summary>
''' Models one heat-loss structure element (type code, U, L, H1, H2, colour code, database id) with
''' a shallow copy, plus four lists (clRadiatori, clFanCoils, clPannelli, clSplits) that share one
''' pattern. Each list deep-copies itself through binary serialization and maps to a single XML
''' element whose attribute n holds the item count, with each item writing and reading itself as a
''' child in sequence. On reading, n alone decides how many children are consumed. Each list's Ptot
''' sums its items' output, and only clRadiatori recalculates each item before summing.
''' </summary>
<Serializable()> Public Class clStrutturaDisperdente
    Implements ICloneable
    Enum ECOLORE
        <System.ComponentModel.Description("Chiaro")> chiaro
        <System.ComponentModel.Description("Medio")> medio
        <System.ComponentModel.Description("Scuro")> scuro
    End Enum
    ''' <summary>
    ''' Members take the default values 0 to 7 in declaration order, so the Integer tipo property
    ''' matches them by number: parete is 0 and ponte is 7.
    ''' </summary>
    Enum ETIPO
        <System.ComponentModel.Description("Parete")> parete
        <System.ComponentModel.Description("Pavimento")> pavimento
        <System.ComponentModel.Description("Soffitto")> soffitto
        <System.ComponentModel.Description("Copertura")> copertura
        <System.ComponentModel.Description("Porta")> porta
        <System.ComponentModel.Description("Cassonetto")> cassonetto
        <System.ComponentModel.Description("Finestra")> finestra
        <System.ComponentModel.Description("Ponte termico")> ponte
    End Enum
    Property nome As String
    Property tipo As Integer '0 parete, 1 pavimento, 2 soffitto, 3 copertura, 4 porta, 5 cassonetto, 6 finestra
    Property U As Single
    Property L As Single
    Property H1 As Single
    Property H2 As Single
    Property hoH2 As Boolean
    Property colore As Integer
    Property idDB As Integer
    ''' <summary>
    ''' Numeric fields start at 0, so a new instance has tipo 0 and isparete returns True until tipo
    ''' is changed.
    ''' </summary>
    Public Sub New()
        nome = "struttura disperdente"
    End Sub
    Public Function isparete() As Boolean
        ' Compares the stored Integer with enum value 0, so any other number, including ones
        ' outside the enum, gives False.
        Return Me.tipo = ETIPO.parete
    End Function
    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone copies fields one by one; every field here is a value type or an
        ' immutable String, so the copy shares no state that can change with the original.
        Dim o As clStrutturaDisperdente = CType(Me.MemberwiseClone(), clStrutturaDisperdente)
        Return o
    End Function
End Class
<Serializable()> Public Class clRadiatori
    Inherits List(Of clRadiatore)
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Serializing the whole list into memory and reading it back gives a deep copy of the list
        ' and its items, so it only succeeds if the item type is itself serializable.
        Dim stream As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim o As clRadiatori = formatter.Deserialize(stream)
        stream.Close()
        Return o
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any error jumps to the next statement without being raised, so malformed XML can leave
        ' the list partly filled.
        On Error Resume Next
        ' At the start of a document the reader has no current node; MoveToContent moves it onto
        ' the first element so the name check can match.
        If reader.Name = "" Then reader.MoveToContent()

        ' If the current element has another name, nothing is read and the list is left as it was.
        If reader.Name = "rads" Then
            ' The loop count comes from this attribute, not from the number of child elements
            ' actually present.
            Dim n As Integer = reader.GetAttribute("n")
            reader.ReadStartElement()
            ' Items are appended to whatever the list already holds, because the list is never
            ' cleared first.
            For i = 1 To n
                Dim p As New clRadiatore()
                p.ReadXml(reader)
                Me.Add(p)
            Next
            ' For an empty element such as <rads n="0"/>, ReadStartElement consumes it whole and
            ' there is no end tag, so reading one only when it is current avoids an error.
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("rads")
        ' Writing Count here is what lets ReadXml know how many children to read back.
        writer.WriteAttributeString("n", Me.Count.ToString())
        For Each p In Me
            p.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Each item's Calcola runs before its resa55 is added, so the total uses freshly computed
    ''' values; two items at 800 and 1200 give 2000, and an empty list gives 0.
    ''' </summary>
    Public Function Ptot() As Single
        Dim s As Single
        For Each r As clRadiatore In Me
            r.Calcola()
            s = s + r.resa55
        Next
        Return s
    End Function
End Class
<Serializable()> Public Class clFanCoils
    Inherits List(Of clFanCoil)
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim stream As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim o As clFanCoils = formatter.Deserialize(stream)
        stream.Close()
        Return o
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "" Then reader.MoveToContent()

        ' Same count-driven read as clRadiatori.ReadXml, with the element name fans; the count
        ' still governs the loop.
        If reader.Name = "fans" Then
            Dim n As Integer = reader.GetAttribute("n")
            reader.ReadStartElement()
            For i = 1 To n
                Dim p As New clFanCoil()
                p.ReadXml(reader)
                Me.Add(p)
            Next
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("fans")
        writer.WriteAttributeString("n", Me.Count.ToString())
        For Each p In Me
            p.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
    Public Function Ptot() As Single
        ' Adds each potenza as stored, without recalculating it first; an empty list returns 0.
        Ptot = 0
        For Each r As clFanCoil In Me
            Ptot += r.potenza
        Next
    End Function

End Class
<Serializable()> Public Class clPannelli
    Inherits List(Of clPannello)
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Same in-memory serialization round trip as the other lists, so clPannello must be
    ''' serializable for the copy to work.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim stream As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim o As clPannelli = formatter.Deserialize(stream)
        stream.Close()
        Return o
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "" Then reader.MoveToContent()

        ' Reads n clPannello children from a pans element, appending them to the current contents.
        If reader.Name = "pans" Then
            Dim n As Integer = reader.GetAttribute("n")
            reader.ReadStartElement()
            For i = 1 To n
                Dim p As New clPannello()
                p.ReadXml(reader)
                Me.Add(p)
            Next
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("pans")
        writer.WriteAttributeString("n", Me.Count.ToString())
        For Each p In Me
            p.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
    Public Function Ptot() As Single
        ' Sums potenza as stored; three panels at 500, 500 and 250 give 1250.
        Ptot = 0
        For Each r As clPannello In Me
            Ptot += r.potenza
        Next
    End Function
End Class
<Serializable()> Public Class clSplits
    Inherits List(Of clSplit)
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Deep copy by serialization round trip, so clSplit must be serializable.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim stream As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(stream, Me)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim o As clSplits = formatter.Deserialize(stream)
        stream.Close()
        Return o
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "" Then reader.MoveToContent()

        ' This list reads its items from an element named pans, which matches the name its
        ' WriteXml writes.
        If reader.Name = "pans" Then
            Dim n As Integer = reader.GetAttribute("n")
            reader.ReadStartElement()
            For i = 1 To n
                Dim p As New clSplit()
                p.ReadXml(reader)
                Me.Add(p)
            Next
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' The element name written here must stay equal to the one checked in ReadXml, or saved
        ' data will be skipped on reading.
        writer.WriteStartElement("pans")
        writer.WriteAttributeString("n", Me.Count.ToString())
        For Each p In Me
            p.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub
    Public Function Ptot() As Single
        ' Total of each clSplit's stored potenza with no recalculation; an empty list gives 0.
        Ptot = 0
        For Each r As clSplit In Me
            Ptot += r.potenza
        Next
    End Function
End Class

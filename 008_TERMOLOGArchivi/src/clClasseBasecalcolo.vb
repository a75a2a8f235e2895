' Holds one calculation section's hydraulic results and one cost entry, and moves them to and from
' XML by hand. ReadXml and WriteXml use a fixed element order, and the reader accepts both comma
' and dot as the decimal mark. Clone makes a deep copy by running the object through binary
' serialization, which needs the Serializable attribute on each class. CalcolaL sets
' LunghezzaDiCalcolo from a drawn polyline.
Imports System.Xml
Imports System.Xml.Serialization

<Serializable()>
Public Class clClasseBasecalcolo
    Implements ICloneable, System.Xml.Serialization.IXmlSerializable
    Private p_LunghezzaDiCalcolo As Single
    Public Property LunghezzaDiCalcolo As Single
    Public Property Portata As Single
    Public Property Fi As Single
    Public Property PerditaTot As Single
    Public Property PerditaUnitaria As Single
    Public Property Temperatura As Single
    Public Property Velocita As Single

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' Val always reads a dot as the decimal mark, whatever the culture, so "1,5" becomes "1.5"
        ' and then 1.5; with On Error Resume Next, a missing element leaves its property
        ' unchanged.
        Fi = Val(Replace(reader.ReadElementString("Fi"), ",", "."))
        LunghezzaDiCalcolo = Val(Replace(reader.ReadElementString("LunghezzaDiCalcolo"), ",", "."))
        PerditaTot = Val(Replace(reader.ReadElementString("PerditaTot"), ",", "."))
        PerditaUnitaria = Val(Replace(reader.ReadElementString("PerditaUnitaria"), ",", "."))
        Portata = Val(Replace(reader.ReadElementString("Portata"), ",", "."))
        ' Velocita is optional, so XML that ends after Portata still loads and leaves Velocita at
        ' its current value.
        If reader.Name = "Velocita" Then
            Velocita = Val(Replace(reader.ReadElementString("Velocita"), ",", "."))
        End If

    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        ' The Single values turn into text through the current culture and may be written with a
        ' comma, which ReadXml accepts; Temperatura is not written.
        writer.WriteElementString("Fi", Fi)
        writer.WriteElementString("LunghezzaDiCalcolo", LunghezzaDiCalcolo)
        writer.WriteElementString("PerditaTot", PerditaTot)
        writer.WriteElementString("PerditaUnitaria", PerditaUnitaria)
        writer.WriteElementString("Portata", Portata)
        writer.WriteElementString("Velocita", Velocita)
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        Return Nothing

    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim memoryStream As New IO.MemoryStream()

        Dim binaryFmter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        binaryFmter.Serialize(memoryStream, Me)
        memoryStream.Seek(0, IO.SeekOrigin.Begin)
        ' The binary round trip copies every field, Temperatura included; if a step fails,
        ' execution goes on and the result can be Nothing.
        Dim temp As clClasseBasecalcolo = binaryFmter.Deserialize(memoryStream)
        memoryStream.Close()
        Return temp
    End Function

    ''' <summary>
    ''' Adds the lengths between consecutive points and then lAgg; for (0,0),(3,4),(3,10) with lAgg
    ''' 2 that is 5+6+2=13, and an empty or one-point list gives just lAgg.
    ''' </summary>
    Public Sub CalcolaL(ByVal listaPunti As List(Of Drawing.PointF), ByVal lAgg As Single)
        Dim l As Single
        For k = 0 To listaPunti.Count - 1
            'lunghezza
            If k < listaPunti.Count - 1 Then
                l += Math.Sqrt((listaPunti(k + 1).X - listaPunti(k).X) ^ 2 + (listaPunti(k + 1).Y - listaPunti(k).Y) ^ 2)
            End If
        Next
        Me.LunghezzaDiCalcolo = l + lAgg
    End Sub

End Class

''' <summary>
''' Holds a single cost and uses the same hand-written XML and deep-copy approach as
''' clClasseBasecalcolo.
''' </summary>
<Serializable()>
Public Class clClasseBasecomputo
    Implements ICloneable, System.Xml.Serialization.IXmlSerializable
    Public Property Costo As Single

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        Return Nothing
    End Function

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        Me.Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("Costo", Me.Costo)
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim memoryStream As New IO.MemoryStream()

        Dim binaryFmter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        binaryFmter.Serialize(memoryStream, Me)
        memoryStream.Seek(0, IO.SeekOrigin.Begin)
        Dim temp As clClasseBasecomputo = binaryFmter.Deserialize(memoryStream)
        memoryStream.Close()
        Return temp

    End Function

End Class

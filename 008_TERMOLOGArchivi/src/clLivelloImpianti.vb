' Holds one plant level (name, number, lock flag, optional DXF background, grey colour, angle,
' elevation, floor count, scale and X/Y offsets) and a list of such levels. WriteXml emits the
' elements in a fixed sequence, and ReadXml consumes them in that same sequence, so the two must
' change together. Both Clone methods produce deep copies by binary-serializing the object to a
' memory stream and reading it back. The collection adds case-insensitive lookup by name and by
' GUID.
Imports System.Drawing
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.DXF

<Serializable()>
Public Class clLivelloImpianti
    Implements IXmlSerializable
    Implements ICloneable
    ''' <summary>
    ''' Each constructor assigns a fresh random GUID, which ReadXml later overwrites with the stored
    ''' one.
    ''' </summary>
    Public Property GUID As String

    Public Property Nome As String
    Public Property Id As Integer
    Public Property Bloccato As Boolean
    Public Property SfondoDXF As SfondoDXFImpianti
    Public Property UsaColoreGrigio As Boolean
    ''' <summary>
    ''' Used when no colour is loaded; ReadXml replaces it with the stored ARGB components.
    ''' </summary>
    Public Property ColoreGrigio As Color = Color.Silver
    Public Property Angolo As Single
    Public Property Quota As Single
    Public Property numPiani As Integer
    Public Property Scala As Single
    Public Property Dx As Single
    Public Property Dy As Single

    Public Sub New()
        GUID = System.Guid.NewGuid.ToString()
    End Sub

    Public Sub New(Nome As String, numero As Integer)
        Me.Nome = Nome
        Bloccato = False
        Id = numero
        GUID = System.Guid.NewGuid.ToString()
    End Sub

    Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema

        Return Nothing
    End Function

    ''' <summary>
    ''' Reads elements strictly by name and position, so the order must match WriteXml; with On
    ''' Error Resume Next a missing or malformed element is skipped and that property keeps its
    ''' current value.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        GUID = reader.ReadElementString("GUID")
        ' CStr in WriteXml uses the current culture, so 1.5 may be stored as "1,5"; Val only
        ' accepts a period, so the comma is replaced first, turning "1,5" into 1.5.
        Angolo = Val(Replace(reader.ReadElementString("Angolo"), ",", "."))
        Bloccato = CBool(reader.ReadElementString("Bloccato"))
        Id = CInt(reader.ReadElementString("Id"))
        Nome = (reader.ReadElementString("Nome"))
        UsaColoreGrigio = CBool(reader.ReadElementString("UsaColoreGrigio"))
        Quota = Val(Replace(reader.ReadElementString("Quota"), ",", "."))
        numPiani = CInt(reader.ReadElementString("Piani"))

        ' The colour is stored as four separate integers; Color.FromArgb rejects components
        ' outside 0 to 255.
        Dim A As Integer = CInt(reader.ReadElementString("aColoreGrigioA"))
        Dim r As Integer = CInt(reader.ReadElementString("aColoreGrigioR"))
        Dim g As Integer = CInt(reader.ReadElementString("aColoreGrigioG"))
        Dim b As Integer = CInt(reader.ReadElementString("aColoreGrigioB"))
        ColoreGrigio = Color.FromArgb(A, r, g, b)

        ' The background is optional: the wrapper start tag is consumed here, the background reads
        ' its own content, and the end tag is consumed only if the reader is left on it.
        If reader.Name = "SfondoDXF" Then
            reader.ReadStartElement("SfondoDXF")
            SfondoDXF = New SfondoDXFImpianti()
            SfondoDXF.ReadXml(reader)
            If reader.Name = "SfondoDXF" Then reader.ReadEndElement()
        End If

        ' Read only when present, so documents lacking these elements leave Scala, Dx and Dy at
        ' zero.
        If reader.Name = "Scala" Then Scala = Val(Replace(reader.ReadElementString("Scala"), ",", "."))
        If reader.Name = "Dx" Then Dx = Val(Replace(reader.ReadElementString("Dx"), ",", "."))
        If reader.Name = "Dy" Then Dy = Val(Replace(reader.ReadElementString("Dy"), ",", "."))

    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteElementString("GUID", CStr(GUID))

        writer.WriteElementString("Angolo", CStr(Angolo))
        writer.WriteElementString("Bloccato", CStr(Bloccato))
        writer.WriteElementString("Id", CStr(Id))
        writer.WriteElementString("Nome", CStr(Nome))
        writer.WriteElementString("UsaColoreGrigio", CStr(UsaColoreGrigio))
        writer.WriteElementString("Quota", CStr(Quota))
        writer.WriteElementString("Piani", CStr(numPiani))
        writer.WriteElementString("aColoreGrigioA", CStr(ColoreGrigio.A))
        writer.WriteElementString("aColoreGrigioR", CStr(ColoreGrigio.R))
        writer.WriteElementString("aColoreGrigioG", CStr(ColoreGrigio.G))
        writer.WriteElementString("aColoreGrigioB", CStr(ColoreGrigio.B))

        ' The wrapper element is written only when a background exists, matching the name check in
        ' ReadXml.
        If SfondoDXF IsNot Nothing Then
            writer.WriteStartElement("SfondoDXF")
            SfondoDXF.WriteXml(writer)
            writer.WriteEndElement()
        End If

        writer.WriteElementString("Scala", CStr(Scala))
        writer.WriteElementString("Dx", CStr(Dx))
        writer.WriteElementString("Dy", CStr(Dy))
    End Sub

    ''' <summary>
    ''' The copy includes the background object, so that object must be serializable too; if
    ''' serialization fails, the error is skipped and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone

        On Error Resume Next
        '-------------------------------------------------------------
        ' associazione
        '-------------------------------------------------------------
        Dim ms As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        bf.Serialize(ms, Me)
        'reimposta al punto 0 dello stream
        ms.Seek(0, IO.SeekOrigin.Begin)
        'associa
        Dim copiato As clLivelloImpianti = DirectCast(bf.Deserialize(ms), clLivelloImpianti)
        ms.Close()
        Return copiato

    End Function
End Class

<Serializable()>
Public Class clCollezioneLivelliImpianti
    Inherits List(Of clLivelloImpianti)
    Implements ICloneable
    ''' <summary>
    ''' Aggiunge un livello alla collezione
    ''' </summary>
    Public Shadows Sub Add(ByVal item As clLivelloImpianti)
        MyBase.Add(DirectCast(item, clLivelloImpianti))
    End Sub

    Default Public Shadows Property Item(ByVal index As Integer) As clLivelloImpianti
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clLivelloImpianti)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Shadows Function Remove(ByVal item As clLivelloImpianti) As Boolean

        Return MyBase.Remove(item)

    End Function
    ''' <summary>
    ''' Compares lower-cased names, so "Piano1" matches "PIANO1"; returns the first match or
    ''' Nothing, and needs non-null names on both sides.
    ''' </summary>
    Public Function Find_ByNome(ByVal Nome As String) As clLivelloImpianti
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Nome.ToLower = Nome.ToLower Then Return Me.Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same case-insensitive first-match search as Find_ByNome, keyed on the GUID string.
    ''' </summary>
    Public Function Find(ByVal GUID As String) As clLivelloImpianti
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).GUID.ToLower = GUID.ToLower Then Return Me.Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Serializes the whole list in one graph, so every level is copied deeply; a failure returns
    ''' Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone

        On Error Resume Next
        '-------------------------------------------------------------
        ' associazione
        '-------------------------------------------------------------
        Dim ms As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        bf.Serialize(ms, Me)
        'reimposta al punto 0 dello stream
        ms.Seek(0, IO.SeekOrigin.Begin)
        'associa
        Dim copiato As clCollezioneLivelliImpianti = DirectCast(bf.Deserialize(ms), clCollezioneLivelliImpianti)
        ms.Close()
        Return copiato


    End Function

End Class

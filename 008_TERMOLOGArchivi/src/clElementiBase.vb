Imports System.Xml.Serialization


#Region "CLASSI BASE"
''' <summary>
''' Door position. Serializable so it can be part of binary-serialized object graphs.
''' </summary>
<Serializable()>
Public Class clPorta
    Implements ICloneable
    Implements IXmlSerializable

    ''' <summary>
    ''' Initializes a new instance of the <see cref="clPorta" /> class.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="clPorta" /> class.
    ''' </summary>
    ''' <param name="_x">The x.</param>
    ''' <param name="_y">The y.</param>
    Public Sub New(_x As Single, _y As Single)
        Me.x = _x
        Me.y = _y
    End Sub

    ''' <summary>
    ''' Gets or sets the x.
    ''' </summary>
    ''' <value>
    ''' The x.
    ''' </value>
    Public Property x As Single
    ''' <summary>
    ''' Gets or sets the y.
    ''' </summary>
    ''' <value>
    ''' The y.
    ''' </value>
    Public Property y As Single

    ''' <summary>
    ''' Returns the xml schema
    ''' </summary>
    ''' <returns>Null</returns>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' reads the object from the xml file
    ''' </summary>
    ''' <param name="reader">The reader.</param>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Elements are read as x then y, the same order WriteXml writes them. Any error skips
        ' that step and leaves the earlier value.
        On Error Resume Next
        ' Commas become dots because Val reads only a dot as the decimal separator, so "1,5"
        ' gives 1.5. Text Val cannot parse gives 0.
        x = Val(Replace(reader.ReadElementString("x"), ",", "."))
        y = Val(Replace(reader.ReadElementString("y"), ",", "."))
    End Sub

    ''' <summary>
    ''' writes the object to an xml file
    ''' </summary>
    ''' <param name="writer">The writer.</param>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' The Single is converted to text with the current culture, so it may be written with
        ' a comma. ReadXml accepts either separator.
        writer.WriteElementString("x", x)
        writer.WriteElementString("y", y)
    End Sub

    ''' <summary>
    ''' clones the current object
    ''' </summary>
    ''' <returns></returns>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' A shallow copy is enough because the only state is two Single values.
        Dim o As clPorta = CType(Me.MemberwiseClone(), clPorta)
        Return o
    End Function
End Class
#End Region

#Region "Classe Collega - Proviene solo x 3DModel :-("
<Serializable()>
Public Class clProviene
    Inherits clClasseBase
    Implements ICloneable


    ''' <summary>
    ''' Initializes a new instance of the <see cref="clProviene" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PROVIENE
    End Sub
    ''' <summary>
    ''' Gets or sets the Id  Elemento che crea e genera questo.
    ''' </summary>
    ''' <value>
    ''' The ID collega proviene.
    ''' </value>
    Public Property IDCollega_Proviene As String


    ''' <summary>
    ''' ok gets xml schema.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetSchema() As Xml.Schema.XmlSchema
        Return Nothing
    End Function


    ''' <summary>
    ''' ok Reads the XML.
    ''' </summary>
    ''' <param name="reader">The reader.</param>
    Public Overrides Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        ' The base content is read first, then the link id, matching the order in WriteXml.
        MyBase.ReadXml(reader)
        IDCollega_Proviene = reader.ReadElementString("IDCollega_Proviene")
    End Sub

    ''' <summary>
    ''' ok Writes the XML.
    ''' </summary>
    ''' <param name="writer">The writer.</param>
    Public Overrides Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)
        writer.WriteElementString("IDCollega_Proviene", IDCollega_Proviene)
    End Sub

    ''' <summary>
    ''' clones the current object
    ''' </summary>
    ''' <returns></returns>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Deep copy through a binary serialization round trip, so every field in the graph
        ' must be serializable. With errors ignored, a failed round trip returns Nothing.
        On Error Resume Next
        Dim stream As New System.IO.MemoryStream()
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        formatter.Serialize(stream, Me)
        ' Rewinds to the start, otherwise deserialization would begin at the end of the
        ' written data.
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        Dim o As clProviene = formatter.Deserialize(stream)
        stream.Close()
        Return o
    End Function

End Class

#End Region

' Holds the settings of a printed page frame (visibility, line thickness, colour, frame style,
' four margins and six text slots) and stores them as XML or copies them. WriteXml emits a
' "Squadrature" element with the scalar values first and then six nested TestoStampa blocks.
' ReadXml consumes that same sequence element by element, so both methods must keep one shared
' order. Clone makes an independent copy by a binary serialization round trip rather than copying
' fields one by one.
Imports TERMOLOG.Strumenti

<Serializable()>
Public Class Squadratura
    Implements System.Xml.Serialization.IXmlSerializable, ICloneable
#Region " Costruttore "
    ''' <summary>
    ''' New frames start visible, with thickness 1, black colour, all four margins at 1.0 and a
    ''' double frame. The six text properties are created by their own initializers, so ReadXml and
    ''' WriteXml can call them without null checks.
    ''' </summary>
    Public Sub New()
        Me.Visibile = True
        Me.Spessore = 1
        Me.Colore = Color.Black

        Me.MargineDestro = 1.0
        Me.MargineSinistro = 1.0
        Me.MargineSopra = 1.0
        Me.MargineSotto = 1.0
        Me.Tipo = E_TIPO.E_DOPPIO
    End Sub
#End Region

#Region " Enumerativi "
    ''' <summary>
    ''' Tipo is saved as its number, so renumbering these members changes how existing files load.
    ''' </summary>
    Public Enum E_TIPO
        E_SINGOLO = 0
        E_DOPPIO = 1
        E_TRIPLO = 2
        E_MODERNA = 3
        ' named by part 016 (IG)
        con_rientranze = 4
        con_rientranze_e_linea = 5
        Nessuno = 6
        solo_linea = 7
    End Enum
#End Region

#Region " Proprieta "
    Public Property Visibile As Boolean
    Public Property Spessore As Single
    Public Property Colore As Color
    Public Property Tipo As E_TIPO
    Public Property MargineSinistro As Single
    Public Property MargineDestro As Single
    Public Property MargineSopra As Single
    Public Property MargineSotto As Single
    ''' <summary>
    ''' Three texts sit above (left, centre, right) and three below, and XML reads and writes them
    ''' in this declared order.
    ''' </summary>
    Public Property TestoSinistra As New TestoStampa
    Public Property TestoCentro As New TestoStampa
    Public Property TestoDestra As New TestoStampa
    Public Property TestoSottoSinistra As New TestoStampa
    Public Property TestoSottoCentro As New TestoStampa
    Public Property TestoSottoDestra As New TestoStampa
#End Region

#Region " Xml Serialize "
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' ReadElementString takes the next element by name, so the reads must follow WriteXml's order
    ''' exactly. Under On Error Resume Next a failing line is skipped, its property keeps its
    ''' previous value, and reading continues.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        reader.ReadStartElement("Squadrature")
        Me.Visibile = CBool(reader.ReadElementString("Visibile"))
        ' Val always parses a period as the decimal separator and ignores the leading space that
        ' Str writes, so " 1.5" becomes 1.5 under any culture.
        Me.Spessore = CSng(Val(reader.ReadElementString("Spessore")))
        ' For example, " 1" gives 1, which maps to E_DOPPIO.
        Me.Tipo = CType(CInt(Val(reader.ReadElementString("Tipo"))), E_TIPO)
        Me.Colore = ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))
        Me.MargineDestro = CSng(Val(reader.ReadElementString("MargineDestro")))
        Me.MargineSinistro = CSng(Val(reader.ReadElementString("MargineSinistro")))
        Me.MargineSopra = CSng(Val(reader.ReadElementString("MargineSopra")))
        Me.MargineSotto = CSng(Val(reader.ReadElementString("MargineSotto")))
        ' Each call consumes one "TestoStampa" element, in the same order WriteXml writes them.
        Me.TestoSinistra.ReadXml(reader)
        Me.TestoCentro.ReadXml(reader)
        Me.TestoDestra.ReadXml(reader)
        Me.TestoSottoSinistra.ReadXml(reader)
        Me.TestoSottoCentro.ReadXml(reader)
        Me.TestoSottoDestra.ReadXml(reader)

        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        Dim Setting As New System.Xml.XmlWriterSettings
        Setting.Indent = True
        Setting.NewLineOnAttributes = True
        writer.WriteStartElement("Squadrature")

        ' CStr writes "True" or "False", which CBool turns back into the Boolean.
        writer.WriteElementString("Visibile", CStr(Me.Visibile))
        ' Str writes a period decimal separator and a leading space for non-negative values, so 1
        ' becomes " 1".
        writer.WriteElementString("Spessore", Str(Me.Spessore))
        writer.WriteElementString("Tipo", Str(Me.Tipo))
        writer.WriteElementString("Colore", ControlliStringhe.ConvertToString(Me.Colore))
        writer.WriteElementString("MargineDestro", Str(Me.MargineDestro))
        writer.WriteElementString("MargineSinistro", Str(Me.MargineSinistro))
        writer.WriteElementString("MargineSopra", Str(Me.MargineSopra))
        writer.WriteElementString("MargineSotto", Str(Me.MargineSotto))

        ' Each text goes inside its own "TestoStampa" element, which TestoStampa.ReadXml opens.
        writer.WriteStartElement("TestoStampa")
        Me.TestoSinistra.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("TestoStampa")
        Me.TestoCentro.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("TestoStampa")
        Me.TestoDestra.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("TestoStampa")
        Me.TestoSottoSinistra.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("TestoStampa")
        Me.TestoSottoCentro.WriteXml(writer)
        writer.WriteEndElement()
        writer.WriteStartElement("TestoStampa")
        Me.TestoSottoDestra.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteEndElement()
    End Sub
#End Region

#Region " Other "
    ''' <summary>
    ''' The copy is deep, so it requires every referenced type, TestoStampa included, to be
    ''' serializable. If serializing or deserializing fails, the error is skipped, s stays Nothing,
    ''' and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim ms As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        bf.Serialize(ms, Me)
        ms.Seek(0, IO.SeekOrigin.Begin)
        Dim s As Squadratura = CType(bf.Deserialize(ms), Squadratura)
        ms.Close()
        Return s
    End Function
#End Region

End Class

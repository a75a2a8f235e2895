' Holds a named set of on/off snap flags, a cursor size and a recommended object type, and writes
' them to XML and reads them back. WriteXml and ReadXml use one fixed element order, and ReadXml
' depends on that order. The constructor supplies the defaults and a new GUID for each instance,
' and Clone duplicates every property.
Imports TERMOLOG.Archivi.ElementiGrafici
<Serializable()> _
Public Class Snaps
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region " Campi e Proprietà "
    Public Property Nome As String

    ''' <summary>
    ''' Set in the constructor and neither written nor read by the XML methods, so ReadXml never
    ''' changes it.
    ''' </summary>
    Public Property GUID As String
    Public Property SnapGriglia As Boolean

    Public Property SnapMagnete As Boolean

    Public Property SnapDXF As Boolean

    Public Property SnapGUIDE As Boolean
    Public Property SnapOGGETTI As Boolean
    Public Property SnapVICINO As Boolean
    Public Property DimCursore As Single

    Public Property SnapORTHO As Boolean

    Public Property ConsigliatoPer As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI

#End Region

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Expects a Snap element wrapping a second Snap element and consumes both start and end tags,
    ''' while WriteXml emits only one Snap element, so the outer one has to be supplied around it.
    ''' ReadElementString needs the exact name at the current node, so elements must appear in the
    ''' written order. Under On Error Resume Next, a mismatch skips the remaining assignments and
    ''' leaves those properties at their previous values.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "Snap" Then

            reader.ReadStartElement("Snap")
            reader.ReadStartElement("Snap")

            Me.Nome = reader.ReadElementString("Nome")

            Me.SnapGUIDE = CBool(reader.ReadElementString("SnapGUIDE"))
            Me.SnapOGGETTI = CBool(reader.ReadElementString("SnapOGGETTI"))
            Me.SnapVICINO = CBool(reader.ReadElementString("SnapVICINO"))
            Me.SnapORTHO = CBool(reader.ReadElementString("SnapORTHO"))

            Me.SnapGriglia = CBool(reader.ReadElementString("SnapGriglia"))
            Me.SnapDXF = CBool(reader.ReadElementString("SnapDXF"))
            Me.SnapMagnete = CBool(reader.ReadElementString("SnapMagnete"))
            Me.DimCursore = CSng(reader.ReadElementString("DimCursore"))
            ' The enum is stored as its integer value and converted back with CType.
            Me.ConsigliatoPer = CType(CInt(reader.ReadElementString("ConsigliatoPer")), Struttura.E_TIPO_OGGETTO_DISPERSIONI)
            reader.ReadEndElement()

            reader.ReadEndElement()


        End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("Snap")

        ' Salva i dati di base della classe 
        writer.WriteElementString("Nome", Me.Nome)

        writer.WriteElementString("SnapGUIDE", CStr(Me.SnapGUIDE))
        writer.WriteElementString("SnapOGGETTI", CStr(Me.SnapOGGETTI))
        writer.WriteElementString("SnapVICINO", CStr(Me.SnapVICINO))
        writer.WriteElementString("SnapORTHO", CStr(Me.SnapORTHO))
        writer.WriteElementString("SnapGriglia", CStr(Me.SnapGriglia))
        writer.WriteElementString("SnapDXF", CStr(Me.SnapDXF))
        writer.WriteElementString("SnapMagnete", CStr(Me.SnapMagnete))
        writer.WriteElementString("DimCursore", CStr(Me.DimCursore))
        writer.WriteElementString("ConsigliatoPer", CStr(CInt(Me.ConsigliatoPer)))
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' SnapORTHO is not set here and so starts as False.
    ''' </summary>
    Public Sub New()

        Me.SnapDXF = False
        Me.SnapOGGETTI = True
        Me.SnapVICINO = False
        Me.SnapGUIDE = True
        Me.SnapGriglia = True
        Me.SnapMagnete = False
        Me.DimCursore = 20
        Me.GUID = System.Guid.NewGuid.ToString()
        Me.Nome = "Combinazione Snap"
        Me.ConsigliatoPer = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
    End Sub

    Public Overrides Function ToString() As String

        Return Nome
    End Function
    ''' <summary>
    ''' Every property is a value type or a string, so MemberwiseClone alone gives an independent
    ''' copy; the copy keeps the same GUID as the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim objectCopy As Snaps = CType(Me.MemberwiseClone(), Snaps)
        Return objectCopy

    End Function

End Class

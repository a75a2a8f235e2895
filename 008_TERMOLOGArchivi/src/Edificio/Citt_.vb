' Holds one location record (place name, postal code, province, coordinates, altitude, street
' address, and wind, climate and seismic classification values) and moves it to and from XML
' through hand-written ReadXml and WriteXml. The constructor fills a fixed set of default values.
' WriteXml emits a Citta element with one child per property in a fixed order, and ReadXml expects
' that same order. Under On Error Resume Next, ReadXml skips any element it cannot read, so the
' matching property keeps its current value. Clone copies every property into a new instance, and
' toString builds a one-line address from whichever parts are non-empty.
Namespace Edificio
<System.Serializable()>
<System.Xml.Serialization.XmlRoot("ProgettoC")>
Public Class Città
    Implements System.ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

#Region "Variabili"
    Dim _Id As Integer
    ''' <summary>
    ''' The attribute names c1 to c19 on these properties are not the names ReadXml and WriteXml
    ''' use; those methods read and write child elements named after each property.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("c1")>
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property

    Dim _Nome As String
    <System.Xml.Serialization.XmlAttribute("c2")>
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Dim _CAP As String
    <System.Xml.Serialization.XmlAttribute("c3")>
    Public Property CAP() As String
        Get
            Return _CAP
        End Get
        Set(ByVal value As String)
            _CAP = value
        End Set
    End Property

    ''' <summary>
    ''' NCivico is the street number that toString shows; Civico is serialized and cloned but never
    ''' appears there. ReadXml treats NCivico as optional, so XML without it leaves the value
    ''' already in the object.
    ''' </summary>
    Dim _NCivico As String
    <System.Xml.Serialization.XmlAttribute("c4")>
    Public Property NCivico() As String
        Get
            Return _NCivico
        End Get
        Set(ByVal value As String)
            _NCivico = value
        End Set
    End Property

    ''' <summary>
    ''' Provincia, Note and CategoriaSottoSuoloNTC2008 are not set by the constructor and stay
    ''' Nothing until assigned. The comparisons with "" in toString treat Nothing as empty.
    ''' </summary>
    Dim _Provincia As String
    <System.Xml.Serialization.XmlAttribute("c5")>
    Public Property Provincia() As String
        Get
            Return _Provincia
        End Get
        Set(ByVal value As String)
            _Provincia = value
        End Set
    End Property

    ''' <summary>
    ''' Coordinates are written with Str and read back with Val, both of which use "." as the
    ''' decimal separator whatever the culture. For example, 45.6211 travels as " 45.6211" and
    ''' parses back to the same number.
    ''' </summary>
    Dim _Latitudine As Single
    <System.Xml.Serialization.XmlAttribute("c6")>
    Public Property Latitudine() As Single
        Get
            Return _Latitudine
        End Get
        Set(ByVal value As Single)
            _Latitudine = value
        End Set
    End Property

    Dim _Longitudine As Single
    <System.Xml.Serialization.XmlAttribute("c7")>
    Public Property Longitudine() As Single
        Get
            Return _Longitudine
        End Get
        Set(ByVal value As Single)
            _Longitudine = value
        End Set
    End Property

    Dim _Note As String
    <System.Xml.Serialization.XmlAttribute("c8")>
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal value As String)
            _Note = value
        End Set
    End Property

    Dim _ZonaVento As String
    <System.Xml.Serialization.XmlAttribute("c9")>
    Public Property ZonaVento() As String
        Get
            Return _ZonaVento
        End Get
        Set(ByVal value As String)
            _ZonaVento = value
        End Set
    End Property

    ''' <summary>
    ''' GradiGiorno is stored as text, although the constructor assigns a number; the implicit
    ''' conversion turns 2447 into "2447".
    ''' </summary>
    Dim _GradiGiorno As String
    <System.Xml.Serialization.XmlAttribute("c10")>
    Public Property GradiGiorno() As String
        Get
            Return _GradiGiorno
        End Get
        Set(ByVal value As String)
            _GradiGiorno = value
        End Set
    End Property

    Dim _ZonaClimatica As String
    <System.Xml.Serialization.XmlAttribute("c11")>
    Public Property ZonaClimatica() As String
        Get
            Return _ZonaClimatica
        End Get
        Set(ByVal value As String)
            _ZonaClimatica = value
        End Set
    End Property

    Dim _ZonaSismica As String
    <System.Xml.Serialization.XmlAttribute("c12")>
    Public Property ZonaSismica() As String
        Get
            Return _ZonaSismica
        End Get
        Set(ByVal value As String)
            _ZonaSismica = value
        End Set
    End Property

    Dim _Altitudine As Single
    <System.Xml.Serialization.XmlAttribute("c13")>
    Public Property Altitudine() As Single
        Get
            Return _Altitudine
        End Get
        Set(ByVal value As Single)
            _Altitudine = value
        End Set
    End Property

    Dim _Indirizzo As String
    <System.Xml.Serialization.XmlAttribute("c14")>
    Public Property Indirizzo() As String
        Get
            Return _Indirizzo
        End Get
        Set(ByVal value As String)
            _Indirizzo = value
        End Set
    End Property

    Dim _Civico As String
    <System.Xml.Serialization.XmlAttribute("c15")>
    Public Property Civico() As String
        Get
            Return _Civico
        End Get
        Set(ByVal value As String)
            _Civico = value
        End Set
    End Property

    Dim _CategoriaSottoSuolo As String
    ''' <summary>
    ''' non più utilizzata dal 01,07,2021
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("c16")>
    Public Property CategoriaSottoSuolo() As String
        Get
            Return _CategoriaSottoSuolo
        End Get
        Set(ByVal value As String)
            _CategoriaSottoSuolo = value
        End Set
    End Property

    Dim _CategoriaSottoSuoloNTC2008 As String
    <System.Xml.Serialization.XmlAttribute("c17")>
    Public Property CategoriaSottoSuoloNTC2008() As String
        Get
            Return _CategoriaSottoSuoloNTC2008
        End Get
        Set(ByVal value As String)
            _CategoriaSottoSuoloNTC2008 = value
        End Set
    End Property

    Dim _AmplificazioneTopografica As String
    <System.Xml.Serialization.XmlAttribute("c18")>
    Public Property AmplificazioneTopografica() As String
        Get
            Return _AmplificazioneTopografica
        End Get
        Set(ByVal value As String)
            _AmplificazioneTopografica = value
        End Set
    End Property

    Dim _AccelerazioneDiRiferimentoAg As Single
    <System.Xml.Serialization.XmlAttribute("c19")>
    Public Property AccelerazioneDiRiferimentoAg() As Single
        Get
            Return _AccelerazioneDiRiferimentoAg
        End Get
        Set(ByVal value As Single)
            _AccelerazioneDiRiferimentoAg = value
        End Set
    End Property

#End Region

#Region "Costruttore"
    ''' <summary>
    ''' Every new instance, including the copy built by Clone, starts with these values. ReadXml
    ''' only overwrites what it manages to read, so a default survives for any element missing from
    ''' the input.
    ''' </summary>
    Sub New()
        Me.ZonaVento = "A"
        Me.Nome = "Desio"
        Me.CAP = "20832"
        Me.Latitudine = 45.6211
        Me.Longitudine = 9.2053
        Me.ZonaClimatica = "E"
        Me.Altitudine = 196
        Me.ZonaSismica = "4"
        Me.GradiGiorno = 2447
        Me.Id = 0
        Me.CategoriaSottoSuolo = "B"
        Me.AmplificazioneTopografica = "T1"
        Me.AccelerazioneDiRiferimentoAg = 0.092

        Me.Civico = ""
        Me.Indirizzo = ""
        Me.NCivico = ""
    End Sub


#End Region

#Region "Serializer"
    Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' Returning Nothing is the usual answer for IXmlSerializable.GetSchema; the XML shape is
        ' defined by ReadXml and WriteXml alone.
        Return Nothing
    End Function

    Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If a ReadElementString call fails because the current element has a different name, only
        ' that assignment is abandoned and the property keeps its prior value. The reader does not
        ' move, so the next expected element can still be read. An element in an unexpected
        ' position can make the following reads fail too.
        On Error Resume Next
        ' Both the accented and the plain spelling are accepted, though WriteXml writes only
        ' "Citta". On any other element nothing is read and the reader is not advanced.
        If reader.Name = "Città" Or reader.Name = "Citta" Then
            If reader.Name = "Città" Then
                reader.ReadStartElement("Città")
            Else
                reader.ReadStartElement("Citta")
            End If
            ' Val skips leading spaces and stops at the first character it cannot parse. That
            ' makes the leading space written by Str harmless, and an empty or non-numeric element
            ' yields 0. The Double result is narrowed to Integer here, so "3.6" becomes 4.
            Me.Id = Val(reader.ReadElementString("ID"))
            Me.Altitudine = Val(reader.ReadElementString("Altitudine"))
            Me.Latitudine = Val(reader.ReadElementString("Latitudine"))
            Me.Longitudine = Val(reader.ReadElementString("Longitudine"))
            Me.Nome = reader.ReadElementString("Nome")
            Me.Note = reader.ReadElementString("Note")
            Me.Provincia = reader.ReadElementString("Provincia")
            Me.CAP = reader.ReadElementString("CAP")
            Me.ZonaVento = reader.ReadElementString("ZonaVento")
            Me.GradiGiorno = reader.ReadElementString("GradiGiorno")
            Me.ZonaClimatica = reader.ReadElementString("ZonaClimatica")
            Me.ZonaSismica = reader.ReadElementString("ZonaSismica")
            Me.Indirizzo = reader.ReadElementString("Indirizzo")

            ' Civico is optional, so the current element name is checked first. When Civico is
            ' absent the property is set to "" explicitly rather than keeping its previous value.
            If reader.Name = "Civico" Then
                Me.Civico = reader.ReadElementString("Civico")
            Else
                Me.Civico = ""
            End If

            Me.CategoriaSottoSuolo = reader.ReadElementString("CategoriaSottoSuolo")
            Me.CategoriaSottoSuoloNTC2008 = reader.ReadElementString("CategoriaSottoSuoloNTC2008")
            Me.AmplificazioneTopografica = reader.ReadElementString("AmplificazioneTopografica")
            Me.AccelerazioneDiRiferimentoAg = Val(reader.ReadElementString("AccelerazioneDiRiferimentoAg"))

            ' NCivico is optional and last; when absent, the property keeps its value, which on a
            ' fresh object is the constructor's "".
            If reader.Name = "NCivico" Then Me.NCivico = reader.ReadElementString("NCivico")

            ' ReadEndElement consumes the closing tag so the caller's reader sits past this
            ' record. If unexpected child elements remain, this call fails and the error is
            ' skipped.
            reader.ReadEndElement()
        End If
    End Sub

    Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' The wrapper element is always written with the unaccented name, which ReadXml accepts.
        ' The child order below must match the read order in ReadXml, because reading is
        ' positional.
        writer.WriteStartElement("Citta")
        ' Str prefixes non-negative numbers with a space, so an Id of 0 is written as " 0".
        writer.WriteElementString("ID", Str(Me.Id))
        writer.WriteElementString("Altitudine", Str(Me.Altitudine))
        writer.WriteElementString("Latitudine", Str(Me.Latitudine))
        writer.WriteElementString("Longitudine", Str(Me.Longitudine))
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("Note", Me.Note)
        writer.WriteElementString("Provincia", Me.Provincia)
        writer.WriteElementString("CAP", Me.CAP)
        writer.WriteElementString("ZonaVento", Me.ZonaVento)
        writer.WriteElementString("GradiGiorno", Me.GradiGiorno)
        writer.WriteElementString("ZonaClimatica", Me.ZonaClimatica)
        writer.WriteElementString("ZonaSismica", Me.ZonaSismica)
        writer.WriteElementString("Indirizzo", Me.Indirizzo)
        writer.WriteElementString("Civico", Me.Civico)
        writer.WriteElementString("CategoriaSottoSuolo", Me.CategoriaSottoSuolo)
        writer.WriteElementString("CategoriaSottoSuoloNTC2008", Me.CategoriaSottoSuoloNTC2008)
        writer.WriteElementString("AmplificazioneTopografica", Me.AmplificazioneTopografica)
        writer.WriteElementString("AccelerazioneDiRiferimentoAg", Str(Me.AccelerazioneDiRiferimentoAg))
        ' NCivico is written last, matching the optional read at the end of ReadXml.
        writer.WriteElementString("NCivico", Me.NCivico)
        writer.WriteEndElement()
    End Sub


#End Region

#Region "Funzioni"
    Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        ' New Città runs the constructor first, then all 19 properties are overwritten from Me, so
        ' no default value remains in the copy.
        Dim ProvC As New Città
        With ProvC
            .Id = Me.Id
            .Altitudine = Me.Altitudine
            .CAP = Me.CAP
            .Latitudine = Me.Latitudine
            .Longitudine = Me.Longitudine
            .Nome = Me.Nome
            .Note = Me.Note
            .Provincia = Me.Provincia
            .GradiGiorno = Me.GradiGiorno
            .ZonaVento = Me.ZonaVento
            .ZonaSismica = Me.ZonaSismica
            .ZonaClimatica = Me.ZonaClimatica
            .Indirizzo = Me.Indirizzo
            .Civico = Me.Civico
            .CategoriaSottoSuolo = Me.CategoriaSottoSuolo
            .CategoriaSottoSuoloNTC2008 = Me.CategoriaSottoSuoloNTC2008
            .AccelerazioneDiRiferimentoAg = Me.AccelerazioneDiRiferimentoAg
            .AmplificazioneTopografica = Me.AmplificazioneTopografica
            .NCivico = Me.NCivico
        End With

        Clone = ProvC
    End Function

    ''' <summary>
    ''' Overrides Object.ToString, since Visual Basic names are case-insensitive.
    ''' </summary>
    Overrides Function toString() As String
        Dim Indirizzo As String = ""
        ' Both statements after Then belong to the same single-line If, so NCivico is added only
        ' when Indirizzo is non-empty. A street number on its own is never shown.
        If Me.Indirizzo <> "" Then Indirizzo = Me.Indirizzo : If Me.NCivico <> "" Then Indirizzo = Indirizzo & " " & Me.NCivico
        ' The branch is chosen by which of CAP, Nome and Provincia are non-empty, and "address - "
        ' is added in front whenever an address exists. With Indirizzo "Via Roma", NCivico "5",
        ' CAP "20100", Nome "Alfa" and Provincia "AB", the result is "Via Roma 5 - 20100 - Alfa
        ' (AB)". With CAP and Provincia empty it is "Via Roma 5 - Alfa". The Else branch is
        ' reached only when Nome is empty, and then returns just the prefix, "Via Roma 5 - ".
        If Me.CAP <> "" And Me.Nome <> "" And Me.Provincia <> "" Then : Return IIf(Indirizzo = "", "", Indirizzo & " - ") & Me.CAP & " - " & Me.Nome & " (" & Me.Provincia & ")"
        ElseIf Me.CAP = "" And Me.Nome <> "" And Me.Provincia = "" Then : Return IIf(Indirizzo = "", "", Indirizzo & " - ") & Me.Nome
        ElseIf Me.CAP <> "" And Me.Nome <> "" And Me.Provincia = "" Then : Return IIf(Indirizzo = "", "", Indirizzo & " - ") & Me.CAP & " - " & Me.Nome
        ElseIf Me.CAP = "" And Me.Nome <> "" And Me.Provincia <> "" Then : Return IIf(Indirizzo = "", "", Indirizzo & " - ") & Me.Nome & " (" & Me.Provincia & ")"
        Else : Return IIf(Indirizzo = "", "", Indirizzo & " - ") & Me.Nome : End If
    End Function
#End Region

End Class
End Namespace

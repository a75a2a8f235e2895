' Stores a party's contact record and a list of typed prescription entries. Each class writes and
' reads its own XML by hand through IXmlSerializable and makes an independent copy through
' ICloneable. Every ReadXml consumes exactly the elements that its WriteXml emits, in the same
' order, so each pair must change together. Prescrizioni wraps each entry's own Prescrizione
' element in a second Prescrizione element, and Prescrizione.ReadXml unwraps that double nesting.
' Anagrafica hands its two addresses to Città's ReadXml and WriteXml partway through its own
' element sequence.
Namespace Edificio
<Serializable()> Public Class Prescrizione
    Implements Xml.Serialization.IXmlSerializable, ICloneable

    Public Property Tipo As E_TIPO
    ''' <summary>
    ''' Each new instance gets a fresh GUID, which ReadXml overwrites with the saved one;
    ''' Prescrizioni.Find matches on it.
    ''' </summary>
    Public Property GUID As String = System.Guid.NewGuid.ToString
    Public Property Testo As String = "" 'nome della prescrizione
    Public Property Presente As Boolean
    Public Property Valore1 As Double
    Public Property Valore2 As Double

    ''' <summary>
    ''' Values are saved as their integers (0 to 9 in declaration order), so inserting or reordering
    ''' members changes the meaning of files already written.
    ''' </summary>
    Enum E_TIPO
        TeleriscaldamentoTeleraffrescamento
        BACS
        MaterialiElevataRiflettanza
        tecPassivaCop
        MisuraEnergia
        Contab
        Regolazione1
        Regolazione2
        ValvoleTermostatiche
        ' named by 021's automatic print (CtrStampaAutomatica, key SISTREG)
        SistemiMecc = 9
    End Enum
    Sub New()
        Tipo = E_TIPO.TeleriscaldamentoTeleraffrescamento
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        ' A failing statement is skipped, so a missing or malformed element leaves that field at
        ' its previous value.
        On Error Resume Next
        If reader.Name = "Prescrizione" Then
            reader.ReadStartElement("Prescrizione")

            ' The outer element is the wrapper that Prescrizioni writes, and the inner one comes
            ' from WriteXml; if several inner elements follow, the last one read wins.
            While reader.Name = "Prescrizione"
                reader.ReadStartElement("Prescrizione")
                Me.GUID = reader.ReadElementString("GUID")
                Me.Tipo = CInt(reader.ReadElementString("Tipo"))
                Me.Testo = reader.ReadElementString("Testo")
                Me.Presente = reader.ReadElementString("Presente")
                ' Val always reads a dot as the decimal separator, whatever the culture, matching
                ' Str in WriteXml: " 2.5" gives 2.5, and unparseable text gives 0.
                Me.Valore1 = Val(reader.ReadElementString("Valore1"))
                Me.Valore2 = Val(reader.ReadElementString("Valore2"))

                reader.ReadEndElement()
            End While
            reader.ReadEndElement()
        End If

    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Prescrizione")
        writer.WriteElementString("GUID", GUID)
        ' The enum is written as its numeric text, e.g. BACS becomes "1", which ReadXml turns back
        ' with CInt.
        writer.WriteElementString("Tipo", Tipo)
        writer.WriteElementString("Testo", Testo)
        writer.WriteElementString("Presente", Me.Presente)
        ' Str always uses a dot and puts a leading space before non-negative numbers, e.g. 2.5
        ' becomes " 2.5".
        writer.WriteElementString("Valore1", Str(Me.Valore1))
        writer.WriteElementString("Valore2", Str(Me.Valore2))
        writer.WriteEndElement() 'Prescrizione
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        ' A memberwise copy is enough because every property is a value type or an immutable
        ' string. The copy keeps the same GUID, so Find(GUID) on a list holding both returns
        ' whichever comes first.
        Dim cp As Prescrizione = DirectCast(Me.MemberwiseClone(), Prescrizione)
        Return (cp)
    End Function

End Class
<Serializable()> Public Class Prescrizioni
    Inherits System.Collections.Generic.List(Of Prescrizione)
    Implements Xml.Serialization.IXmlSerializable, ICloneable


    Public Shadows Sub Add(item As Prescrizione)
        MyBase.Add(item)
    End Sub

    Default Public Shadows Property Item(index As Integer) As Prescrizione
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal Value As Prescrizione)
            MyBase.Item(index) = Value
        End Set
    End Property

    Public Shadows Function Remove(item As Prescrizione) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' Linear scan that returns the first entry with this GUID, or Nothing when none matches.
    ''' </summary>
    Public Function Find(GUID As String) As Prescrizione
        For i = 0 To Me.Count - 1
            If Me.Item(i).GUID = GUID Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Only the first entry of the given type is returned, even if the list holds several of that
    ''' type.
    ''' </summary>
    Public Function Find(Tipo As Prescrizione.E_TIPO) As Prescrizione
        For i = 0 To Me.Count - 1
            If Me.Item(i).Tipo = Tipo Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' An out-of-range index raises an error that is swallowed, so nothing is removed. Otherwise
    ''' the first occurrence of that same instance is removed.
    ''' </summary>
    Public Shadows Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(Me.Item(indice))
    End Sub
    Sub New()
    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        If reader.Name = "Prescrizioni" Then
            reader.ReadStartElement("Prescrizioni")
            ' Each call consumes one wrapper element and the entry nested inside it, leaving the
            ' reader on the next sibling.
            While reader.Name = "Prescrizione"
                Dim item As New Prescrizione

                item.ReadXml(reader)
                Me.Add(item)
            End While
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        Dim s As New Xml.XmlWriterSettings
        s.Indent = True
        s.NewLineOnAttributes = True

        ' An empty list writes no element at all; ReadXml then finds no Prescrizioni element and
        ' leaves the list empty.
        If Me.Count = 0 Then
            Return
        End If

        writer.WriteStartElement("Prescrizioni")
        For Each p In Me
            ' This wrapper plus the element that p.WriteXml writes itself produce the double
            ' nesting that Prescrizione.ReadXml expects.
            writer.WriteStartElement("Prescrizione")
            p.WriteXml(writer)
            writer.WriteEndElement()    ''Prescrizione
        Next
        writer.WriteEndElement()    ''Prescrizioni

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim cp As New Prescrizioni
        ' Each entry is cloned, so editing the copy's entries leaves the original's untouched.
        For Each p In Me
            cp.Add(DirectCast(p.Clone(), Prescrizione))
        Next
        Return (cp)
    End Function
End Class
<System.Serializable()> Public Class Anagrafica
    Implements System.Xml.Serialization.IXmlSerializable
    Implements ICloneable

    Public Property Impresa As Boolean
    Public Property IscrizioneCCIAA As String
    Public Property Id As Integer
    Public Property Immagine As Image


    ''' <summary>
    ''' Both addresses exist from the start because ReadXml, WriteXml and Clone call into existing
    ''' Città objects rather than creating them.
    ''' </summary>
    Sub New()
        On Error Resume Next
        Indirizzo = New Città
        Indirizzo2 = New Città

    End Sub
    Enum ETIPO
        Persona
        Azienda
    End Enum
    Public Property Tipo As ETIPO
    Public Property Titolo As String
    Public Property IscrizioneOrdine As String
    Public Property NomeStudio As String
    Public Property Nome As String
    Public Property Cognome As String
    Public Property Indirizzo As Città
    Public Property Indirizzo2 As Città
    Public Property Telefono As String
    Public Property Cellulare As String
    Public Property Fax As String
    Public Property Skype As String
    Public Property Email As String
    Public Property EmailPEC As String
    Public Property WEB As String
    Public Property PIVA As String
    Public Property CodiceFiscale As String

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Anagrafica" Then
            ' Elements are read strictly in the order WriteXml writes them, so both methods must
            ' change together.
            ' Impresa and IscrizioneCCIAA are attributes, which readers that do not know them skip.
            Me.Impresa = (reader.GetAttribute("Impresa") = "True")
            Me.IscrizioneCCIAA = reader.GetAttribute("IscrizioneCCIAA")
            ' The attributes have to be read before this call, which moves the reader past the
            ' start tag. A missing Impresa attribute yields False.
            reader.ReadStartElement("Anagrafica")
            Me.Id = reader.ReadElementString("ID")
            Me.Cellulare = reader.ReadElementString("Cellulare")
            Me.CodiceFiscale = reader.ReadElementString("CodiceFiscale")
            Me.Cognome = reader.ReadElementString("Cognome")
            Me.Email = reader.ReadElementString("Email")
            Me.EmailPEC = reader.ReadElementString("EmailPEC")
            Me.Fax = reader.ReadElementString("Fax")
            Me.Indirizzo.ReadXml(reader)
            Me.Indirizzo2.ReadXml(reader)
            Me.Nome = reader.ReadElementString("Nome")
            Me.NomeStudio = reader.ReadElementString("NomeStudio")
            Me.PIVA = reader.ReadElementString("PIVA")
            Me.Skype = reader.ReadElementString("Skype")
            Me.Telefono = reader.ReadElementString("Telefono")
            Me.WEB = reader.ReadElementString("WEB")
            Me.IscrizioneOrdine = reader.ReadElementString("IscrizioneOrdine")
            Me.Titolo = reader.ReadElementString("Titolo")
            ' The numeric text becomes the enum again: 0 is Persona and 1 is Azienda.
            Me.Tipo = CInt(reader.ReadElementString("Tipo"))


            ' The 1x1 placeholder gives the converter lookup below an image instance to work from.
            ' If no Immagine element follows, the placeholder stays, and WriteXml will later save
            ' it as image data.
            If Immagine Is Nothing Then Immagine = New Bitmap(1, 1)

            If reader.Name = "Immagine" Then
                Dim stringaImmagine As String = reader.ReadElementString("Immagine")

                ' When the element holds the Bitmap type's full name instead of Base64 data, no
                ' image is decoded and the placeholder is kept.
                If stringaImmagine <> GetType(System.Drawing.Bitmap).FullName Then
                    ' The Base64 text is decoded to bytes, and the converter for the current
                    ' image's type builds a new image from them.
                    Me.Immagine = System.ComponentModel.TypeDescriptor.GetConverter(Me.Immagine).ConvertFrom(Convert.FromBase64String(stringaImmagine))
                End If
            End If

            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("Anagrafica")
        writer.WriteAttributeString("Impresa", Impresa)
        writer.WriteAttributeString("IscrizioneCCIAA", IscrizioneCCIAA)

        writer.WriteElementString("ID", Id)
        writer.WriteElementString("Cellulare", Cellulare)
        writer.WriteElementString("CodiceFiscale", CodiceFiscale)
        writer.WriteElementString("Cognome", Cognome)
        writer.WriteElementString("Email", Email)
        writer.WriteElementString("EmailPEC", EmailPEC)

        writer.WriteElementString("Fax", Fax)
        Me.Indirizzo.WriteXml(writer)
        Me.Indirizzo2.WriteXml(writer)
        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("NomeStudio", NomeStudio)
        writer.WriteElementString("PIVA", PIVA)
        writer.WriteElementString("Skype", Skype)
        writer.WriteElementString("Telefono", Telefono)
        writer.WriteElementString("WEB", WEB)
        writer.WriteElementString("IscrizioneOrdine", IscrizioneOrdine)
        writer.WriteElementString("Titolo", Titolo)
        writer.WriteElementString("Tipo", Tipo)

        If Immagine IsNot Nothing Then
            ' This is the reverse of ReadXml: the image converter turns the image into a byte
            ' array, which is stored as Base64 text. The element is omitted when there is no
            ' image.
            writer.WriteElementString("Immagine", Convert.ToBase64String(DirectCast(System.ComponentModel.TypeDescriptor.GetConverter(Me.Immagine).ConvertTo(Me.Immagine, GetType(Byte())), Byte())))
        End If


        writer.WriteEndElement() 'Anagrafica

    End Sub

    ''' <summary>
    ''' Every property is copied, and the addresses and the image are duplicated through their own
    ''' Clone, so the copy shares none of them with the original.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements ICloneable.Clone
        ' The constructor's fresh addresses are replaced below by clones of this record's
        ' addresses.
        Dim AN As New Archivi.Edificio.Anagrafica
        With AN
            .Id = Me.Id
            .Cellulare = Me.Cellulare
            .CodiceFiscale = Me.CodiceFiscale
            .Cognome = Me.Cognome
            .Email = Me.Email
            .EmailPEC = Me.EmailPEC
            .Fax = Me.Fax
            .Indirizzo = CType(Me.Indirizzo.Clone, Città)
            .Nome = Me.Nome
            .NomeStudio = Me.NomeStudio
            .PIVA = Me.PIVA
            .Skype = Me.Skype
            .Telefono = Me.Telefono
            .WEB = Me.WEB
            .IscrizioneOrdine = Me.IscrizioneOrdine
            .Titolo = Me.Titolo
            .Tipo = Me.Tipo
            .Impresa = Me.Impresa
            .IscrizioneCCIAA = Me.IscrizioneCCIAA
            .Indirizzo2 = CType(Me.Indirizzo2.Clone, Città)
            If Me.Immagine IsNot Nothing Then .Immagine = Me.Immagine.Clone
        End With
        Return (AN)
    End Function


    Public Overrides Function ToString() As String
        ' A studio name, when set, is shown instead of the personal name.
        If NomeStudio <> "" Then Return NomeStudio

        ' Each non-empty part is followed by a space. For example, Titolo "Arch.", Cognome "Verdi"
        ' and an empty Nome give "Arch. Verdi ", and if every part is empty the result is "".
        Return IIf(Me.Titolo <> "", Me.Titolo & " ", "") & IIf(Me.Cognome <> "", Me.Cognome & " ", "") & IIf(Me.Nome <> "", Me.Nome & " ", "")

    End Function

End Class

End Namespace

' Holds per-material amounts (weight, volume, surface, recycled, recyclable and renewable shares)
' in clVoce, which writes and reads itself as one XML element with short attribute names. It also
' holds groups of measurements that are each split by exposure (exterior by compass direction,
' interior, ZNR, ground, adjoining). Each group class exposes listaProp, which pairs a fixed text
' label with each field. The listaProp of OrientamentoQTOsng and OrientamentoQTOint goes one level
' further and pairs labels with the plain numbers. Labels and values can therefore be walked
' generically without naming the fields.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Namespace Itaca


    ''' <summary>
    ''' Serialization goes through the IXmlSerializable members below, so only the properties they
    ''' list survive a write/read round trip. The four PesoRivestimento properties and the derived
    ''' rounded values are never written or read.
    ''' </summary>
    <Serializable()>
    Public Class clVoce
       Implements IXmlSerializable

        Public Property Peso As Double
        Public Property Superficie As Double
        Public Property Volume As Double
        Public Property PesoRiciclato As Double
        Public Property VolumeRiciclato As Double
        Public Property PesoRiciclabile As Double
        Public Property VolumeRiciclabile As Double
        Public Property Descrizione As String
        Public Property SRiuso As Double
        Public Property VolumeRinnovabili As Double
        Public Property PesoRinnovabili As Double
        Public Property PesoRivestimento_150 As Double
        Public Property PesoRivestimento_150_250 As Double
        Public Property PesoRivestimento_250 As Double
        Public Property PesoRivestimento As Double
        Public Property IndiceRiciclo As Double
        Public Property IndiceRiciclabile As Double
        Public Property Riciclabile As Boolean
        Public Property Strutturale As Boolean
        Public Property Categoria As TERMOLOG.Archivi.Elementi.Materiale.CATEGORIA_CAM

        ''' <summary>
        ''' Rounded views are computed on each read from the stored value, which stays unrounded.
        ''' Math.Round with no mode rounds halves to even, so a weight of 2.5 shows as 2 and 3.5 as
        ''' 4. A volume of 1.23456 shows as 1.235.
        ''' </summary>
        Public ReadOnly Property VolumeRound() As Double
            Get
                VolumeRound = Math.Round(Me.Volume, 3)
            End Get
        End Property

        Public ReadOnly Property PesoRound() As Double
            Get
                PesoRound = Math.Round(Me.Peso, 0)
            End Get
        End Property
        Public ReadOnly Property PesoRiciclatoRound() As Double
            Get
                PesoRiciclatoRound = Math.Round(Me.PesoRiciclato, 0)
            End Get
        End Property

        Public ReadOnly Property PesoRiciclabileRound() As Double
            Get
                PesoRiciclabileRound = Math.Round(Me.PesoRiciclabile, 0)
            End Get
        End Property

        ''' <summary>
        ''' Attributes are read while the reader still sits on the clVoce start tag, because
        ''' GetAttribute only sees the current element. ReadStartElement then moves past the tag.
        ''' Because of On Error Resume Next, a statement whose conversion fails is skipped and that
        ''' property keeps the value it had before the call.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            'Aggiunta Riciclabile/Strutturale
            On Error Resume Next


            ' If the reader is on any other node nothing is consumed, and the properties are left
            ' untouched.
            If reader.Name = "clVoce" Then
                ' Categoria and the two Boolean properties rely on implicit string conversion.
                ' That conversion accepts the text WriteXml produces, such as the enum's numeric
                ' text and "True"/"False".
                Categoria = reader.GetAttribute("c")
                Descrizione = reader.GetAttribute("d")
                ' Val returns 0 for a missing or non-numeric attribute and always parses "." as
                ' the decimal separator. This matches Str in WriteXml, whose output " 1.5"
                ' (leading space for non-negative numbers) reads back as 1.5 whatever the current
                ' culture.
                IndiceRiciclabile = Val(reader.GetAttribute("ir"))
                IndiceRiciclo = Val(reader.GetAttribute("irc"))
                Peso = Val(reader.GetAttribute("p"))
                PesoRiciclabile = Val(reader.GetAttribute("pr"))
                PesoRiciclato = Val(reader.GetAttribute("prc"))
                PesoRinnovabili = Val(reader.GetAttribute("prn"))
                Riciclabile = reader.GetAttribute("r")
                SRiuso = Val(reader.GetAttribute("sr"))
                Strutturale = reader.GetAttribute("st")
                Superficie = Val(reader.GetAttribute("su"))
                Volume = Val(reader.GetAttribute("v"))
                VolumeRiciclabile = Val(reader.GetAttribute("vr"))
                VolumeRiciclato = Val(reader.GetAttribute("vrc"))
                VolumeRinnovabili = Val(reader.GetAttribute("vrn"))

                ' For a self-closing element this consumes the whole element. Otherwise the reader
                ' ends up on the closing tag, which the next check consumes so the caller
                ' continues after this entry.
                reader.ReadStartElement("clVoce")
                If reader.Name = "clVoce" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Emits its own clVoce start and end tags with one attribute per serialized property. The
        ''' attribute names must match those read in ReadXml. Renaming one on either side silently
        ''' turns that value into 0 or leaves it unchanged on load.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            'Aggiunta Riciclabile/Strutturale
            On Error Resume Next
            writer.WriteStartElement("clVoce")
            ' Categoria and the Booleans are converted to text implicitly. Numbers go through Str
            ' so the decimal separator is "." regardless of culture.
            writer.WriteAttributeString("c", Categoria)
            writer.WriteAttributeString("d", Descrizione)
            writer.WriteAttributeString("ir", Str(IndiceRiciclabile))
            writer.WriteAttributeString("irc", Str(IndiceRiciclo))
            writer.WriteAttributeString("p", Str(Peso))
            writer.WriteAttributeString("pr", Str(PesoRiciclabile))
            writer.WriteAttributeString("prc", Str(PesoRiciclato))
            writer.WriteAttributeString("prn", Str(PesoRinnovabili))
            writer.WriteAttributeString("r", Riciclabile)
            writer.WriteAttributeString("sr", Str(SRiuso))
            writer.WriteAttributeString("st", Strutturale)
            writer.WriteAttributeString("su", Str(Superficie))
            writer.WriteAttributeString("v", Str(Volume))
            writer.WriteAttributeString("vr", Str(VolumeRiciclabile))
            writer.WriteAttributeString("vrc", Str(VolumeRiciclato))
            writer.WriteAttributeString("vrn", Str(VolumeRinnovabili))
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returning Nothing here is the value IXmlSerializable accepts when no schema is supplied.
        ''' </summary>
        Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class


    ''' <summary>
    ''' Every field is created with New, so none is Nothing after construction, and callers can
    ''' write into the per-exposure values directly.
    ''' </summary>
    Public Class PareteQTO
        Public SupTotLorda As New OrientamentoQTOsng
        Public SupTotNetta As New OrientamentoQTOsng
        Public SupTotLordaNA As New OrientamentoQTOsng
        Public SupTotNettaNA As New OrientamentoQTOsng
        Public LTotLorda As New OrientamentoQTOsng
        Public LTotNetta As New OrientamentoQTOsng
        Public HLorda As New OrientamentoQTOsng
        Public HNetta As New OrientamentoQTOsng
        Public VuotoPerPieno As New OrientamentoQTOsng
        ''' <summary>
        ''' A new dictionary is built on every read. Its values are the same field objects, so
        ''' changes made through them reach this instance, while removing or adding keys does not.
        ''' Keys must stay distinct, since Add throws on a duplicate label.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Superficie totale Lorda", SupTotLorda)
                aProprietà.Add("Superficie totale Netta", SupTotNetta)
                aProprietà.Add("Superficie totale Lorda al Netto delle aperture", SupTotLordaNA)
                aProprietà.Add("Superficie totale Netta al Netto delle aperture", SupTotNettaNA)
                aProprietà.Add("Lunghezza totale Lorda", LTotLorda)
                aProprietà.Add("Lunghezza totale Netta", LTotNetta)
                aProprietà.Add("Altezza Lorda", HLorda)
                aProprietà.Add("Altezza Netta", HNetta)
                aProprietà.Add("Vuoto per pieno", VuotoPerPieno)
                Return aProprietà
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Follows the same pattern as PareteQTO, with perimeter in place of length and height.
    ''' </summary>
    Public Class SoffPavCopQTO
        Public SupTotLorda As New OrientamentoQTOsng
        Public SupTotNetta As New OrientamentoQTOsng
        Public SupTotLordaNA As New OrientamentoQTOsng
        Public SupTotNettaNA As New OrientamentoQTOsng
        Public PerTotLordo As New OrientamentoQTOsng
        Public PerTotNetto As New OrientamentoQTOsng
        ''' <summary>
        ''' Built fresh on each read. The values are the live OrientamentoQTOsng fields, so edits
        ''' through a value change this instance.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Superficie totale Lorda", SupTotLorda)
                aProprietà.Add("Superficie totale Netta", SupTotNetta)
                aProprietà.Add("Superficie totale Lorda al netto delle aperture", SupTotLordaNA)
                aProprietà.Add("Superficie totale Netta al netto delle aperture", SupTotNettaNA)
                aProprietà.Add("Perimetro totale Lordo", PerTotLordo)
                aProprietà.Add("Perimetro totale Netto", PerTotNetto)
                Return aProprietà
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Exposes its single total area under the one label that listaProp returns.
    ''' </summary>
    Public Class AperturaQTO
        Public SupTot As New OrientamentoQTOsng
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Aperture [superficie in m²]", SupTot)
                Return aProprietà
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Counts use OrientamentoQTOint and measures use OrientamentoQTOsng. The dictionary is typed
    ''' Of Object so both kinds can sit side by side, and consumers must check each value's type.
    ''' </summary>
    Public Class PortaQTO
        Public Quantità As New OrientamentoQTOint
        Public SupTot As New OrientamentoQTOsng
        Public LArchitravi As New OrientamentoQTOsng
        Public AArchitravi As New OrientamentoQTOsng
        Public Intradosso As New OrientamentoQTOsng
        Public Imbotte As New OrientamentoQTOsng
        Public LSoglia As New OrientamentoQTOsng
        ''' <summary>
        ''' Each label maps to the live field object, so values read through it reflect later
        ''' changes to the fields.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Quantità", Quantità)
                aProprietà.Add("Superficie", SupTot)
                aProprietà.Add("Lunghezza Architravi", LArchitravi)
                aProprietà.Add("Area Architravi", AArchitravi)
                aProprietà.Add("Intradosso porta", Intradosso)
                aProprietà.Add("Imbotte porta", Imbotte)
                aProprietà.Add("Lunghezza della Soglia", LSoglia)
                Return aProprietà
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Mixes counts (quantity, lintels, sills) held as integers with lengths and areas held as
    ''' singles in the same grouping pattern.
    ''' </summary>
    Public Class FinestraQTO
        Public Quantità As New OrientamentoQTOint
        Public SupTot As New OrientamentoQTOsng
        Public NArchitravi As New OrientamentoQTOint
        Public LArchitravi As New OrientamentoQTOsng
        Public Imbotte As New OrientamentoQTOsng
        Public AImbotte As New OrientamentoQTOsng
        Public NDavanzali As New OrientamentoQTOint
        Public LDavanzali As New OrientamentoQTOsng

        ''' <summary>
        ''' Values alternate between OrientamentoQTOint and OrientamentoQTOsng. Code that iterates
        ''' must handle both types.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Quantità", Quantità)
                aProprietà.Add("Area", SupTot)
                aProprietà.Add("Architravi", NArchitravi)
                aProprietà.Add("Lunghezza Architravi", LArchitravi)
                aProprietà.Add("Imbotte", Imbotte)
                aProprietà.Add("Area dell'imbotte", AImbotte)
                aProprietà.Add("Numero Davanzali", NDavanzali)
                aProprietà.Add("Lunghezza Davanzali", LDavanzali)
                Return aProprietà
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Pairs the integer count with the single area under the same exposures.
    ''' </summary>
    Public Class BalconeQTO
        Public Quantità As New OrientamentoQTOint
        Public SupTot As New OrientamentoQTOsng
        Public ReadOnly Property listaProp As Dictionary(Of String, Object)
            Get
                Dim aProprietà As New Dictionary(Of String, Object)
                aProprietà.Add("Quantità", Quantità)
                aProprietà.Add("Area", SupTot)
                Return aProprietà
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Stores a Single per exposure. Esterno sits alongside eight compass directions, which
    ''' listaProp labels as "Esterno" followed by the direction.
    ''' </summary>
    Public Class OrientamentoQTOsng
        Public Esterno As Single
        Public N As Single
        Public S As Single
        Public E As Single
        Public W As Single
        Public NE As Single
        Public NW As Single
        Public SE As Single
        Public SW As Single
        Public Interno As Single
        Public ZNR As Single
        Public Terreno As Single
        Public Confinante As Single
        ''' <summary>
        ''' Unlike the group classes, the values here are Single copies taken at the moment of the
        ''' call. Changing a dictionary entry does not change the field, and later field changes are
        ''' not seen by an already returned dictionary.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Single)
            Get
                Dim aProprietà As New Dictionary(Of String, Single)
                aProprietà.Add("Esterno", Esterno)
                aProprietà.Add("Esterno N", N)
                aProprietà.Add("Esterno S", S)
                aProprietà.Add("Esterno E", E)
                aProprietà.Add("Esterno W", W)
                aProprietà.Add("Esterno NE", NE)
                aProprietà.Add("Esterno NW", NW)
                aProprietà.Add("Esterno SE", SE)
                aProprietà.Add("Esterno SW", SW)
                aProprietà.Add("Interno", Interno)
                aProprietà.Add("ZNR", ZNR)
                aProprietà.Add("Terreno", Terreno)
                aProprietà.Add("Confinante", Confinante)
                Return aProprietà
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Integer counterpart of OrientamentoQTOsng, with the same fields and the same labels, used
    ''' where a measurement is a count.
    ''' </summary>
    Public Class OrientamentoQTOint
        Public Esterno As Integer
        Public N As Integer
        Public S As Integer
        Public E As Integer
        Public W As Integer
        Public NE As Integer
        Public NW As Integer
        Public SE As Integer
        Public SW As Integer
        Public Interno As Integer
        Public ZNR As Integer
        Public Terreno As Integer
        Public Confinante As Integer
        ''' <summary>
        ''' Values are Integer copies taken when the property is read, so the returned dictionary is
        ''' a snapshot that is detached from the fields.
        ''' </summary>
        Public ReadOnly Property listaProp As Dictionary(Of String, Integer)
            Get
                Dim aProprietà As New Dictionary(Of String, Integer)
                aProprietà.Add("Esterno", Esterno)
                aProprietà.Add("Esterno N", N)
                aProprietà.Add("Esterno S", S)
                aProprietà.Add("Esterno E", E)
                aProprietà.Add("Esterno W", W)
                aProprietà.Add("Esterno NE", NE)
                aProprietà.Add("Esterno NW", NW)
                aProprietà.Add("Esterno SE", SE)
                aProprietà.Add("Esterno SW", SW)
                aProprietà.Add("Interno", Interno)
                aProprietà.Add("ZNR", ZNR)
                aProprietà.Add("Terreno", Terreno)
                aProprietà.Add("Confinante", Confinante)
                Return aProprietà
            End Get
        End Property
    End Class

End Namespace

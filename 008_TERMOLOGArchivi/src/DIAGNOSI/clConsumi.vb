' Holds a set of fuel meter readings as a list of clConsumo entries, along with settings shared by
' the set such as units, a conversion factor and the month that opens a calculation year. Costo
' and Consumo add up the entries whose Dal date falls in a twelve-month window set by MeseCalcolo.
' AnnoPartenza and AnnoFinale give the span of years the entries cover. Both classes save and load
' XML by hand: clConsumi writes its settings, then a Letture element holding one Consumo element
' per entry, and each clConsumo writes and reads its own element. Clone in both classes makes a
' deep copy by a binary serialize and deserialize round trip.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Namespace DIAGNOSI

    ''' <summary>
    ''' The set is itself the collection, so Add, Count and Item come from List(Of clConsumo); the
    ''' Serializable attribute lets Clone's binary round trip copy both the settings and the items.
    ''' </summary>
    <Serializable> _
    Public Class clConsumi
        Inherits System.Collections.Generic.List(Of clConsumo)
        Implements IXmlSerializable, System.ICloneable


        ''' <summary>
        ''' Settings for the whole set; ReadXml and WriteXml move them in one fixed element order,
        ''' so a new field has to take the same place in both.
        ''' </summary>
        Private pGUID As String
        Private pAutoreLettura As String
        Private pCombustibile As String
        Private pMetodoLettura As String
        Private pTmediaRilevata As Double
        Private pUMConsumo As String
        Private pUMConsumoEnergia As String
        Private pFattoreDiConversione As Double
        ''' <summary>
        ''' Compared with Date.Month by Costo and Consumo, so meaningful values are 1 to 12; the
        ''' constructor sets 8.
        ''' </summary>
        Private pMeseCalcolo As Integer
        Private pConoscoEnergia As Boolean
        Private pCalcolaGGAuto As Boolean
        Private pNote As String

        Public Property GUID As String
            Get
                Return pGUID
            End Get
            Set(ByVal value As String)
                pGUID = value
            End Set
        End Property

        Public Property AutoreLettura As String
            Get
                Return pAutoreLettura
            End Get
            Set(ByVal value As String)
                pAutoreLettura = value
            End Set
        End Property

        Public Property Combustibile As String
            Get
                Return pCombustibile
            End Get
            Set(ByVal value As String)
                pCombustibile = value
            End Set
        End Property

        Public Property MetodoLettura As String
            Get
                Return pMetodoLettura
            End Get
            Set(ByVal value As String)
                pMetodoLettura = value
            End Set
        End Property

        Public Property TMediaRilevata As Double
            Get
                Return pTmediaRilevata
            End Get
            Set(ByVal value As Double)
                pTmediaRilevata = value
            End Set
        End Property

        Public Property UMConsumo As String
            Get
                Return pUMConsumo
            End Get
            Set(ByVal value As String)
                pUMConsumo = value
            End Set
        End Property

        Public Property UMConsumoEnergia As String
            Get
                Return pUMConsumoEnergia
            End Get
            Set(ByVal value As String)
                pUMConsumoEnergia = value
            End Set
        End Property

        Public Property FattoreDiConversione As Double
            Get
                Return pFattoreDiConversione
            End Get
            Set(ByVal value As Double)
                pFattoreDiConversione = value
            End Set
        End Property

        Public Property MeseCalcolo As Integer
            Get
                Return pMeseCalcolo
            End Get
            Set(ByVal value As Integer)
                pMeseCalcolo = value
            End Set
        End Property

        Public Property ConoscoEnergia As Boolean
            Get
                Return pConoscoEnergia
            End Get
            Set(ByVal value As Boolean)
                pConoscoEnergia = value
            End Set
        End Property

        Public Property CalcolaGGAuto As Boolean
            Get
                Return pCalcolaGGAuto
            End Get
            Set(ByVal value As Boolean)
                pCalcolaGGAuto = value
            End Set
        End Property

        Public Property Note As String
            Get
                Return pNote
            End Get
            Set(ByVal value As String)
                pNote = value
            End Set
        End Property

        ''' <summary>
        ''' Default property, so consumi(anno) returns this total. It sums Costo by each entry's Dal
        ''' date only: entries in year anno from month MeseCalcolo on, plus entries in anno+1 up to
        ''' and including MeseCalcolo. With MeseCalcolo 8 and anno Y, entries starting in month 9 of
        ''' Y and in month 3 of Y+1 count, while one starting in month 9 of Y+1 does not. An empty
        ''' list gives 0.
        ''' </summary>
        Default Public ReadOnly Property Costo(ByVal anno As Integer)
            Get
                Dim i As Integer
                Dim pTCosto As Double
                Dim c As clConsumo

                pTCosto = 0

                'consumo Mese inizio anno

                For i = 0 To Me.Count - 1
                    c = Me.Item(i)
                    ' The two tests are separate Ifs, but they need different years, so they can't
                    ' both hold for one entry and no entry is added twice in one call.
                    If c.Dal.Year = anno And c.Dal.Month >= pMeseCalcolo Then
                        pTCosto = pTCosto + c.Costo
                    End If
                    If c.Dal.Year = anno + 1 And c.Dal.Month <= pMeseCalcolo Then
                        pTCosto = pTCosto + c.Costo
                    End If
                Next

                Return pTCosto
            End Get

        End Property

        ''' <summary>
        ''' Uses the same window rule as the default Costo property but sums Consumo instead; a year
        ''' with no matching entries gives 0.
        ''' </summary>
        Public ReadOnly Property Consumo(ByVal anno As Integer)
            Get
                Dim i As Integer
                Dim pTConsumo As Double
                Dim c As clConsumo

                pTConsumo = 0

                'consumo Mese inizio anno

                For i = 0 To Me.Count - 1
                    c = Me.Item(i)
                    If c.Dal.Year = anno And c.Dal.Month >= pMeseCalcolo Then
                        pTConsumo = pTConsumo + c.Consumo
                    End If
                    If c.Dal.Year = anno + 1 And c.Dal.Month <= pMeseCalcolo Then
                        pTConsumo = pTConsumo + c.Consumo
                    End If
                Next

                Return pTConsumo

            End Get
        End Property

        ''' <summary>
        ''' Earliest Dal year among the entries. The minimum starts at 5000 so that any real year
        ''' replaces it; if 5000 survives, the list was empty and 0 is returned.
        ''' </summary>
        Public ReadOnly Property AnnoPartenza As Integer
            Get
                Dim An As Integer = 5000
                Dim i As Integer
                For i = 0 To Count - 1
                    An = Math.Min(An, Me.Item(i).Dal.Year)
                Next
                If An = 5000 Then An = 0
                Return An
            End Get
        End Property

        ''' <summary>
        ''' Latest Dal year; starting at 0 makes an empty list return 0, the same as AnnoPartenza.
        ''' </summary>
        Public ReadOnly Property AnnoFinale As Integer
            Get
                Dim An As Integer = 0
                Dim i As Integer
                For i = 0 To Count - 1
                    An = Math.Max(An, Me.Item(i).Dal.Year)
                Next
                Return An
            End Get
        End Property

        ''' <summary>
        ''' Returning Nothing is the usual IXmlSerializable answer; the layout is set by ReadXml and
        ''' WriteXml.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return (Nothing)

        End Function

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' On Error Resume Next makes a failing step skip to the next one, so a missing or
            ' malformed element leaves that field as it was and reading goes on instead of
            ' throwing.
            On Error Resume Next
            ' Reads only when the reader is positioned on a Consumi element; otherwise nothing is
            ' consumed and the object keeps its constructor defaults.
            If reader.Name = "Consumi" Then
                reader.ReadStartElement("Consumi")
                ' ReadElementString requires the named element at the current position, so this
                ' order has to match WriteXml exactly.
                pGUID = reader.ReadElementString("GUID")
                pCombustibile = reader.ReadElementString("Combustibile")
                pMetodoLettura = reader.ReadElementString("MetodoLettura")
                pUMConsumo = reader.ReadElementString("UMConsumo")
                pUMConsumoEnergia = reader.ReadElementString("UMConsumoEnergia")
                ' MeseCalcolo, ConoscoEnergia and CalcolaGGAuto use implicit string conversion,
                ' matching the implicit conversion in WriteXml, for example "8" and "True".
                pMeseCalcolo = reader.ReadElementString("MeseCalcolo")
                pAutoreLettura = reader.ReadElementString("AutoreLettura")
                pConoscoEnergia = reader.ReadElementString("ConoscoEnergia")
                pCalcolaGGAuto = reader.ReadElementString("CalcolaGGAuto")
                ' Val reads the text that Str wrote, which always uses a dot as decimal separator
                ' and puts a space before non-negative values, so 9.94 round-trips as " 9.94"
                ' whatever the machine culture.
                pFattoreDiConversione = Val(reader.ReadElementString("FattoreDiConversione"))
                pNote = reader.ReadElementString("Note")
                pTmediaRilevata = Val(reader.ReadElementString("TmediaRilevata"))

                reader.ReadStartElement("Letture")
                ' Each clConsumo.ReadXml consumes its whole Consumo element and leaves the reader
                ' on the next sibling, so the loop stops at the first node not named Consumo,
                ' normally the Letture end tag.
                While reader.Name = "Consumo"
                    Dim tmp As New clConsumo
                    tmp.ReadXml(reader)
                    Me.Add(tmp)
                End While
                ' End tags are consumed only when they are actually there, so a truncated file
                ' keeps the entries read so far instead of raising.
                If reader.Name = "Letture" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

                If reader.Name = "Consumi" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            ' Writes its own Consumi wrapper, which is the element ReadXml checks for, then the
            ' settings in the order ReadXml expects.
            writer.WriteStartElement("Consumi")
            writer.WriteElementString("GUID", pGUID)
            writer.WriteElementString("Combustibile", pCombustibile)
            writer.WriteElementString("MetodoLettura", pMetodoLettura)
            writer.WriteElementString("UMConsumo", pUMConsumo)
            writer.WriteElementString("UMConsumoEnergia", pUMConsumoEnergia)
            writer.WriteElementString("MeseCalcolo", pMeseCalcolo)
            writer.WriteElementString("AutoreLettura", pAutoreLettura)
            writer.WriteElementString("ConoscoEnergia", pConoscoEnergia)
            writer.WriteElementString("CalcolaGGAuto", pCalcolaGGAuto)
            writer.WriteElementString("FattoreDiConversione", Str(pFattoreDiConversione))
            writer.WriteElementString("Note", pNote)
            writer.WriteElementString("TmediaRilevata", Str(pTmediaRilevata))

            ' Entries go inside Letture in list order, each written by clConsumo.WriteXml; the two
            ' closing calls end Letture and then Consumi.
            writer.WriteStartElement("Letture")
            Dim i As Integer
            For i = 0 To Me.Count - 1
                Me.Item(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Deep copy: the whole object graph, including every clConsumo in the list, is
        ''' binary-serialized into memory and read back, so the copy shares no entries with the
        ''' source. Under On Error Resume Next, a failure leaves the return value Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim mStream As New System.IO.MemoryStream()
            Dim bFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bFormatter.Serialize(mStream, Me)
            ' The stream is rewound after writing so that Deserialize reads from the start.
            mStream.Seek(0, IO.SeekOrigin.Begin)
            Clone = bFormatter.Deserialize(mStream)
            mStream.Close()
        End Function

        ''' <summary>
        ''' A new set gets a fresh GUID plus default units, fuel, start month and conversion factor;
        ''' ReadXml overwrites each of these when it finds the matching element.
        ''' </summary>
        Public Sub New()
            pGUID = System.Guid.NewGuid.ToString
            pUMConsumo = "m³"
            pUMConsumoEnergia = "kWh"
            pCombustibile = "Metano"
            pMeseCalcolo = 8
            pCalcolaGGAuto = True
            FattoreDiConversione = 9.94
        End Sub


    End Class

    ''' <summary>
    ''' One reading over the period Dal to Al, with its cost, consumption and related values; it is
    ''' Serializable so that its own Clone and the parent's binary copy can include it.
    ''' </summary>
    <Serializable>
    Public Class clConsumo
        Implements IXmlSerializable, System.ICloneable

        ''' <summary>
        ''' Values for a single entry; ReadXml and WriteXml move them in one fixed element order.
        ''' </summary>
        Private pGUID As String
        Private pRiferimento As String
        Private pDal As Date
        Private pAl As Date
        Private pCosto As Double
        Private pConsumo As Double
        Private pCostoUnitario As Double
        Private pNote As String
        Private pGradiGiorno As Integer
        Private pDurata As Integer
        Private pTempMedia As Double
        Private pOre As Double
        Private pEnergiaConsumata As Double
        Private pFattoreConversione As Double

        Public Property GUID As String
            Get
                Return pGUID
            End Get
            Set(ByVal value As String)
                pGUID = value
            End Set
        End Property

        Public Property Riferimento As String
            Get
                Return pRiferimento
            End Get
            Set(ByVal value As String)
                pRiferimento = value
            End Set
        End Property

        ''' <summary>
        ''' The year windows and AnnoPartenza/AnnoFinale in clConsumi look only at this date, never
        ''' at Al.
        ''' </summary>
        Public Property Dal As Date
            Get
                Return pDal
            End Get
            Set(ByVal value As Date)
                pDal = value
            End Set
        End Property

        Public Property Al As Date
            Get
                Return pAl
            End Get
            Set(ByVal value As Date)
                pAl = value
            End Set
        End Property

        Public Property Costo As Double
            Get
                Return pCosto
            End Get
            Set(ByVal value As Double)
                pCosto = value
            End Set
        End Property

        Public Property Consumo As Double
            Get
                Return pConsumo
            End Get
            Set(ByVal value As Double)
                pConsumo = value
            End Set
        End Property

        Public Property CostoUnitario As Double
            Get
                Return pCostoUnitario
            End Get
            Set(ByVal value As Double)
                pCostoUnitario = value
            End Set
        End Property

        Public Property Note As String
            Get
                Return pNote
            End Get
            Set(ByVal value As String)
                pNote = value
            End Set
        End Property

        Public Property GradiGiorno As Integer
            Get
                Return pGradiGiorno
            End Get
            Set(ByVal value As Integer)
                pGradiGiorno = value
            End Set
        End Property

        ''' <summary>
        ''' Worked out from the dates instead of stored, as an inclusive day count: Dal equal to Al
        ''' gives 1, Dal on the 1st with Al on the 10th gives 10, and Al one day before Dal gives 0.
        ''' </summary>
        Public ReadOnly Property Durata As Integer

            Get
                Return DateDiff(DateInterval.Day, Me.Dal, Me.Al) + 1
            End Get
        End Property

        Public Property TempMedia As Double
            Get
                Return pTempMedia
            End Get
            Set(ByVal value As Double)
                pTempMedia = value
            End Set
        End Property

        Public Property Ore As Double
            Get
                Return pOre
            End Get
            Set(ByVal value As Double)
                pOre = value
            End Set
        End Property

        Public Property EnergiaConsumata As Double
            Get
                Return pEnergiaConsumata
            End Get
            Set(ByVal value As Double)
                pEnergiaConsumata = value
            End Set
        End Property

        Public Property FattoreDiConversione As Double
            Get
                Return pFattoreConversione
            End Get
            Set(ByVal value As Double)
                pFattoreConversione = value
            End Set
        End Property


        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return (Nothing)

        End Function

        ''' <summary>
        ''' Reads one Consumo element whose children follow WriteXml's order, skipping failing steps
        ''' as clConsumi.ReadXml does. The final ReadEndElement moves past this entry so the parent
        ''' loop sees the next one.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "Consumo" Then
                reader.ReadStartElement("Consumo")
                pGUID = reader.ReadElementString("GUID")
                ' Dates are written and read as they are, with no zone, so a date round-trips on any
                ' machine. Files saved before carry a "Z", which is ignored.
                pDal = (XmlConvert.ToDateTime(reader.ReadElementString("Dal"), XmlDateTimeSerializationMode.Unspecified))
                pAl = XmlConvert.ToDateTime(reader.ReadElementString("Al"), XmlDateTimeSerializationMode.Unspecified)
                pRiferimento = reader.ReadElementString("Riferimento")
                pCosto = Val(reader.ReadElementString("Costo"))
                pConsumo = Val(reader.ReadElementString("Consumo"))
                pCostoUnitario = Val(reader.ReadElementString("CostoUnitario"))
                ' Val returns a Double, which becomes an Integer on assignment with banker's
                ' rounding, so "12.5" is stored as 12.
                pGradiGiorno = Val(reader.ReadElementString("GradiGiorno"))
                pTempMedia = Val(reader.ReadElementString("TempMedia"))
                ' Ore is the one optional element: files without it get 24, the same value the
                ' four-argument constructor sets.
                If reader.Name = "Ore" Then
                    pOre = Val(reader.ReadElementString("Ore"))
                Else
                    pOre = 24
                End If

                pEnergiaConsumata = Val(reader.ReadElementString("EnergiaConsumata"))
                Dim durataLetta As String = reader.ReadElementString("Durata")
                pFattoreConversione = Val(reader.ReadElementString("FattoreConversione"))
                pNote = reader.ReadElementString("Note")
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Consumo")
            writer.WriteElementString("GUID", pGUID)
            writer.WriteElementString("Dal", XmlConvert.ToString(pDal, XmlDateTimeSerializationMode.Unspecified))
            writer.WriteElementString("Al", XmlConvert.ToString(pAl, XmlDateTimeSerializationMode.Unspecified))
            writer.WriteElementString("Riferimento", pRiferimento)
            ' Numbers pass through Str, which gives culture-independent text with a dot decimal
            ' separator that Val reads back.
            writer.WriteElementString("Costo", Str(pCosto))
            writer.WriteElementString("Consumo", Str(pConsumo))
            writer.WriteElementString("CostoUnitario", Str(pCostoUnitario))
            writer.WriteElementString("GradiGiorno", Str(pGradiGiorno))
            writer.WriteElementString("TempMedia", Str(pTempMedia))
            writer.WriteElementString("Ore", Str(pOre))
            writer.WriteElementString("EnergiaConsumata", Str(pEnergiaConsumata))
            writer.WriteElementString("Durata", Str(pDurata))
            writer.WriteElementString("FattoreConversione", Str(pFattoreConversione))
            writer.WriteElementString("Note", pNote)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Same binary round-trip copy as clConsumi.Clone, applied to a single entry.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim mStream As New System.IO.MemoryStream()
            Dim bFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bFormatter.Serialize(mStream, Me)
            mStream.Seek(0, IO.SeekOrigin.Begin)
            Clone = bFormatter.Deserialize(mStream)
            mStream.Close()
        End Function

        ''' <summary>
        ''' Only the GUID is set here, so Ore stays 0, unlike entries read from XML without Ore or
        ''' built with the four-argument constructor.
        ''' </summary>
        Public Sub New()
            pGUID = System.Guid.NewGuid.ToString
        End Sub

        ''' <summary>
        ''' Parses da and a with CDate, which follows the current culture's date format, and stores
        ''' scaled values: consumption times 1.02 and cost times 1.1, so arguments 100 and 50 store
        ''' 102 and about 55.
        ''' </summary>
        Public Sub New(ByVal da As String, ByVal a As String, ByVal _consumo As Double, ByVal _costo As Double)
            pGUID = System.Guid.NewGuid.ToString
            pDal = CDate(da)
            pAl = CDate(a)
            pConsumo = _consumo * 1.02
            pCosto = _costo * 1.1
            pOre = 24
        End Sub
    End Class

End Namespace

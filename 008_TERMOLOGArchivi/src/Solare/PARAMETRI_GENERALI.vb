' Holds the economic inputs of two photovoltaic evaluation options, on-site exchange and energy
' community, each as scalar values plus twelve-entry monthly lists, and saves and loads them as
' XML through IXmlSerializable. Each class writes one wrapper element with short child names in a
' fixed order, and its ReadXml reads the same order while tolerating some optional elements.
' Monthly zonal prices come from a static table that the zonal price class indexes by period and
' market zone, after mapping a region to its zone. A separate helper builds the XML file names for
' the thermal and photovoltaic panel data.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Namespace Solare
''' <summary>
''' Scalar inputs and monthly lists for the on-site exchange option; esiste records whether the last
''' ReadXml found an "ssp" element, and WriteXml reads positions 0 to 11 of every monthly list.
''' </summary>
Public Class clScambioSulPostoPhv
    Implements IXmlSerializable, ICloneable
    ''' <summary>
    ''' VARIABLE SET INPUT SCAMBIO SUL POSTO
    ''' </summary>
    Public esiste As Boolean
    Public Oe As Double 'Compenso per Oneri Amministrativi  (Euro\Anno) -> 15€/anno
    Public Cei As Double 'Corrispettivo di energia immessa (Euro\kWh)->0,042€/kWh
    Public Es As Double ' Tariffa sui Serivizi (€/kWh)->2,67076/1000500
    Public Autoconsumo As Double ' Valore dell'Autoconsumo OBBLIGATORIO (%)
    Public Cusf As Double ' COSTO UNITARIO SERVIZI FOTOVOLTAICO
    Public Cs As Double ' Costo servizi di intermediazione incontro domanda/offerta energia.
    Public Cra As Double ' Capacità Remunerata
    'VARIABLE SET MENSILE SCAMBIO SUL POSTO
    Public Punm As List(Of Double) ' Prezzo unico naevlarix  (Euro\kWh)
    Public Oem As List(Of Double) ' Corrispettivo di energia prodotta (Euro\kWh)
    Public Przm As List(Of Double) ' Prezzo zonale (Euro\kWh)
    Public Ceim As List(Of Double) ' ENERGIA IMMESSA (kWh)
    ''' <summary>
    ''' Punm and Przm each get twelve default values, picked by Choose with a 1-based index, while
    ''' Oem and Ceim stay empty until ReadXml fills them; Oe, Cei, Es, Cs and Cra keep their zero
    ''' default.
    ''' </summary>
    Public Sub New()
        Punm = New List(Of Double)
        Oem = New List(Of Double)
        Przm = New List(Of Double)
        Ceim = New List(Of Double)
        ' With On Error Resume Next a failing statement is skipped and construction carries on
        ' with the next one instead of raising.
        On Error Resume Next
        For i = 1 To 12
            Punm.Add(Choose(i, 0.06071, 0.05657, 0.06039, 0.06902, 0.06991, 0.0848, 0.10266, 0.1124, 0.15859, 0.21763, 0.22595, 0.22595))
            Przm.Add(Choose(i, 0.25837, 0.21686, 0.31205, 0.24224, 0.23062, 0.29707, 0.52038, 0.5549, 0.46067, 0.22305, 0.25025, 0.34667))
        Next
        Cusf = 0.07
        Autoconsumo = 10
    End Sub

    Function GetSchema() As XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' Acts only when the reader stands on an "ssp" element; otherwise it leaves the reader in
    ''' place, sets esiste to False and keeps every other field as it was. Elements must arrive in
    ''' the order WriteXml emits them, because ReadElementString checks the current element name.
    ''' </summary>
    Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' Under On Error Resume Next a missing or misplaced mandatory element makes its statement
        ' fail and be skipped, so the field keeps its previous value, or the list gets no entry
        ' for that month, and reading continues.
        On Error Resume Next
        esiste = False
        If reader.Name = "ssp" Then
            esiste = True
            reader.ReadStartElement("ssp")
            ' Val accepts only a period as decimal separator whatever the current culture,
            ' matching what Str writes, so a value such as 0.07 reads back unchanged on any
            ' locale.
            Oe = Val(reader.ReadElementString("w1")) ' Compenso per Oneri Amministrativi  (Euro\Anno) -> 15€/anno
            Cei = Val(reader.ReadElementString("w2")) ' Corrispettivo di energia prodotta (Euro\kWh)->0,042€/kWh 
            Cra = Val(reader.ReadElementString("w3")) ' Capacità Remunerata
            Cs = Val(reader.ReadElementString("w4")) ' Costi servizi di intermediazione incontro domanda/offerta energia.
            Cusf = Val(reader.ReadElementString("w5")) ' COSTO UNITARIO SERVIZI FOTOVOLTAICO
            Es = Val(reader.ReadElementString("w6"))    'Tariffa sui Serivizi (€/kWh)->2,67076/1000500
            ' The lists are rebuilt from scratch, so the constructor defaults for Punm and Przm
            ' are dropped and only values read from the file remain.
            Punm = New List(Of Double)
            Ceim = New List(Of Double)
            Przm = New List(Of Double)
            Oem = New List(Of Double)
            For i = 0 To 11
                Punm.Add(Val(reader.ReadElementString(("w7_" & i.ToString))))
                ' w8_i and w10_i are read only when present, so Ceim and Oem can end with fewer
                ' than twelve entries while Punm and Przm get one per month.
                If reader.Name = ("w8_" & i.ToString) Then Ceim.Add(Val(reader.ReadElementString(("w8_" & i.ToString))))
                Przm.Add(Val(reader.ReadElementString(("w9_" & i.ToString))))
                If reader.Name = ("w10_" & i.ToString) Then Oem.Add(Val(reader.ReadElementString(("w10_" & i.ToString))))
            Next
            Autoconsumo = Val(reader.ReadElementString("w11"))
            reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Writes the six scalars, then for each month index 0 to 11 the four monthly values
    ''' interleaved as w7_i, w8_i, w9_i, w10_i, then w11; ReadXml relies on exactly this order.
    ''' </summary>
    Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' If a list holds fewer than twelve entries, indexing it raises an error that On Error
        ' Resume Next skips, so that element is left out and writing goes on.
        On Error Resume Next
        writer.WriteStartElement("ssp")
        ' Str formats with a period decimal separator and a leading space for non-negative
        ' numbers, independent of the current culture.
        writer.WriteElementString("w1", Str(Oe)) ' Compenso per Oneri Amministrativi  (Euro\Anno) -> 15€/anno
        writer.WriteElementString("w2", Str(Cei)) ' Corrispettivo di energia prodotta (Euro\kWh)->0,042€/kWh 
        writer.WriteElementString("w3", Str(Cra)) ' Capacità Remunerata
        writer.WriteElementString("w4", Str(Cs)) ' Costi servizi di intermediazione incontro domanda/offerta energia.
        writer.WriteElementString("w5", Str(Cusf)) ' COSTO UNITARIO SERVIZI FOTOVOLTAICO
        writer.WriteElementString("w6", Str(Es))    'Tariffa sui Serivizi (€/kWh)->2,67076/1000500
        For i = 0 To 11
            writer.WriteElementString(("w7_" & i.ToString), Str(Punm(i)))
            writer.WriteElementString(("w8_" & i.ToString), Str(Ceim(i)))
            writer.WriteElementString(("w9_" & i.ToString), Str(Przm(i)))
            writer.WriteElementString(("w10_" & i.ToString), Str(Oem(i)))
        Next
        writer.WriteElementString("w11", Str(Autoconsumo))
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies all scalar fields; the four lists are then replaced with new ones so
    ''' that changing a monthly value on the copy leaves the original unchanged.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim copia As clScambioSulPostoPhv = DirectCast(MemberwiseClone(), clScambioSulPostoPhv)
        copia.Punm = CopiaLista(Punm)
        copia.Oem = CopiaLista(Oem)
        copia.Przm = CopiaLista(Przm)
        copia.Ceim = CopiaLista(Ceim)
        Return copia
    End Function

    ''' <summary>
    ''' Returns a new list with the same values, or Nothing when the source is Nothing, so a clone
    ''' keeps a missing list missing.
    ''' </summary>
    Private Shared Function CopiaLista(ByVal lista As List(Of Double)) As List(Of Double)
        If lista Is Nothing Then Return Nothing
        Return New List(Of Double)(lista)
    End Function
End Class
''' <summary>
''' Inputs for the energy community option: scalar costs and incentives, the incentive tariff, four
''' monthly energy lists and monthly zonal prices. The parameterless constructor sets default costs
''' and a tariff of 100 for every month; the regional constructor also loads zonal prices.
''' </summary>
Public Class clComunitaEnergeticaPhv
    Implements IXmlSerializable, ICloneable
    ''' <summary>
    ''' VARIABLE SET INPUT COMUNITA ENERGETICA
    ''' </summary>
    Public esiste As Boolean
    Public Trase As Double 'COSTO TRASPORTO AUTOCONSUMATA
    Public Btau As Double 'BONUS TARIFFA AUTOCONSUMO DIFFERITO
    Public TariffaIncentivante As List(Of Double) 'Tariffa Incentivante

    Public RisparmioSuiServizi As Double 'RISPARMIO SUI SERVIZI
    ''' <summary>
    ''' Numeric code turned into text by AltriIncentiviString; only 0, 1 and 2 have labels.
    ''' </summary>
    Public AltriIncentivi As Integer 'Superbonus Bonus
    Public CUAfm As Double 'COSTO UNITARIO (TRASPORTO+BONUS) AUTOCONSUMI FISICI

    'VARIABLE SET MENSILE COMUNITA ENERGETICA
    Public PrelievoPartecipanti As List(Of Double) 'Prelievo Partecipanti (kWh)
    Public ImmissionePartecipanti As List(Of Double) 'Immissione Partecipante (kWh)
    Public PrelievoNonPartecipanti As List(Of Double) 'Prelievo Non Partecipanti (kWh)
    Public PrelievoPartiComuni As List(Of Double) 'Prelievo dalle Parti Comuni (kWh)
    Public Przm As List(Of Double) ' Przm Prezzo Zonale (Euro\kWh)
    ''' <summary>
    ''' Any code other than 0, 1 or 2 falls through the Select and yields an empty string, so 3
    ''' returns "".
    ''' </summary>
    Public ReadOnly Property AltriIncentiviString As Object
        Get
            Select Case AltriIncentivi
                Case 0 : Return ("Nessuno")
                Case 1 : Return ("Superbonus")
                Case 2 : Return ("Bonus")
            End Select
            Return ("")
        End Get
    End Property
    ''' <summary>
    ''' ValoreTotale and Incentivo are not computed in this class; they are only stored and saved as
    ''' w7 and w8.
    ''' </summary>
    Public ValoreTotale As Double
    Public Incentivo As Double

    ''' <summary>
    ''' Looks up the market zone of the region, then replaces Przm with a new list of the twelve
    ''' monthly prices for that zone and period; if a step fails, On Error Resume Next leaves Przm
    ''' as it was.
    ''' </summary>
    Public Sub AggiornaPrezziZonali(periodo As clPrezzoZonale.PERIODO, regione As Elementi.Comune.E_ID_REGIONE)
        On Error Resume Next
        Dim zona = clPrezzoZonale.GetZonaDiMercato(regione)
        Przm = clPrezzoZonale.GetPrezzoMensileZonale(periodo, zona).ToList
    End Sub

    ''' <summary>
    ''' Only TariffaIncentivante gets values, 100 for each of the twelve months; the four energy
    ''' lists and Przm stay empty until ReadXml or AggiornaPrezziZonali fill them.
    ''' </summary>
    Public Sub New()
        TariffaIncentivante = New List(Of Double)
        PrelievoPartecipanti = New List(Of Double)
        ImmissionePartecipanti = New List(Of Double)
        PrelievoNonPartecipanti = New List(Of Double)
        PrelievoPartiComuni = New List(Of Double)
        Przm = New List(Of Double)

        On Error Resume Next
        Trase = 0.778
        Btau = 0.059
        ' CUAfm starts as the sum of the two costs, 0.778 + 0.059 = 0.837; it is not recomputed
        ' afterwards, and ReadXml loads it from w4 on its own, so changing Trase or Btau later
        ' does not change it.
        CUAfm = Trase + Btau
        RisparmioSuiServizi = 15 '€/kWh
        'inizializzo la lista con la capacità incentivante di 100 
        For i = 0 To 11
            TariffaIncentivante.Add(100)
        Next
    End Sub
    ''' <summary>
    ''' Runs the parameterless constructor first, then loads the Dicembre_2023 zonal prices for the
    ''' given region.
    ''' </summary>
    Public Sub New(ByVal regione As Elementi.Comune.E_ID_REGIONE)
        Me.New
        AggiornaPrezziZonali(clPrezzoZonale.PERIODO.Dicembre_2023, regione)
    End Sub
    Function GetSchema() As XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Throw New NotImplementedException
    End Function
    ''' <summary>
    ''' As in the on-site exchange reader, it acts only on a "com" element, otherwise just setting
    ''' esiste to False, and reads children in WriteXml order.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        esiste = False
        If reader.Name = "com" Then
            esiste = True
            reader.ReadStartElement("com")
            'variabili input comunita energetica
            Trase = Val(reader.ReadElementString("w1"))
            Btau = Val(reader.ReadElementString("w2"))
            RisparmioSuiServizi = Val(reader.ReadElementString("w3"))
            CUAfm = Val(reader.ReadElementString("w4"))
            ' A scalar w5, if present, is read and its value discarded, only so the reader moves
            ' past it before w6.
            If reader.Name = ("w5") Then Val(reader.ReadElementString("w5"))
            AltriIncentivi = Val(reader.ReadElementString("w6"))
            ValoreTotale = Val(reader.ReadElementString("w7"))
            Incentivo = Val(reader.ReadElementString("w8"))
            'variabili input mensili comunita energetica

            Przm = New List(Of Double)
            ' All six lists are rebuilt, so prices loaded by AggiornaPrezziZonali or the
            ' constructor tariffs are replaced by what the file holds.
            TariffaIncentivante = New List(Of Double)
            PrelievoPartecipanti = New List(Of Double)
            PrelievoNonPartecipanti = New List(Of Double)
            ImmissionePartecipanti = New List(Of Double)
            PrelievoPartiComuni = New List(Of Double)
            For i = 0 To 11
                Przm.Add(Val(reader.ReadElementString("w9_" & i.ToString)))
                ' When w5_i is missing the month gets the default tariff of 100, so a file without
                ' w5_i elements still yields twelve tariffs, unlike the four energy lists, which
                ' get an entry only when their element exists.
                If reader.Name = ("w5_" & i.ToString) Then TariffaIncentivante.Add(Val(reader.ReadElementString("w5_" & i.ToString))) Else TariffaIncentivante.Add(100)

                If reader.Name = ("w10_" & i.ToString) Then PrelievoPartecipanti.Add(Val(reader.ReadElementString("w10_" & i.ToString)))
                If reader.Name = ("w11_" & i.ToString) Then PrelievoNonPartecipanti.Add(Val(reader.ReadElementString("w11_" & i.ToString)))
                If reader.Name = ("w12_" & i.ToString) Then ImmissionePartecipanti.Add(Val(reader.ReadElementString("w12_" & i.ToString)))
                If reader.Name = ("w13_" & i.ToString) Then PrelievoPartiComuni.Add(Val(reader.ReadElementString("w13_" & i.ToString)))
            Next

            ' An optional w14 is read and dropped so that ReadEndElement finds the closing "com"
            ' tag.
            If reader.Name = ("w14") Then reader.ReadElementString("w14")
            reader.ReadEndElement()

        End If
    End Sub
    ''' <summary>
    ''' Writes w1 to w4 and w6 to w8, then for each month index w9_i, w5_i and w10_i to w13_i in the
    ''' order ReadXml reads them; the scalar w5 and w14 are never written.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' As in the other class, a list shorter than twelve makes its element be skipped by On
        ' Error Resume Next instead of stopping the write.
        On Error Resume Next
        writer.WriteStartElement("com")
        'variabili input comunita energetica
        writer.WriteElementString("w1", Str(Trase))
        writer.WriteElementString("w2", Str(Btau))
        writer.WriteElementString("w3", Str(RisparmioSuiServizi))
        writer.WriteElementString("w4", Str(CUAfm))
        'variabili input mensili comunita energetica
        writer.WriteElementString("w6", Str(AltriIncentivi))
        writer.WriteElementString("w7", Str(ValoreTotale))
        writer.WriteElementString("w8", Str(Incentivo))
        For i = 0 To 11
            writer.WriteElementString("w9_" & i.ToString, Str(Przm(i)))
            writer.WriteElementString("w5_" & i.ToString, Str(TariffaIncentivante(i)))

            writer.WriteElementString("w10_" & i.ToString, Str(PrelievoPartecipanti(i)))
            writer.WriteElementString("w11_" & i.ToString, Str(PrelievoNonPartecipanti(i)))
            writer.WriteElementString("w12_" & i.ToString, Str(ImmissionePartecipanti(i)))
            writer.WriteElementString("w13_" & i.ToString, Str(PrelievoPartiComuni(i)))
        Next

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Copies scalars with MemberwiseClone and gives the copy its own six lists, so monthly edits
    ''' on either object stay separate.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim copia As clComunitaEnergeticaPhv = DirectCast(MemberwiseClone(), clComunitaEnergeticaPhv)
        copia.TariffaIncentivante = CopiaLista(TariffaIncentivante)
        copia.PrelievoPartecipanti = CopiaLista(PrelievoPartecipanti)
        copia.ImmissionePartecipanti = CopiaLista(ImmissionePartecipanti)
        copia.PrelievoNonPartecipanti = CopiaLista(PrelievoNonPartecipanti)
        copia.PrelievoPartiComuni = CopiaLista(PrelievoPartiComuni)
        copia.Przm = CopiaLista(Przm)
        Return copia
    End Function

    Private Shared Function CopiaLista(ByVal lista As List(Of Double)) As List(Of Double)
        If lista Is Nothing Then Return Nothing
        Return New List(Of Double)(lista)
    End Function
End Class
''' <summary>
''' Shared lookup of monthly zonal prices: each table row holds twelve monthly values, and rows come
''' in blocks of seven zones per period. The private constructor prevents instances, so every member
''' is used through the class.
''' </summary>
Public Class clPrezzoZonale
    Public Enum PERIODO
        Dicembre_2021 = 0
        Giugno_2022 = 1
        Dicembre_2022 = 2
        Giugno_2023 = 3
        Dicembre_2023 = 4
    End Enum
    Public Enum ZONA_MERCATO
        Nord = 0
        CentroNord = 1 'CNOR
        CentroSud = 2 'CSUD
        Sud = 3
        Sicilia = 4
        Sardegna = 5
        Calabria = 6
    End Enum

    ''' <summary>
    ''' Rows 0 to 6 belong to Dicembre_2023, 7 to 13 to Giugno_2023, 14 to 20 to Dicembre_2022, 21
    ''' to 27 to Giugno_2022 and 28 to 34 to Dicembre_2021; within a block the zone order is
    ''' CentroNord, CentroSud, Nord, Sardegna, Sicilia, Sud, Calabria, and column i is month index
    ''' i.
    ''' </summary>
    Shared TabellaPrezzoZonale(,) As Double = {
    {0.17395, 0.15303, 0.12337, 0.11881, 0.08785, 0.09292, 0.10182, 0.09641, 0.10125, 0.12049, 0.11665, 0.11527},
    {0.16815, 0.14627, 0.1044, 0.11487, 0.0857, 0.09065, 0.10077, 0.09566, 0.09984, 0.11765, 0.1077, 0.11288},
    {0.17252, 0.15149, 0.12124, 0.11716, 0.09021, 0.09475, 0.10196, 0.09704, 0.10271, 0.12134, 0.11548, 0.11484},
    {0.16311, 0.15129, 0.08836, 0.11391, 0.08801, 0.09776, 0.11028, 0.10225, 0.09197, 0.12598, 0.1092, 0.09889},
    {0.15295, 0.13603, 0.09588, 0.11212, 0.0881, 0.0901, 0.10111, 0.10244, 0.099, 0.11753, 0.10047, 0.11238},
    {0.16058, 0.14361, 0.10323, 0.11503, 0.08709, 0.09105, 0.10097, 0.09589, 0.10022, 0.11826, 0.1043, 0.1122},
    {0.15773, 0.14699, 0.10809, 0.11822, 0.09062, 0.09441, 0.10292, 0.10405, 0.10298, 0.12132, 0.10878, 0.11358},
    {0.17395, 0.15303, 0.12337, 0.11881, 0.08785, 0.09292, 0.40535, 0.49964, 0.39177, 0.18424, 0.20956, 0.2937},
    {0.16815, 0.14627, 0.1044, 0.11487, 0.0857, 0.09065, 0.3732, 0.49107, 0.37034, 0.1821, 0.2101, 0.26841},
    {0.17252, 0.15149, 0.12124, 0.11716, 0.09021, 0.09475, 0.40939, 0.50346, 0.39665, 0.19029, 0.21286, 0.30355},
    {0.16311, 0.15129, 0.08836, 0.11391, 0.08801, 0.09776, 0.39986, 0.45429, 0.33388, 0.15822, 0.18821, 0.24963},
    {0.15295, 0.13603, 0.09588, 0.11212, 0.0881, 0.0901, 0.36781, 0.49323, 0.37095, 0.15307, 0.17929, 0.25041},
    {0.16058, 0.14361, 0.10323, 0.11503, 0.08709, 0.09105, 0.36633, 0.49162, 0.37155, 0.18014, 0.19458, 0.25872},
    {0.15773, 0.14699, 0.10809, 0.11822, 0.09062, 0.09441, 0.3798, 0.50265, 0.37219, 0.18662, 0.19879, 0.26284},
    {0.22383, 0.20439, 0.28752, 0.21717, 0.21137, 0.24529, 0.40535, 0.49964, 0.39177, 0.18424, 0.20956, 0.2937},
    {0.21486, 0.20119, 0.28475, 0.20719, 0.20895, 0.23993, 0.3732, 0.49107, 0.37034, 0.1821, 0.2101, 0.26841},
    {0.22462, 0.20389, 0.28655, 0.22326, 0.21411, 0.24804, 0.40939, 0.50346, 0.39665, 0.19029, 0.21286, 0.30355},
    {0.21467, 0.20117, 0.3025, 0.20321, 0.20826, 0.25004, 0.39986, 0.45429, 0.33388, 0.15822, 0.18821, 0.24963},
    {0.20066, 0.19352, 0.27837, 0.1992, 0.23435, 0.23659, 0.36781, 0.49323, 0.37095, 0.15307, 0.17929, 0.25041},
    {0.2121, 0.19837, 0.28109, 0.20766, 0.20786, 0.23922, 0.36633, 0.49162, 0.37155, 0.18014, 0.19458, 0.25872},
    {0.21292, 0.19908, 0.28519, 0.21304, 0.21023, 0.24001, 0.3798, 0.50265, 0.37219, 0.18662, 0.19879, 0.26284},
    {0.22383, 0.20439, 0.28752, 0.21717, 0.21137, 0.24529, 0.09638, 0.1021, 0.14752, 0.20387, 0.2217, 0.28386},
    {0.21486, 0.20119, 0.28475, 0.20719, 0.20895, 0.23993, 0.09966, 0.10914, 0.1491, 0.20408, 0.21936, 0.26862},
    {0.22462, 0.20389, 0.28655, 0.22326, 0.21411, 0.24804, 0.09733, 0.10137, 0.14868, 0.20802, 0.22266, 0.28726},
    {0.21467, 0.20117, 0.3025, 0.20321, 0.20826, 0.25004, 0.10196, 0.10208, 0.14538, 0.20736, 0.21588, 0.27356},
    {0.20066, 0.19352, 0.27837, 0.1992, 0.23435, 0.23659, 0.10457, 0.12306, 0.15053, 0.20368, 0.22443, 0.25488},
    {0.2121, 0.19837, 0.28109, 0.20766, 0.20786, 0.23922, 0.09937, 0.10871, 0.15091, 0.19821, 0.21864, 0.25363},
    {0.21292, 0.19908, 0.28519, 0.21304, 0.21023, 0.24001, 0.10074, 0.11425, 0.15026, 0.19691, 0.21749, 0.25651},
    {0.06192, 0.05147, 0.05798, 0.06344, 0.0653, 0.07841, 0.09638, 0.1021, 0.14752, 0.20387, 0.2217, 0.28386},
    {0.05922, 0.05055, 0.05769, 0.0623, 0.06459, 0.0807, 0.09966, 0.10914, 0.1491, 0.20408, 0.21936, 0.26862},
    {0.06229, 0.05436, 0.05764, 0.0644, 0.06625, 0.07932, 0.09733, 0.10137, 0.14868, 0.20802, 0.22266, 0.28726},
    {0.05457, 0.05011, 0.05803, 0.06169, 0.05845, 0.08352, 0.10196, 0.10208, 0.14538, 0.20736, 0.21588, 0.27356},
    {0.05717, 0.05109, 0.05663, 0.06534, 0.06377, 0.09314, 0.10457, 0.12306, 0.15053, 0.20368, 0.22443, 0.25488},
    {0.05549, 0.0496, 0.05585, 0.06062, 0.06415, 0.07959, 0.09937, 0.10871, 0.15091, 0.19821, 0.21864, 0.25363},
    {0.05529, 0.05153, 0.05697, 0.06292, 0.06545, 0.08325, 0.10074, 0.11425, 0.15026, 0.19691, 0.21749, 0.25651}}
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Maps a region to its market zone; a region not named in any case leaves the variable at its
    ''' default 0, which is Nord.
    ''' </summary>
    Public Shared Function GetZonaDiMercato(ByVal regione As Elementi.Comune.E_ID_REGIONE) As ZONA_MERCATO
        On Error Resume Next
        'calcolo le zone di mercato 
        Dim zonaFinalDiMercato As ZONA_MERCATO
        Select Case regione
            Case Comune.E_ID_REGIONE.Piemonte, Comune.E_ID_REGIONE.Valle_D_Aosta, Comune.E_ID_REGIONE.Liguria, Comune.E_ID_REGIONE.Lombardia,
                 Comune.E_ID_REGIONE.Trentino_Alto_Adige, Comune.E_ID_REGIONE.Friuli_Venezia_Giulia, Comune.E_ID_REGIONE.Emilia_Romagna
                zonaFinalDiMercato = ZONA_MERCATO.Nord
            Case Comune.E_ID_REGIONE.Marche, Comune.E_ID_REGIONE.Toscana : zonaFinalDiMercato = ZONA_MERCATO.CentroNord
            Case Comune.E_ID_REGIONE.Abruzzo, Comune.E_ID_REGIONE.Lazio, Comune.E_ID_REGIONE.Umbria, Comune.E_ID_REGIONE.Campania : zonaFinalDiMercato = ZONA_MERCATO.CentroSud
            Case Comune.E_ID_REGIONE.Molise, Comune.E_ID_REGIONE.Puglia, Comune.E_ID_REGIONE.Basilicata : zonaFinalDiMercato = ZONA_MERCATO.Sud
            Case Comune.E_ID_REGIONE.Sicilia : zonaFinalDiMercato = ZONA_MERCATO.Sicilia
            Case Comune.E_ID_REGIONE.Sardegna : zonaFinalDiMercato = ZONA_MERCATO.Sardegna
            Case Comune.E_ID_REGIONE.Calabria : zonaFinalDiMercato = ZONA_MERCATO.Calabria
        End Select
        Return zonaFinalDiMercato
    End Function

    ''' <summary>
    ''' Builds a row index from the period block start plus the zone offset, then copies that row's
    ''' twelve values into a new array on each call, so callers may change the result freely.
    ''' </summary>
    Shared Function GetPrezzoMensileZonale(ByVal periodo As clPrezzoZonale.PERIODO, ByVal zona As clPrezzoZonale.ZONA_MERCATO) As Double()
        On Error Resume Next
        Dim PrezzoMensileZonale(11) As Double
        Dim riga = 0
        Select Case periodo
            Case PERIODO.Dicembre_2023 : riga = 0
            Case PERIODO.Giugno_2023 : riga = 7
            Case PERIODO.Dicembre_2022 : riga = 14
            Case PERIODO.Giugno_2022 : riga = 21
            Case PERIODO.Dicembre_2021 : riga = 28
        End Select


        ' Offsets follow the table's zone order, not the enum values, so Nord, enum value 0, uses
        ' offset 2. Example: Dicembre_2022 with Sud gives 14 + 5 = row 19.
        Select Case zona
            Case ZONA_MERCATO.CentroNord : riga += 0
            Case ZONA_MERCATO.CentroSud : riga += 1
            Case ZONA_MERCATO.Nord : riga += 2
            Case ZONA_MERCATO.Sardegna : riga += 3
            Case ZONA_MERCATO.Sicilia : riga += 4
            Case ZONA_MERCATO.Sud : riga += 5
            Case ZONA_MERCATO.Calabria : riga += 6
        End Select

        For i = 0 To 11
            PrezzoMensileZonale(i) = TabellaPrezzoZonale(riga, i)
        Next
        Return PrezzoMensileZonale
    End Function
End Class
''' <summary>
''' Builds XML file names for the solar thermal and photovoltaic modules from a folder, a GUID text
''' and a plant state that defaults to "STATODIFATTO".
''' </summary>
Public Class NomiFile
    Private Sub New()
    End Sub
    'MODULO SOLARE TERMICO
    Shared Function nomeFileSlrX_2012(ByVal folderTemp As String, ByVal GUID As String, Optional ByVal STATO_IMPIANTO As String = "STATODIFATTO") As String
        ' Example: folderTemp "tmp", GUID "g1" and the default state give
        ' "tmp\DatiPannelloTermico_g1_STATODIFATTO.xml" on Windows, since Path.Combine inserts the
        ' separator.
        Return System.IO.Path.Combine(folderTemp, "DatiPannelloTermico_" & GUID & "_" & STATO_IMPIANTO & ".xml")
    End Function
    'MODULO SOLARE FOTOVOLTAICO
    Shared Function nomeFileSlrY_2012(ByVal folderTemp As String, ByVal GUID As String, Optional ByVal STATO_IMPIANTO As String = "STATODIFATTO") As String
        ' Same pattern with the "DatiPannelloFotovoltaico_" prefix, so the two modules keep
        ' distinct files for the same GUID and state.
        Return System.IO.Path.Combine(folderTemp, ("DatiPannelloFotovoltaico_" & GUID & "_" & STATO_IMPIANTO & ".xml"))
    End Function

End Class
End Namespace

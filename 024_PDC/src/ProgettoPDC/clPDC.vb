' Holds one project: site and building inputs, schedules, room, structure and generator
' collections, monthly working arrays and result totals. WriteXml and ReadXml store it as a
' BonuSmart element whose children come in one fixed order: scalar settings first, then the
' designer and client records, then the nested collections. ReadXml relies on that same order.
' Clone makes a deep copy through a binary round trip. Calcola_ACS fills the monthly hot-water
' energy arrays that GetQwnd reads back, while Reset zeroes the result totals and most monthly
' arrays and resets every generator and room.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Imports TERMOLOG

Imports PDC.Archivio

Namespace ProgettoPDC


''' <summary>
''' Serializable is needed by the binary round trip in Clone. Because the class implements
''' IXmlSerializable, XmlSerializer hands the layout to ReadXml and WriteXml, so the XmlAttribute
''' names on the properties below do not shape the XML.
''' </summary>
<Serializable()> Public Class clPDC
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

#Region "Proprietà"
    Public Property Calcolato As Boolean

    Public Property Comune As String
    Public Property Indirizzo As String
    Public Property civico As String

    ''' <summary>
    ''' The constructor and ReadXml assign the integer 2020 here, which is stored as the text
    ''' "2020".
    ''' </summary>
    Public Property annoCostruzione As String
    ''' <summary>
    ''' These three codes are turned into labels by tipologiaCostruzioneITA, tipologiaImpiantoITA
    ''' and tipologiaCombustibileITA; codes outside the listed cases give an empty label.
    ''' </summary>
    Public Property tipologiaCostruzione As Byte
    Public Property tipologiaImpianto As Byte
    Public Property tipologiaCombustibile As Byte

    ''' <summary>
    ''' Index 0 to 3 read by DiscomfortInT; the constructor and ReadXml default it to 2.
    ''' </summary>
    Public Property discomfort As Integer


    Public Property imgCopertina As String
    ''' <summary>
    ''' WriteXml emits this only when it is non-zero, so a zero latitude is simply absent from the
    ''' file and ReadXml leaves the current value.
    ''' </summary>
    Public Property Latitudine_sessagesimale As Single
    Public Property Committente As TERMOLOG.Archivi.Elementi.clAnagrafica
    Public Property Progettista As TERMOLOG.Archivi.Elementi.clAnagrafica

    ''' <summary>
    ''' WriteXml and ReadXml handle docs only; docs2 is carried by Clone but has no XML element.
    ''' </summary>
    Public Property docs As Archivio.clDocumentazioneFotografica
    Public Property docs2 As Archivio.clDocumentazioneFotografica

    Public Property descrizione As String
#End Region

#Region "Proprietà su Database"

    <XmlAttribute("w1")> Public Property TipoIntervento As Integer
    <XmlAttribute("w2")> Public Property Edificio As Integer
    <XmlAttribute("w3")> Public Property Costruzione As Integer
    <XmlAttribute("w4")> Public Property Uso As Integer
    <XmlAttribute("w5")> Public Property Unita As Integer
    <XmlAttribute("w6")> Public Property Isolamento As Integer
    <XmlAttribute("w7")> Public Property Sup As Single
    <XmlAttribute("w8")> Public Property Vol As Single
    <XmlAttribute("w9")> Public Property SupAuto As Boolean
    <XmlAttribute("w10")> Public Property VolAuto As Boolean
    <XmlAttribute("w11")> Public Property Serramenti As Integer
    <XmlAttribute("w12")> Public Property Colore As Integer
    <XmlAttribute("w13")> Public Property Schermature As Integer
    <XmlAttribute("w14")> Public Property SetPointH As Integer
    <XmlAttribute("w15")> Public Property SetPointC As Integer
    <XmlAttribute("w16")> Public Property H1_start As Integer
    <XmlAttribute("w17")> Public Property H2_start As Integer
    <XmlAttribute("w18")> Public Property H1_end As Integer
    <XmlAttribute("w19")> Public Property H2_end As Integer
    <XmlAttribute("w20")> Public Property C_start As Integer
    <XmlAttribute("w21")> Public Property C_end As Integer
    <XmlAttribute("w22")> Public Property RiduzioneH As Boolean
    <XmlAttribute("w23")> Public Property RiduzioneH_start As Integer
    <XmlAttribute("w24")> Public Property RiduzioneH_end As Integer
    <XmlAttribute("w25")> Public Property RiduzioneHC As Boolean
    <XmlAttribute("w27")> Public Property OreACS As Single
    <XmlAttribute("w27")> Public Property OreACS1 As Single
    <XmlAttribute("w27")> Public Property OreACS2 As Single
    <XmlAttribute("w27")> Public Property OreACS3 As Single
    <XmlAttribute("w27")> Public Property OreACS4 As Single
    ''' <summary>
    ''' SupUtile, Albero, ACSScelta and ACSNumero have no element in WriteXml or ReadXml, so an XML
    ''' round trip does not preserve them. ACSScelta and ACSNumero still drive the non-residential
    ''' branch of Calcola_Qhw_ACS_2014.
    ''' </summary>
    <XmlAttribute("w29")> Public Property SupUtile As Single
    <XmlAttribute("w30")> Public Property Albero As Integer
    Public Property OreLuci As Single
    Public Property Ombre As Boolean
    Public Property Luci As Integer
    Public Property ACSScelta As Integer
    Public Property ACSNumero As Single

#End Region

#Region "Proprietà ordinarie"

#Region "Locali"
    ''' <summary>
    ''' The constructor creates this and the collections below, ReadXml replaces them with freshly
    ''' read ones, and Reset and WriteXml expect them to be non-Nothing.
    ''' </summary>
    Public locali As clLocali
#End Region

#Region "Dispersioni"
    Public dispersioni As clDispersioni
#End Region

#Region "Strutture"
    Public strutture As clStrutture
#End Region

#Region "Generatori"
    Public generatori As clWizardImpianti_Generatori
#End Region

#Region "Fabbisogno"
    Public RAIMedio As Single

    Public UZnr As Single

    Public Uopache As Single
    Public UFinestre As Single

    ''' <summary>
    ''' Set to the computed daily volume at the end of Calcola_ACS, or to zero when the area is
    ''' zero.
    ''' </summary>
    Public pVolACS As Single      'Volume giornaliero richiesto dall'impianto. [L]
    ''' <summary>
    ''' Slope and intercept of the daily-volume line p_vw = p_a * area + p_b, chosen by area band in
    ''' Calcola_Qhw_ACS_2014.
    ''' </summary>
    Dim p_a As Single
    Dim p_b As Single
    Dim p_vw As Single
    ''' <summary>
    ''' Fixed at 30 by Calcola_ACS before the monthly loop.
    ''' </summary>
    Dim diffTeta As Single      'Differenza temperatura ingresso c.s.u.
    Dim p_EtaW_er As Single
    Dim p_EtaW_d As Single

    ''' <summary>
    ''' Five monthly arrays indexed 0 for January to 11 for December. They are allocated only in the
    ''' constructor, and Reset does not clear them. Each Calcola_ACS call overwrites all twelve
    ''' entries.
    ''' </summary>
    Dim p_QhW() As Single
    Dim p_Ql_w_er() As Single
    Dim p_Q_w_er_in() As Single

    Dim p_Ql_w_d() As Single
    Dim p_Q_gn_w_out() As Single

    Public fihnd() As Single
    Public mese() As Integer

    ''' <summary>
    ''' These monthly arrays and the demand arrays below are reallocated with twelve zeroed entries
    ''' by both the constructor and Reset.
    ''' </summary>
    Public duratah() As Single
    Public durataw() As Single
    Public duratac() As Single
    Public tcomune() As Single

    Public Sostenibilita_RiduzioneH As Boolean
    Public Sostenibilita_RiduzioneHC As Boolean
    ''' <summary>
    ''' Created with room for 12 items, but it starts with no items.
    ''' </summary>
    Public RiduzioneHC_gg As List(Of Integer)


    Public qhnd() As Single
    Public qwnd() As Single
    Public qcnd() As Single
    Public qhndTh() As Single
    Public qwndTh() As Single

#End Region

    ''' <summary>
    ''' Result totals that Reset sets to zero. The two unit costs further down are inputs stored as
    ''' S38 and S39, and Reset leaves them as they are.
    ''' </summary>
    Public Consumo_Alberi As Single

    Public Consumo_Co2Comb As Single
    Public Consumo_Co2Comb_gas As Single
    Public Consumo_Co2Comb_gpl As Single
    Public Consumo_Co2Comb_gasoli As Single
    Public Consumo_Co2Comb_bio As Single
    Public Consumo_Co2Enel As Single
    Public Consumo_EnEl As Single
    Public Consumo_Metano As Single
    Public Consumo_GPL As Single
    Public Consumo_Gasolio As Single
    Public Consumo_Biomassa As Single

    Public Consumo_MetanoVirtuale As Single
    Public Consumo_Co2Comb_gasVirtuale As Single
    Public Snecessaria As Single
    Public Sdisponibile As Single
    ''' <summary>
    ''' This value is both stored by WriteXml as S40 and set to zero by Reset.
    ''' </summary>
    Public CostoIntervento As Single
    Public CostoVirtuale As Single
    Public costocombustibile As Single
    Public costocombustibileVirtuale As Single
    Public costocombustibileUnitario As Single
    Public costocombustibileVirtualeUnitario As Single
#End Region

#Region "Fucntions"

    ''' <summary>
    ''' ReDim replaces each array with a new zeroed one, so any caller still holding an old array
    ''' reference keeps the old values. The arrays read by GetQwnd and pVolACS are not touched here.
    ''' </summary>
    Public Sub Reset()
        ReDim duratah(11)
        ReDim durataw(11)
        ReDim duratac(11)
        ReDim tcomune(11)
        ReDim qhnd(11)
        ReDim qwnd(11)
        ReDim qcnd(11)
        ReDim qhndTh(11)
        ReDim qwndTh(11)
        Consumo_Alberi = 0
        Consumo_Co2Comb = 0
        Consumo_Co2Comb_gas = 0
        Consumo_Co2Comb_gpl = 0
        Consumo_Co2Comb_gasoli = 0
        Consumo_Co2Comb_bio = 0
        Consumo_Co2Enel = 0
        Consumo_EnEl = 0
        Consumo_Metano = 0
        Consumo_GPL = 0
        Consumo_Gasolio = 0
        Consumo_Biomassa = 0
        Consumo_MetanoVirtuale = 0
        Consumo_Co2Comb_gasVirtuale = 0
        Snecessaria = 0
        Sdisponibile = 0
        CostoIntervento = 0
        CostoVirtuale = 0
        costocombustibile = 0
        costocombustibileVirtuale = 0

        ' Each generator and each room clears its own results; this needs generatori and locali to
        ' be non-Nothing.
        For Each gen In generatori
            gen.reset()
        Next

        For Each locale In locali
            locale.reset()
        Next
    End Sub

    ''' <summary>
    ''' nmese is zero-based, 0 to 11. It returns the monthly hot-water generator output from the
    ''' last Calcola_ACS call, or 0 before any call, because the constructor allocates the array.
    ''' Any other index raises IndexOutOfRangeException.
    ''' </summary>
    Public Function GetQwnd(nmese As Integer) As Single
        Return p_Q_gn_w_out(nmese)
    End Function

    ''' <summary>
    ''' ToString uses the current culture, so discomfort 2 gives "0.5" or "0,5" depending on the
    ''' machine. Indexes outside 0 to 3 fall through to the 0.1 return after the Select.
    ''' </summary>
    Public Function DiscomfortInT() As String
        Select Case discomfort
            Case 0
                Return 0.1.ToString
            Case 1
                Return 0.2.ToString
            Case 2
                Return 0.5.ToString
            Case 3
                Return 1.0.ToString
        End Select
        Return 0.1.ToString
    End Function

    ''' <summary>
    ''' Uses the same three labels as tipologiaCostruzioneITA, but keyed on TipoIntervento.
    ''' </summary>
    Public Function TipoInterventoInStringa() As String
        Select Case TipoIntervento
            Case 0
                Return "Appartamento - Impianto autonomo"
            Case 1
                Return "Villetta"
            Case 2
                Return "Singola unità residenziale"
            Case Else
                Return ""
        End Select

    End Function

    Public Function tipologiaCostruzioneITA() As String
        Select Case tipologiaCostruzione
            Case 0
                Return "Appartamento - Impianto autonomo"
            Case 1
                Return "Villetta"
            Case 2
                Return "Singola unità residenziale"
            Case Else
                Return ""
        End Select
    End Function

    Public Function tipologiaCombustibileITA() As String
        Select Case tipologiaCombustibile
            Case 0
                Return "Caldaia a Metano"
            Case 1
                Return "Caldaia a GPL"
            Case 2
                Return "Caldaia a Gasolio"
            Case Else
                Return ""
        End Select
    End Function

    Public Function tipologiaImpiantoITA() As String
        Select Case tipologiaImpianto
            Case 0
                Return "Distribuzione verticale a colonne montanti"
            Case 1
                Return "Distribuzione orizzontale monotubo"
            Case 2
                Return "Distribuzione orizzontale bitubo"
            Case 3
                Return "Distribuzione orizzontale a collettore"
            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "Subs"

    ''' <summary>
    ''' Many defaults here match the fallback values ReadXml uses when an element is missing, such
    ''' as SupAuto, OreACS to OreACS4, Ombre, the unit costs and discomfort. This lets a new project
    ''' and an older file read back behave alike.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        TipoIntervento = 0
        Edificio = 0
        Costruzione = 0
        Uso = 0
        Unita = 1
        Isolamento = 0
        SupAuto = True
        VolAuto = True
        Serramenti = 0
        Colore = 0
        Schermature = 0
        SetPointH = 20
        SetPointC = 26
        H1_start = 6
        H2_start = 18
        H1_end = 9
        H2_end = 22
        C_start = 8
        C_end = 18
        RiduzioneH_start = 7
        RiduzioneH_end = 7
        OreACS = 7
        OreACS1 = 6
        OreACS2 = 9
        OreACS3 = 18
        OreACS4 = 22
        OreLuci = 6
        Ombre = True
        Luci = 0
        ACSNumero = 1

        ' Allocated here so GetQwnd returns zeros rather than failing before Calcola_ACS runs.
        ReDim p_QhW(11)
        ReDim p_Ql_w_er(11)
        ReDim p_Q_w_er_in(11)
        ReDim p_Ql_w_d(11)
        ReDim p_Q_gn_w_out(11)

        ReDim duratah(11)
        ReDim durataw(11)
        ReDim duratac(11)
        ReDim tcomune(11)
        RiduzioneHC_gg = New List(Of Integer)(12)
        ReDim qhnd(11)
        ReDim qwnd(11)
        ReDim qcnd(11)
        ReDim qhndTh(11)
        ReDim qwndTh(11)

        ' This starter chapter only survives in a new project, because ReadXml replaces docs with
        ' whatever the file contains.
        docs = New Archivio.clDocumentazioneFotografica
        docs.Capitoli.Add(New Archivio.clDocumentazioneFotograficaCapitolo("Capitolo"))

        docs2 = New Archivio.clDocumentazioneFotografica
        Committente = New TERMOLOG.Archivi.Elementi.clAnagrafica
        Progettista = New TERMOLOG.Archivi.Elementi.clAnagrafica
        dispersioni = New clDispersioni
        locali = New clLocali
        strutture = New clStrutture
        generatori = New clWizardImpianti_Generatori
        ' A new project always starts with one generator, of type PDC.
        generatori.Add(New clWizardImpianti_Generatore)

        generatori(0).Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC
        generatori(0).Nome = "Nuova PDC"

        costocombustibileUnitario = 0.2
        costocombustibileVirtualeUnitario = 0.89
        annoCostruzione = 2020
        tipologiaCostruzione = 0
        tipologiaImpianto = 0
        tipologiaCombustibile = 0
        discomfort = 2
        imgCopertina = ""
    End Sub

#Region "Interfaccia IXmlserializable"

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml

        ' Any exception, such as a non-boolean text given to CBool, is passed to the caller.
        On Error GoTo 0

        ' When the reader has not moved yet, its Name is empty, so one Read moves it onto the
        ' first node.
        If reader.Name = "" Then
            reader.Read()
        End If
        ' If the current element is not BonuSmart, nothing is read and every field keeps its
        ' value.
        If reader.Name = "BonuSmart" Then
            reader.ReadStartElement("BonuSmart")

            ' Each optional element is consumed only if it is the current node, so elements must
            ' arrive in the order WriteXml writes them. An element out of place is not consumed,
            ' and every later check sees it instead.
            If reader.Name = "comune" Then
                Comune = reader.ReadElementString()
            End If

            If reader.Name = "indirizzo" Then
                Indirizzo = reader.ReadElementString()
            End If
            If reader.Name = "civico" Then
                civico = reader.ReadElementString()
            End If

            If reader.Name = "descrizione" Then
                descrizione = reader.ReadElementString()
            End If

            If reader.Name = "copertina" Then
                imgCopertina = reader.ReadElementString()
            End If

            If reader.Name = "lat" Then
                ' Val reads with a dot as decimal separator and skips the leading space that Str
                ' writes, so " 45.5" comes back as 45.5. Its Double result is narrowed to Single.
                Latitudine_sessagesimale = Val(reader.ReadElementString)
            End If

            ' From here some missing elements reset the field to its constructor default in the
            ' Else branch, while others, such as S1 to S8, leave the current value unchanged.
            If reader.Name = "an" Then
                annoCostruzione = reader.ReadElementString()
            Else
                annoCostruzione = 2020
            End If
            ' Val's Double is converted implicitly to Byte, so a stored value above 255 raises
            ' OverflowException and stops the read.
            If reader.Name = "tc" Then
                tipologiaCostruzione = Val(reader.ReadElementString)
            Else
                tipologiaCostruzione = 0
            End If
            If reader.Name = "ti" Then
                tipologiaImpianto = Val(reader.ReadElementString)
            Else
                tipologiaImpianto = 0
            End If
            If reader.Name = "tp" Then
                tipologiaCombustibile = Val(reader.ReadElementString)
            Else
                tipologiaCombustibile = 0
            End If

            If reader.Name = "S1" Then
                TipoIntervento = Val(reader.ReadElementString)
            End If

            If reader.Name = "S2" Then
                Edificio = Val(reader.ReadElementString)
            End If

            If reader.Name = "S3" Then
                Costruzione = Val(reader.ReadElementString)
            End If


            If reader.Name = "S4" Then
                Uso = Val(reader.ReadElementString)
            End If
            If reader.Name = "S5" Then
                Unita = Val(reader.ReadElementString)
            End If
            If reader.Name = "S6" Then
                Isolamento = Val(reader.ReadElementString)
            End If
            If reader.Name = "S7" Then
                Sup = Val(reader.ReadElementString)
            End If

            If reader.Name = "S8" Then
                Vol = Val(reader.ReadElementString)
            End If

            If reader.Name = "S9" Then
                ' CBool accepts the "True" and "False" text that Str and CStr produce for Boolean
                ' values in WriteXml.
                SupAuto = CBool(reader.ReadElementString)
            Else
                SupAuto = True
            End If

            If reader.Name = "S10" Then
                VolAuto = CBool(reader.ReadElementString)
            Else
                VolAuto = True
            End If
            If reader.Name = "S11" Then
                Serramenti = Val(reader.ReadElementString)
            Else
                Serramenti = 0
            End If
            If reader.Name = "S12" Then
                Colore = Val(reader.ReadElementString)
            Else
                Colore = 0
            End If

            If reader.Name = "S13" Then
                Schermature = Val(reader.ReadElementString)
            End If

            If reader.Name = "S14" Then
                SetPointH = Val(reader.ReadElementString)
            End If

            If reader.Name = "S15" Then
                SetPointC = Val(reader.ReadElementString)
            End If

            If reader.Name = "S16" Then
                H1_start = Val(reader.ReadElementString)
            End If

            If reader.Name = "S17" Then
                H2_start = Val(reader.ReadElementString)
            End If

            If reader.Name = "S18" Then
                H1_end = Val(reader.ReadElementString)
            End If

            If reader.Name = "S19" Then
                H2_end = Val(reader.ReadElementString)
            End If

            If reader.Name = "S20" Then
                C_start = Val(reader.ReadElementString)
            End If

            If reader.Name = "S21" Then
                C_end = Val(reader.ReadElementString)
            End If

            If reader.Name = "S22" Then
                RiduzioneH = CBool(reader.ReadElementString)
            End If

            If reader.Name = "S23" Then
                RiduzioneH_start = Val(reader.ReadElementString)
            End If

            If reader.Name = "S24" Then
                RiduzioneH_end = Val(reader.ReadElementString)
            End If

            If reader.Name = "S25" Then
                RiduzioneHC = CBool(reader.ReadElementString)
            End If

            If reader.Name = "S27" Then
                OreLuci = Val(reader.ReadElementString)
            Else
                OreLuci = 6
            End If

            If reader.Name = "S28" Then
                ' CInt parses with the current culture, unlike the Val calls around it. This works
                ' here because Luci is written as a whole number.
                Luci = CInt(reader.ReadElementString)
            End If
            If reader.Name = "S32" Then
                OreACS = Val(reader.ReadElementString)
            Else
                OreACS = 7
            End If
            If reader.Name = "S33" Then
                OreACS1 = Val(reader.ReadElementString)
            Else
                OreACS1 = 6
            End If
            If reader.Name = "S34" Then
                OreACS2 = Val(reader.ReadElementString)
            Else
                OreACS2 = 9
            End If
            If reader.Name = "S35" Then
                OreACS3 = Val(reader.ReadElementString)
            Else
                OreACS3 = 18
            End If
            If reader.Name = "S36" Then
                OreACS4 = Val(reader.ReadElementString)
            Else
                OreACS4 = 22
            End If
            If reader.Name = "S37" Then
                Ombre = CBool(reader.ReadElementString)
            Else
                Ombre = True
            End If

            If reader.Name = "S38" Then
                costocombustibileUnitario = Val(reader.ReadElementString)
            Else
                costocombustibileUnitario = 0.2
            End If

            If reader.Name = "S39" Then
                costocombustibileVirtualeUnitario = Val(reader.ReadElementString)
            Else
                costocombustibileVirtualeUnitario = 0.89
            End If
            If reader.Name = "S40" Then
                CostoIntervento = Val(reader.ReadElementString)
            Else
                CostoIntervento = 0
            End If
            If reader.Name = "S41" Then
                discomfort = (Val(reader.ReadElementString))
            Else
                discomfort = 2
            End If

            ' ReadStartElement consumes the opening prog tag, the record reads its own content,
            ' and ReadEndElement then needs the closing tag to be the current node.
            If reader.Name = "prog" Then
                reader.ReadStartElement()
                Progettista = New TERMOLOG.Archivi.Elementi.clAnagrafica
                Progettista.ReadXml(reader)
                reader.ReadEndElement()
            End If

            If reader.Name = "com" Then
                reader.ReadStartElement()
                Committente = New TERMOLOG.Archivi.Elementi.clAnagrafica
                Committente.ReadXml(reader)
                reader.ReadEndElement()
            End If

            ' The five collections are read with no name check, in the same order WriteXml writes
            ' them. Each one's ReadXml must leave the reader at the start of the next.
            docs = New Archivio.clDocumentazioneFotografica
            docs.ReadXml(reader)

            dispersioni = New clDispersioni
            dispersioni.ReadXml(reader)

            locali = New clLocali
            locali.ReadXml(reader)

            strutture = New clStrutture
            strutture.ReadXml(reader)

            generatori = New clWizardImpianti_Generatori
            generatori.ReadXml(reader)

        End If

        Return

    End Sub

    ''' <summary>
    ''' Any error, such as one raised by a nested WriteXml, is passed to the caller.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml

        On Error GoTo 0

        ' Every element below is written in the order ReadXml expects it; adding or moving one
        ' means changing both methods in step.
        writer.WriteStartElement("BonuSmart")

        writer.WriteElementString("comune", Comune)
        writer.WriteElementString("indirizzo", Indirizzo)
        writer.WriteElementString("civico", civico)

        ' In Visual Basic a Nothing string equals "", so both an empty and an unset description
        ' are skipped.
        If descrizione <> "" Then
            writer.WriteElementString("descrizione", descrizione)
        End If

        If imgCopertina <> "" Then
            writer.WriteElementString("copertina", imgCopertina)
        End If

        If Latitudine_sessagesimale <> 0 Then
            ' Str always uses a dot as decimal separator and puts a leading space before
            ' non-negative numbers, for example Str(20) gives " 20". Val on the reading side
            ' handles both.
            writer.WriteElementString("lat", Str(Latitudine_sessagesimale))
        End If

        writer.WriteElementString("an", annoCostruzione)
        writer.WriteElementString("tc", Str(tipologiaCostruzione))
        writer.WriteElementString("ti", Str(tipologiaImpianto))
        writer.WriteElementString("tp", Str(tipologiaCombustibile))

        writer.WriteElementString("S1", Str(TipoIntervento))
        writer.WriteElementString("S2", Str(Edificio))
        writer.WriteElementString("S3", Str(Costruzione))
        writer.WriteElementString("S4", Str(Uso))
        writer.WriteElementString("S5", Str(Unita))
        writer.WriteElementString("S6", Str(Isolamento))
        writer.WriteElementString("S7", Str(Sup))
        writer.WriteElementString("S8", Str(Vol))
        writer.WriteElementString("S9", Str(SupAuto))
        writer.WriteElementString("S10", Str(VolAuto))
        writer.WriteElementString("S11", Str(Serramenti))
        writer.WriteElementString("S12", Str(Colore))
        writer.WriteElementString("S13", Str(Schermature))
        writer.WriteElementString("S14", Str(SetPointH))
        writer.WriteElementString("S15", Str(SetPointC))
        writer.WriteElementString("S16", Str(H1_start))
        writer.WriteElementString("S17", Str(H2_start))
        writer.WriteElementString("S18", Str(H1_end))
        writer.WriteElementString("S19", Str(H2_end))
        writer.WriteElementString("S20", Str(C_start))
        writer.WriteElementString("S21", Str(C_end))
        ' CStr gives "True" or "False" for Booleans, which CBool in ReadXml accepts.
        writer.WriteElementString("S22", CStr(RiduzioneH))
        writer.WriteElementString("S23", Str(RiduzioneH_start))
        writer.WriteElementString("S24", Str(RiduzioneH_end))
        writer.WriteElementString("S25", CStr(RiduzioneHC))
        writer.WriteElementString("S27", Str(OreLuci))
        writer.WriteElementString("S28", Str(Luci))
        writer.WriteElementString("S32", Str(OreACS))
        writer.WriteElementString("S33", Str(OreACS1))
        writer.WriteElementString("S34", Str(OreACS2))
        writer.WriteElementString("S35", Str(OreACS3))
        writer.WriteElementString("S36", Str(OreACS4))
        writer.WriteElementString("S37", CStr(Ombre))
        writer.WriteElementString("S38", Str(costocombustibileUnitario))
        writer.WriteElementString("S39", Str(costocombustibileVirtualeUnitario))
        writer.WriteElementString("S40", Str(CostoIntervento))
        writer.WriteElementString("S41", CStr(discomfort))

        ' These two records are optional here and in ReadXml, but the collections that follow are
        ' written unconditionally and must not be Nothing.
        If Not IsNothing(Progettista) Then
            writer.WriteStartElement("prog")
            Progettista.WriteXml(writer)
            writer.WriteEndElement()
        End If

        If Not IsNothing(Committente) Then
            writer.WriteStartElement("com")
            Committente.WriteXml(writer)
            writer.WriteEndElement()
        End If

        docs.WriteXml(writer)
        dispersioni.WriteXml(writer)
        locali.WriteXml(writer)
        strutture.WriteXml(writer)
        generatori.WriteXml(writer)

        writer.WriteEndElement()

        Return
    End Sub

    ''' <summary>
    ''' Returning Nothing is allowed for IXmlSerializable; the layout is defined only by ReadXml and
    ''' WriteXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

#End Region
#End Region

#Region "Impianto"
    ''' <summary>
    ''' True as soon as one generator serves heating; an empty generator list gives False. The two
    ''' functions below apply the same test for cooling and hot water.
    ''' </summary>
    Function haRiscaldamento() As Boolean
        For Each gen In generatori
            If gen.ServeH Then
                Return True
            End If
        Next
        Return False
    End Function
    Function haRaffrescamento() As Boolean
        For Each gen In generatori
            If gen.ServeC Then
                Return True
            End If
        Next
        Return False
    End Function
    Function haACS() As Boolean
        For Each gen In generatori
            If gen.ServeW Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Cronoprogramma PDC"
    ''' <summary>
    ''' True if any generator uses the PDCAcqua generation system; hoGeneratoriAdAria does the same
    ''' for PDCAria.
    ''' </summary>
    Function hoGeneratoriAdAcqua() As Boolean
        For Each gen In generatori
            If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua Then
                Return True
            End If
        Next
        Return False
    End Function

    Function hoGeneratoriAdAria() As Boolean
        For Each gen In generatori
            If gen.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Keys are room names, and rooms with no split units are left out. Dictionary.Add raises
    ''' ArgumentException if two such rooms share a name. The radiator, fan-coil and panel versions
    ''' below follow the same pattern.
    ''' </summary>
    Function listaSplit() As Dictionary(Of String, clSplits)
        Dim lista As New Dictionary(Of String, clSplits)
        For Each locale As clLocale In locali
            If locale.split.Count > 0 Then
                lista.Add(locale.nome, locale.split)
            End If
        Next
        Return lista
    End Function
    ''' <summary>
    ''' Only rooms whose name matches are considered. If several rooms share that name and more than
    ''' one has split units, the second Add raises ArgumentException.
    ''' </summary>
    Function listaSplit(locale As String) As Dictionary(Of String, clSplits)
        Dim lista As New Dictionary(Of String, clSplits)
        For Each loc As clLocale In locali
            If loc.nome <> locale Then
                Continue For
            End If
            If loc.split.Count > 0 Then
                lista.Add(loc.nome, loc.split)
            End If
        Next
        Return lista
    End Function
    Function listaRadiatori() As Dictionary(Of String, clRadiatori)
        Dim lista As New Dictionary(Of String, clRadiatori)
        For Each locale As clLocale In locali
            If locale.radiatori.Count > 0 Then
                lista.Add(locale.nome, locale.radiatori)
            End If
        Next
        Return lista
    End Function
    Function listaRadiatori(locale As String) As Dictionary(Of String, clRadiatori)
        Dim lista As New Dictionary(Of String, clRadiatori)
        For Each loc As clLocale In locali
            If loc.nome <> locale Then
                Continue For
            End If
            If loc.radiatori.Count > 0 Then
                lista.Add(loc.nome, loc.radiatori)
            End If
        Next
        Return lista
    End Function
    Function listaFanCoils() As Dictionary(Of String, clFanCoils)
        Dim lista As New Dictionary(Of String, clFanCoils)
        For Each locale As clLocale In locali
            If locale.fancoil.Count > 0 Then
                lista.Add(locale.nome, locale.fancoil)
            End If
        Next
        Return lista
    End Function
    Function listaFanCoils(locale As String) As Dictionary(Of String, clFanCoils)
        Dim lista As New Dictionary(Of String, clFanCoils)
        For Each loc As clLocale In locali
            If loc.nome <> locale Then
                Continue For
            End If
            If loc.fancoil.Count > 0 Then
                lista.Add(loc.nome, loc.fancoil)
            End If
        Next
        Return lista
    End Function
    Function listaPannelli() As Dictionary(Of String, clPannelli)
        Dim lista As New Dictionary(Of String, clPannelli)
        For Each locale As clLocale In locali
            If locale.pannelli.Count > 0 Then
                lista.Add(locale.nome, locale.pannelli)
            End If
        Next
        Return lista
    End Function
    Function listaPannelli(locale As String) As Dictionary(Of String, clPannelli)
        Dim lista As New Dictionary(Of String, clPannelli)
        For Each loc As clLocale In locali
            If loc.nome <> locale Then
                Continue For
            End If
            If loc.pannelli.Count > 0 Then
                lista.Add(loc.nome, loc.pannelli)
            End If
        Next
        Return lista
    End Function

    ''' <summary>
    ''' True if any room has at least one radiator, panel or fan coil; no rooms gives False.
    ''' </summary>
    Function hoTerminaliAcqua() As Boolean
        For Each locale As clLocale In locali
            If locale.radiatori.Count > 0 OrElse locale.pannelli.Count > 0 OrElse locale.fancoil.Count > 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Looks only at the first room the generator serves, as found by trovaLocale, so a generator
    ''' serving several rooms is judged by the first in locali order. hoFanCoil, hoPannelli and
    ''' hoSplit work the same way.
    ''' </summary>
    Function hoRadiatori(g As clWizardImpianti_Generatore) As Boolean
        Dim locale = trovaLocale(g)
        If locale IsNot Nothing Then
            Return locale.radiatori.Count > 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the first room in locali order whose guid the generator reports as served, or
    ''' Nothing if none match.
    ''' </summary>
    Public Function trovaLocale(gen As clWizardImpianti_Generatore) As clLocale
        For Each locale As clLocale In locali
            If gen.servoIlLocale(locale.guid) Then
                Return locale
            End If
        Next
        Return Nothing
    End Function

    Function hoFanCoil(g As clWizardImpianti_Generatore) As Boolean
        Dim locale = trovaLocale(g)
        If locale IsNot Nothing Then
            Return locale.fancoil.Count > 0
        End If
        Return False
    End Function
    Function hoPannelli(g As clWizardImpianti_Generatore) As Boolean
        Dim locale = trovaLocale(g)
        If locale IsNot Nothing Then
            Return locale.pannelli.Count > 0
        End If
        Return False
    End Function
    Function hoSplit(g As clWizardImpianti_Generatore) As Boolean
        Dim locale = trovaLocale(g)
        If locale IsNot Nothing Then
            Return locale.split.Count > 0
        End If
        Return False
    End Function

#End Region

#Region "Clone Function"

    ''' <summary>
    ''' Deep copy through a binary round trip. Every object reachable from this instance, including
    ''' rooms, structures and generators, must be serializable. Any failure is passed to the
    ''' caller.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        On Error GoTo 0

        Dim ms As New MemoryStream()
        Dim fmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        fmt.Serialize(ms, Me)
        ' The stream is rewound after Serialize, otherwise Deserialize would start reading at its
        ' end.
        ms.Seek(0, SeekOrigin.Begin)
        Clone = CType(fmt.Deserialize(ms), clPDC)
        ms.Close()

    End Function

#End Region

#Region "Calcolo 'Fabbisogno' ACS"
    Public Sub Calcola_ACS(supUtile As Single)

        ' Both are cleared first so that a zero area, or a use with no matching case, leaves a
        ' zero volume.
        pVolACS = 0
        p_vw = 0

        ' Inside this method and Calcola_Qhw_ACS_2014, supUtile is the parameter, not the SupUtile
        ' property (w29), because Visual Basic names are case-insensitive. When it is zero the
        ' volume stays at zero, so the monthly loop sets the monthly arrays to zero.
        If supUtile <> 0 Then Calcola_Qhw_ACS_2014(supUtile)
        pVolACS = p_vw

        ' Together with 1.162, the specific heat of water in Wh per litre and kelvin, this gives
        ' the monthly heat in kWh once divided by 1000.
        diffTeta = 30

        'W001
        p_EtaW_er = 1
        ' With p_EtaW_er at 1, the loss term below is zero, so the distribution efficiency of
        ' 0.926 alone scales the output up.
        p_EtaW_d = 0.926
        Dim mese As Short
        For mese = 0 To 11
            ' February always has 28 days because the year 2010 is used. Example: 100 m²
            ' residential gives 143.37 L/day. For January that is 1.162 × 143.37 × 30 × 31 / 1000
            ' ≈ 154.93. The loss is 154.93 × 0.074/0.926 ≈ 12.38, so the output is about 167.31.
            p_QhW(mese) = 1.162 * p_vw * diffTeta * DateTime.DaysInMonth(2010, mese + 1) / 1000.0#
            p_Ql_w_er(mese) = p_QhW(mese) * ((1.0# - p_EtaW_er) / p_EtaW_er)
            p_Q_w_er_in(mese) = p_QhW(mese) + p_Ql_w_er(mese)
            p_Ql_w_d(mese) = (p_Ql_w_er(mese) + p_QhW(mese)) * ((1.0# - p_EtaW_d) / p_EtaW_d)
            p_Q_gn_w_out(mese) = p_Q_w_er_in(mese) + p_Ql_w_d(mese)
        Next

    End Sub

    ''' <summary>
    ''' On Error Resume Next means a failing statement, for example in the classification helper, is
    ''' skipped and the method continues; p_vw may then stay at zero.
    ''' </summary>
    Private Sub Calcola_Qhw_ACS_2014(supUtile As Single)
        Dim First, Second, Third As Boolean
        Dim cCategoria As String

        On Error Resume Next

        cCategoria = ""

        ' The bands join up almost exactly. The area at each edge gives these volumes: 35 m² gives
        ' 50 L (2.667 × 35 − 43.33 ≈ 50.02), 50 m² gives about 90.02 from both formulas, and 200
        ' m² gives about 250.07. Above 200 m² the volume stays at 250.
        First = (supUtile <= 35) 'Uso residenziale - Appartamento
        Second = ((supUtile > 35) And (supUtile <= 50)) 'Uso residenziale - Appartamento
        Third = ((supUtile > 50) And (supUtile <= 200)) 'Uso residenziale - Appartamento
        Dim C As Archivi.clProgetto.E_CLASSIFICAZIONE = 0
        ' Uso is mapped to a classification code, which the residential test below uses to choose
        ' between the area-based formula and the per-use table.
        C = ClassificazioneE(Uso)

        If TERMOLOG.Archivi.clDati.CLASSIFICAZIONE_E_Residenziale(C, Nothing, True, False) Then

            If First Then
                p_a = 0
                p_b = 50
                cCategoria = "apps1"
            ElseIf Second Then
                p_a = 2.667
                p_b = -43.33
                cCategoria = "apps2"
            ElseIf Third Then
                p_a = 1.067
                p_b = 36.67
                cCategoria = "apps3"
            Else
                p_a = 0
                p_b = 250
                cCategoria = "apps4"
            End If

            p_vw = p_a * supUtile + p_b

        Else

            'COEFFICIENTE Ac prg 3.7
            Select Case Uso
                Case 2
                    p_vw = 0.2 * supUtile

                Case 3
                    ' Choose is 1-based: ACSScelta 0 picks 8, 1 picks 0.2, and any other value
                    ' gives Nothing, which becomes 0. For example, ACSScelta 0 and ACSNumero 10
                    ' give 80.
                    p_vw = Choose(ACSScelta + 1, 8, 0.2) * ACSNumero

                Case 4
                    p_vw = 80 * ACSNumero

                Case 5
                    ' ACSScelta 2 uses 65 per ACSNumero. Otherwise 0 gives zero volume and 1 gives
                    ' 0.2 times the area.
                    If ACSScelta = 2 Then
                        p_vw = 65 * ACSNumero
                    Else
                        p_vw = Choose(ACSScelta + 1, 0, 0.2) * supUtile
                    End If

                Case 6
                    p_vw = 50 * ACSNumero

            End Select


        End If

    End Sub

#End Region
#Region "Shared Function"
    ''' <summary>
    ''' Shared and independent of any instance. Uso 0, 1 and any value outside 0 to 6 all map to
    ''' E_1_1.
    ''' </summary>
    Public Shared Function ClassificazioneE(_valore As Integer) As Archivi.clProgetto.E_CLASSIFICAZIONE
        Select Case _valore
            Case 0
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
            Case 1
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
            Case 2
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_4_2
            Case 3
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_3
            Case 4
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_4_3
            Case 5
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_3
            Case 6
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_6_1
            Case Else
                Return Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
        End Select
    End Function

#End Region

End Class
End Namespace

' Holds the extra data of a property record: cadastral references, floors, owners and other linked
' people, window, glazing and shading choices, blower-door results, thousandths shares and notes.
' It moves that data between the object, a hand-ordered XML element stream and the named fields of
' a TX Text Control document. WriteXml emits child elements in a fixed order, and ReadXml walks
' the same order. Each read step checks reader.Name first, so an element that is absent is skipped
' and its property keeps its current value. Shared helpers convert the enums and the cadastral
' category codes to text and indexes, and Check and GetSubalterni work on the cadastral fields.
Imports RensaTra.Serializzatore
Imports TXTextControl
Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization
''' <summary>
''' Every property also carries a short XmlAttribute or XmlArray name under the DatiAggiuntivi root,
''' which is the form System.Xml.Serialization uses. Renaming one of those strings changes the
''' serialized shape, so XML saved under the old name would no longer bind to the property. The
''' hand-written ReadXml and WriteXml use their own, longer element names.
''' </summary>
<Serializable()> <XmlRoot("DatiAggiuntivi")> Public Class cl_Dati_Aggiuntivi
    Implements ICloneable
#Region "Proprieta"
    ''' <summary>
    ''' The cadastral strings default to an empty string rather than Nothing, so Visura, Check and
    ''' the document field filler can compare and concatenate them without a null test.
    ''' </summary>
    <XmlAttribute("x1")> Public Property Foglio As String = ""
    <XmlAttribute("x2")> Public Property Particella As String = ""
    <XmlAttribute("x3")> Public Property Subalterno As String = ""
    ''' <summary>
    ''' The floor count defaults to 1, and ReadXml turns a parsed 0 back into 1. The floor number is
    ''' text, so a value such as "T" or "-1" is kept exactly as typed.
    ''' </summary>
    <XmlAttribute("x4")> Public Property NPiani As Integer = 1
    <XmlAttribute("x5")> Public Property NPiano As String = "1"
    <XmlAttribute("x6")> Public Property Interno As String = ""
    <XmlAttribute("x7")> Public Property Scala As String = ""
    <XmlAttribute("x8")> Public Property SezAmministrativa As String = ""
    <XmlAttribute("x9")> Public Property SezUrbana As String = ""
    ''' <summary>
    ''' Assigning Nothing to an Integer stores 0, which CategoriaCatastale_DaIndexAStringa maps to
    ''' "A/1". The value is an index in the DaStringaAIndex table, not the code text, and WriteXml
    ''' persists that number.
    ''' </summary>
    <XmlAttribute("x10")> Public Property CategoriaCatastale As Integer = Nothing
    ''' <summary>
    ''' Turns the code text into its index with CategoriaCatastale_DaStringaAIndex and compares it
    ''' with the stored index. For example, "A/3" gives 2 and returns True only when
    ''' CategoriaCatastale is 2. A code that is not in the table gives -1, which never equals a
    ''' stored index of 0 or more.
    ''' </summary>
    Public ReadOnly Property CategoriaCatastaleIs(cat As String) As Boolean
        Get
            Dim valueCat As Integer = cl_Dati_Aggiuntivi.CategoriaCatastale_DaStringaAIndex(cat)
            Return (CategoriaCatastale = valueCat)
        End Get
    End Property
    ''' <summary>
    ''' WriteXml hands this collection the writer only when it holds at least one item. ReadXml
    ''' delegates to the collection's own ReadXml when the current element is named DatiCatastali.
    ''' </summary>
    <XmlArray("x11")> <XmlArrayItem("x")> Public Property DatiCatastaliGraffati As New clCollezioneDatiCatastali
    Public ReadOnly Property Visura As String
        Get
            ' The four parts are joined with dashes, and then a single leading dash and a single
            ' trailing dash are dropped. For example, SezUrbana "", Foglio "12", Particella "345"
            ' and Subalterno "6" give "-12-345-6", which becomes "12-345-6". An empty inner part
            ' keeps a doubled dash, as in "A-12--6". Only one dash is dropped at each end, so an
            ' empty SezUrbana and Foglio give "-345-6".
            Dim s As String = String.Format("{0}-{1}-{2}-{3}", SezUrbana, Foglio, Particella, Subalterno)
            If s.StartsWith("-") Then s = s.Substring(1)
            If s.EndsWith("-") Then s = s.Substring(0, s.Length - 1)
            Return s
        End Get
    End Property
    ''' <summary>
    ''' Thousandths of the whole building and of the lift. The constructor sets both to 1000, so a
    ''' new object has a full share.
    ''' </summary>
    <XmlAttribute("x12")> Public Property Millesimi As Single
    <XmlAttribute("x13")> Public Property MillesimiAscensore As Single
    Public ReadOnly Property QuotaTraporto As Single
        Get
            ' Half of the share is weighted by the general thousandths and half by the lift
            ' thousandths. The sum is computed in Double and then narrowed to Single. For example,
            ' 250 and 100 give 0.5*0.25 + 0.5*0.1 = 0.175. The constructor defaults of 1000 and
            ' 1000 give 1.
            Return CSng(0.5 * Millesimi / 1000 + 0.5 * MillesimiAscensore / 1000)
        End Get
    End Property
    ''' <summary>
    ''' WriteXml writes the blower-door group only when BlowerDoorTest is True. ReadXml looks for
    ''' N50, the date and the technician only after it has read the BlowerDoorTest element.
    ''' </summary>
    <XmlAttribute("x14")> Public Property BlowerDoorTest As Boolean
    <XmlAttribute("x15")> Public Property BlowerDoor_N50 As Single
    ''' <summary>
    ''' The date is persisted as its DateTime.ToBinary value and rebuilt with Date.FromBinary on
    ''' read.
    ''' </summary>
    <XmlAttribute("x16")> Public Property BlowerDoor_Data As Date
    ''' <summary>
    ''' These three flags default to True. A new object, or a stream without their elements,
    ''' therefore counts as subject to IRPEF, part of the bonus work and a capital asset.
    ''' </summary>
    <XmlAttribute("x17")> Public Property SoggettoIRPEF As Boolean = True
    <XmlAttribute("x18")> Public Property InterventoSuperBonus As Boolean = True
    ''' <summary>
    ''' WriteXml writes this count only when it is greater than zero. ReadXml sets it to 0 whenever
    ''' the element is missing, so a zero count round-trips even though it is not written.
    ''' </summary>
    <XmlAttribute("x19")> Public Property Pertinenze As Integer
    <XmlAttribute("x20")> Public Property BeneStrumentale As Boolean = True
    ''' <summary>
    ''' When the stream has no minv or mimp element, ReadXml copies the general Millesimi into these
    ''' two. A new object leaves both at 0 until a read happens.
    ''' </summary>
    <XmlAttribute("x21")> Public Property MillesimiInvolucro As Single
    <XmlAttribute("x22")> Public Property MillesimiImpianti As Single
    ''' <summary>
    ''' The installation years are free text. In the hand-written XML they use element names without
    ''' the _Legge192 suffix, such as AnnoInstallazioneGeneratore_H.
    ''' </summary>
    <XmlAttribute("i1")> Public Property AnnoInstallazioneGeneratore_W_Legge192 As String = ""
    <XmlAttribute("i2")> Public Property AnnoInstallazioneGeneratore_H_Legge192 As String = ""
    <XmlAttribute("i3")> Public Property AnnoInstallazioneImpiantoEnEl_Legge192 As String = ""
    <XmlAttribute("i4")> Public Property AnnoInstallazioneImpiantoEnTer_Legge192 As String = ""
    ''' <summary>
    ''' Three groups, H, C and W, each have two GUID strings and four ID slots. ID_W_2 and ID_W_4
    ''' are strings, while every other slot is an Integer. WriteXml writes three GUIDs, then IDs 1
    ''' and 2 of each group, then three GUID2s, then IDs 3 and 4, and ReadXml expects exactly that
    ''' order.
    ''' </summary>
    <XmlAttribute("i10")> Public Property GUID_H As String
    <XmlAttribute("i11")> Public Property GUID_H2 As String
    <XmlAttribute("i12")> Public Property ID_H_1 As Integer
    <XmlAttribute("i13")> Public Property ID_H_2 As Integer
    <XmlAttribute("i14")> Public Property ID_H_3 As Integer
    <XmlAttribute("i15")> Public Property ID_H_4 As Integer
    <XmlAttribute("i20")> Public Property GUID_C As String
    <XmlAttribute("i21")> Public Property GUID_C2 As String
    <XmlAttribute("i22")> Public Property ID_C_1 As Integer
    <XmlAttribute("i23")> Public Property ID_C_2 As Integer
    <XmlAttribute("i24")> Public Property ID_C_3 As Integer
    <XmlAttribute("i25")> Public Property ID_C_4 As Integer
    <XmlAttribute("i30")> Public Property GUID_W As String
    <XmlAttribute("i31")> Public Property GUID_W2 As String
    <XmlAttribute("i32")> Public Property ID_W_1 As Integer
    <XmlAttribute("i33")> Public Property ID_W_2 As String
    <XmlAttribute("i34")> Public Property ID_W_3 As Integer
    <XmlAttribute("i35")> Public Property ID_W_4 As String
    ''' <summary>
    ''' Links to the administrator, up to four owners, the responsible person and the blower-door
    ''' technician, each as an Id and a GUID. WriteXml writes only the Id members, so the GUID
    ''' members persist only through the attribute-based serialization.
    ''' </summary>
    <XmlAttribute("a1")> Public Property idAmministratore As Integer
    <XmlAttribute("a2")> Public Property GUIDAmministratore As String
    <XmlAttribute("a3")> Public Property IdProprietario As Integer
    <XmlAttribute("a4")> Public Property GUIDProprietario As String
    <XmlAttribute("a5")> Public Property IdProprietario2 As Integer
    <XmlAttribute("a6")> Public Property GUIDProprietario2 As String
    <XmlAttribute("a7")> Public Property IdProprietario3 As Integer
    <XmlAttribute("a8")> Public Property GUIDProprietario3 As String
    <XmlAttribute("a9")> Public Property IdProprietario4 As Integer
    <XmlAttribute("a10")> Public Property GUIDProprietario4 As String
    <XmlAttribute("a11")> Public Property IdResponsabile As Integer
    <XmlAttribute("a12")> Public Property GUIDResponsabile As String
    <XmlAttribute("a13")> Public Property idTecnicoBlower As Integer
    <XmlAttribute("a14")> Public Property GUIDTecnicoBlower As String
    ''' <summary>
    ''' Legno to Altro take the implicit values 0 to 3 and have Description attributes. The members
    ''' numbered 4 to 7 have none, so the description lookups return the member name for them, and
    ''' Telaio_APE_Legge90_DaEnumAString returns an empty string.
    ''' </summary>
    Public Enum E_Telaio_APE_Legge90
        <Description("Legno")> Legno
        <Description("Alluminio")> Alluminio
        <Description("Plastica")> Plastica
        <Description("Altro")> Altro
        ' used by ctrUI.InitForm.vb
        VETRO_METALLICO_SENZA_TAGLIO_TERMICO = 4
        LEGNO_O_PVC = 5
        LEGNO_METALLO = 6
        METALLO_CON_TAGLIO_TERMICO = 7
    End Enum
    ''' <summary>
    ''' Semplice to Altro are 0 to 3 with descriptions. PRIVO_DI_VETRO is 4 and has no description,
    ''' so it falls back to its member name in the description lookups and to an empty string in
    ''' Vetro_APE_Legge90_DaEnumAString.
    ''' </summary>
    Public Enum E_Vetro_APE_Legge90
        <Description("Semplice")> Semplice
        <Description("Doppio")> Doppio
        <Description("Triplo")> Triplo
        <Description("Altro")> Altro
        ' used by ctrUI.InitForm.vb
        PRIVO_DI_VETRO = 4
    End Enum
    ''' <summary>
    ''' The eight described shading types are 0 to 7. The members 8 to 14 have no description and
    ''' behave like the undescribed frame and glass members in the lookup helpers.
    ''' </summary>
    Public Enum E_Ombreggiatura_APE_Legge90
        <Description("Persiane")> Persiane
        <Description("Portelloni")> Portelloni
        <Description("Veneziane")> Veneziane
        <Description("Avvolgibili legno")> Avvolgibili_legno
        <Description("Avvolgibili alluminio")> Avvolgibili_alluminio
        <Description("Avvolgibili PVC")> Avvolgibili_PVC
        <Description("Avvolgibili PVC coibentati")> Avvolgibili_PVC_coibentati
        <Description("Altro")> Altro
        ' used by ctrUI.InitForm.vb
        TENDE_ESTERNE_CON_INTERCAPEDINE_VENTILATA = 8
        TENDE_ESTERNE_NON_A_CONTATTO_CON_VETRO = 9
        TENDE_INTERNE = 10
        TENDE_ESTERNE_A_CONTATTO_CON_VETRI = 11
        TENDE_ESTERNE_A_PARZIALE_OSCURAMENTO = 12
        TENDE_ESTERNE_AD_ELEVATO_OSCURAMENTO = 13
        ASSENTE = 14
    End Enum
    ''' <summary>
    ''' WriteXml writes each enum through Str, and ReadXml reads it back as a number with Val. The
    ''' stored numbers are therefore the contract with saved data, and the enum members must keep
    ''' their values.
    ''' </summary>
    <XmlAttribute("e1")> Public Property Vetro_APE_Legge90 As E_Vetro_APE_Legge90 = E_Vetro_APE_Legge90.Semplice
    ''' <summary>
    ''' This free text is used only when the matching enum is Altro. In that case
    ''' SostituisciCampiDatiAggiuntivi shows it instead of the enum description.
    ''' </summary>
    <XmlAttribute("e2")> Public Property Vetro_ALTRO_APE_Legge90 As String = ""
    <XmlAttribute("e3")> Public Property Ombreggiatura_APE_Legge90 As E_Ombreggiatura_APE_Legge90 = E_Ombreggiatura_APE_Legge90.Persiane
    <XmlAttribute("e4")> Public Property Ombreggiatura_ALTRO_APE_Legge90 As String = ""
    <XmlAttribute("e5")> Public Property Telaio_APE_Legge90 As E_Telaio_APE_Legge90 = E_Telaio_APE_Legge90.Legno
    <XmlAttribute("e6")> Public Property Telaio_ALTRO_APE_Legge90 As String = ""

    <XmlAttribute("e7")> Public Property InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 As String = ""
    <XmlAttribute("e10")> Public Property UsoDatiProgetto As Boolean
    <XmlAttribute("e11")> Public Property NoteFER As String
    <XmlAttribute("e12")> Public Property NoteAPE As String
    <XmlAttribute("e13")> Public Property NoteInvolucro As String
    <XmlAttribute("e14")> Public Property NoteImpianto As String
    ''' <summary>
    ''' WriteXml always emits the ListaSopralluoghi wrapper, even when it is empty. The field filler
    ''' reports "Sì" or "No" depending on whether the collection has any item.
    ''' </summary>
    <XmlArray("e15")> <XmlArrayItem("e")> Public Property Sopralluoghi As New clCollezioneSopralluoghi
    <XmlAttribute("e16")> Public Property NoteGenericheAttestato As String
#End Region


    ''' <summary>
    ''' Resets the text fields to empty strings and the extra owners to 0, so later concatenation
    ''' and comparison never meet Nothing. It then sets full thousandths and no blower-door test. On
    ''' Error Resume Next lets the constructor finish even if one assignment fails.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        Interno = ""
        Scala = ""
        IdProprietario2 = 0
        IdProprietario3 = 0
        IdProprietario4 = 0
        NoteFER = ""
        NoteAPE = ""
        NoteImpianto = ""
        NoteInvolucro = ""
        NoteGenericheAttestato = ""

        ' With 1000 and 1000, QuotaTraporto is 1 for an object that has never been read.
        Millesimi = 1000
        MillesimiAscensore = 1000
        BlowerDoorTest = False
        BlowerDoor_N50 = 0.0F
    End Sub

    ''' <summary>
    ''' Reads a forward-only sequence of child elements and expects the reader to be on the first
    ''' one. Each block consumes its element only when the name matches, which advances the reader
    ''' to the next one. The order must therefore follow WriteXml: an element met later than
    ''' expected is passed over by every block and left unread. On Error Resume Next lets a failed
    ''' conversion leave that property unchanged and carry on. The method does not consume the
    ''' enclosing element.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        If reader.Name = "foglio" Then
            Me.Foglio = reader.ReadElementString("foglio")
        End If

        If reader.Name = "particella" Then
            Me.Particella = reader.ReadElementString("particella")
        End If

        If reader.Name = "subalterno" Then
            Me.Subalterno = reader.ReadElementString("subalterno")
        End If

        If reader.Name = "sezAmministrativa" Then
            Me.SezAmministrativa = reader.ReadElementString("sezAmministrativa")
        End If

        If reader.Name = "sezUrbana" Then
            Me.SezUrbana = reader.ReadElementString("sezUrbana")
        End If


        ' The nested collection reads its own elements from the shared reader. Whatever it
        ' consumes determines where the CategoriaCatastale check below finds the reader.
        If reader.Name = "DatiCatastali" Then
            Me.DatiCatastaliGraffati.ReadXml(reader)
        End If

        If reader.Name = "CategoriaCatastale" Then
            ' Val parses leading numeric text and ignores leading spaces. The " 5" written by Str
            ' reads back as 5, and non-numeric text gives 0, which is index "A/1".
            Me.CategoriaCatastale = Val(reader.ReadElementString("CategoriaCatastale"))
        End If

        If reader.Name = "NPiani" Then
            Me.NPiani = Val(reader.ReadElementString("NPiani"))
        End If
        ' This runs even when NPiani was not in the stream. A zero that comes from bad text, or
        ' from an earlier value, still becomes 1.
        If (Me.NPiani = 0) Then Me.NPiani = 1

        If reader.Name = "NPiano" Then
            Me.NPiano = (reader.ReadElementString("NPiano"))
        End If

        If reader.Name = "Scala" Then
            Me.Scala = (reader.ReadElementString("Scala"))
        End If


        If reader.Name = "Interno" Then
            Me.Interno = (reader.ReadElementString("Interno"))
        End If

        If reader.Name = "AnnoInstallazioneGeneratore_H" Then
            Me.AnnoInstallazioneGeneratore_H_Legge192 = (reader.ReadElementString("AnnoInstallazioneGeneratore_H"))
        End If
        If reader.Name = "AnnoInstallazioneGeneratore_W" Then
            Me.AnnoInstallazioneGeneratore_W_Legge192 = (reader.ReadElementString("AnnoInstallazioneGeneratore_W"))
        End If

        If reader.Name = "AnnoInstallazioneImpiantoEnEl" Then
            Me.AnnoInstallazioneImpiantoEnEl_Legge192 = (reader.ReadElementString("AnnoInstallazioneImpiantoEnEl"))
        End If
        If reader.Name = "AnnoInstallazioneImpiantoEnTer" Then
            Me.AnnoInstallazioneImpiantoEnTer_Legge192 = (reader.ReadElementString("AnnoInstallazioneImpiantoEnTer"))
        End If


        ' From here on, many known elements are consumed and discarded. They only move the reader
        ' past these names when they appear, and their values are not kept in any property.
        If reader.Name = "Interno" Then
            reader.ReadElementString("Interno")
        End If
        If reader.Name = "Legge90_Interno" Then
            reader.ReadElementString("Legge90_Interno")
        End If
        If reader.Name = "Legge90_Identificativo" Then
            reader.ReadElementString("Legge90_Identificativo")
        End If
        If reader.Name = "Legge90_TipologiaEdilizia" Then
            reader.ReadElementString("Legge90_TipologiaEdilizia")
        End If
        If reader.Name = "Legge90_UsoPrevalente" Then
            reader.ReadElementString("Legge90_UsoPrevalente")
        End If
        If reader.Name = "Legge90_UsoPrevalente_ALTRO" Then
            reader.ReadElementString("Legge90_UsoPrevalente_ALTRO")
        End If
        If reader.Name = "Legge90_Proprieta" Then
            reader.ReadElementString("Legge90_Proprieta")
        End If
        If reader.Name = "Legge90_Copertura" Then
            reader.ReadElementString("Legge90_Copertura")
        End If
        If reader.Name = "Legge90_Copertura_ALTRO" Then
            reader.ReadElementString("Legge90_Copertura_ALTRO")
        End If
        If reader.Name = "Legge90_Struttura" Then
            reader.ReadElementString("Legge90_Struttura")
        End If
        If reader.Name = "Legge90_Struttura_ALTRO" Then
            reader.ReadElementString("Legge90_Struttura_ALTRO")
        End If
        If reader.Name = "Legge90_Telaio" Then
            reader.ReadElementString("Legge90_Telaio")
        End If
        If reader.Name = "Legge90_Telaio_ALTRO" Then
            reader.ReadElementString("Legge90_Telaio_ALTRO")
        End If
        If reader.Name = "Legge90_Vetro" Then
            reader.ReadElementString("Legge90_Vetro")
        End If
        If reader.Name = "Legge90_Vetro_ALTRO" Then
            reader.ReadElementString("Legge90_Vetro_ALTRO")
        End If
        If reader.Name = "Legge90_Ombreggiatura" Then
            reader.ReadElementString("Legge90_Ombreggiatura")
        End If
        If reader.Name = "Legge90_Ombreggiatura_ALTRO" Then
            reader.ReadElementString("Legge90_Ombreggiatura_ALTRO")
        End If
        If reader.Name = "Legge90_Telaio_m2" Then
            reader.ReadElementString("Legge90_Telaio_m2")
        End If
        If reader.Name = "Legge90_Vetro_m2" Then
            reader.ReadElementString("Legge90_Vetro_m2")
        End If
        If reader.Name = "Legge90_Ombreggiatura_m2" Then
            reader.ReadElementString("Legge90_Ombreggiatura_m2")
        End If
        If reader.Name = "Legge90_DataRilascioCertificato" Then
            reader.ReadElementString("Legge90_DataRilascioCertificato")
        End If
        If reader.Name = "Legge90_DataScadenzaCertificato" Then
            reader.ReadElementString("Legge90_DataScadenzaCertificato")
        End If
        If reader.Name = "Legge90_NCertificato" Then
            reader.ReadElementString("Legge90_NCertificato")
        End If
        If reader.Name = "Legge90_Ren_SOL" Then
            reader.ReadElementString("Legge90_Ren_SOL")
        End If
        If reader.Name = "Legge90_Ren_PHV" Then
            reader.ReadElementString("Legge90_Ren_PHV")
        End If
        If reader.Name = "Legge90_Ren_EOL" Then
            reader.ReadElementString("Legge90_Ren_EOL")
        End If
        If reader.Name = "Legge90_Ren_BIO" Then
            reader.ReadElementString("Legge90_Ren_BIO")
        End If
        If reader.Name = "Legge90_Ren_ALTRO" Then
            reader.ReadElementString("Legge90_Ren_ALTRO")
        End If
        If reader.Name = "Legge90_Ren_ALTRO_Testo" Then
            reader.ReadElementString("Legge90_Ren_ALTRO_Testo")
        End If
        If reader.Name = "Legge90_NRen_PET" Then
            reader.ReadElementString("Legge90_NRen_PET")
        End If
        If reader.Name = "Legge90_NRen_GAS" Then
            reader.ReadElementString("Legge90_NRen_GAS")
        End If
        If reader.Name = "Legge90_NRen_GPL" Then
            reader.ReadElementString("Legge90_NRen_GPL")
        End If
        If reader.Name = "Legge90_NRen_CAR" Then
            reader.ReadElementString("Legge90_NRen_CAR")
        End If
        If reader.Name = "Legge90_NRen_ELE" Then
            reader.ReadElementString("Legge90_NRen_ELE")
        End If
        If reader.Name = "Legge90_NRen_ALTRO" Then
            reader.ReadElementString("Legge90_NRen_ALTRO")
        End If
        If reader.Name = "Legge90_NRen_ALTRO_Testo" Then
            reader.ReadElementString("Legge90_NRen_ALTRO_Testo")
        End If
        If reader.Name = "Legge90_Legge10_chkImpiantiTecnologiciIdricoSanitari_RequisitiMinimi" Then
            reader.ReadElementString("Legge90_Legge10_chkImpiantiTecnologiciIdricoSanitari_RequisitiMinimi")
        End If
        If reader.Name = "Legge90_Legge10_chkImpiantiIlluminazione_RequisitiMinimi" Then
            reader.ReadElementString("Legge90_Legge10_chkImpiantiIlluminazione_RequisitiMinimi")
        End If
        If reader.Name = "Legge90_Legge10_chkImpiantiVentilazione_RequisitiMinimi" Then
            reader.ReadElementString("Legge90_Legge10_chkImpiantiVentilazione_RequisitiMinimi")
        End If

        ' The number from Val is stored into the enum property. "3" becomes Altro for the frame,
        ' and non-numeric text gives 0, which is Legno.
        If reader.Name = "Telaio_APE_Legge90" Then
            Me.Telaio_APE_Legge90 = Val(reader.ReadElementString("Telaio_APE_Legge90"))
        End If
        If reader.Name = "Telaio_ALTRO_APE_Legge90" Then
            Me.Telaio_ALTRO_APE_Legge90 = reader.ReadElementString("Telaio_ALTRO_APE_Legge90")
        End If

        If reader.Name = "Vetro_APE_Legge90" Then
            Me.Vetro_APE_Legge90 = Val(reader.ReadElementString("Vetro_APE_Legge90"))
        End If
        If reader.Name = "Vetro_ALTRO_APE_Legge90" Then
            Me.Vetro_ALTRO_APE_Legge90 = reader.ReadElementString("Vetro_ALTRO_APE_Legge90")
        End If
        If reader.Name = "Ombreggiatura_APE_Legge90" Then
            Me.Ombreggiatura_APE_Legge90 = Val(reader.ReadElementString("Ombreggiatura_APE_Legge90"))
        End If
        If reader.Name = "Ombreggiatura_ALTRO_APE_Legge90" Then
            Me.Ombreggiatura_ALTRO_APE_Legge90 = reader.ReadElementString("Ombreggiatura_ALTRO_APE_Legge90")
        End If

        If reader.Name = "InfoMiglioramentoPrestazioneEnergetica_APE_Legge90" Then
            Me.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = reader.ReadElementString("InfoMiglioramentoPrestazioneEnergetica_APE_Legge90")
        End If
        If reader.Name = "boolUsoDatiProgettoDisponibili_Legge90" Then
            reader.ReadElementString("boolUsoDatiProgettoDisponibili_Legge90")
        End If

        ' The collection is cleared first, so reading replaces the items instead of appending to
        ' them. An empty list, which WriteXml writes as a single empty element, is fully consumed
        ' by ReadStartElement. The reader then sits on the next element, so the closing-tag test
        ' fails and ReadEndElement is correctly skipped.
        If reader.Name = "ListaSopralluoghi" Then
            Me.Sopralluoghi.Clear()
            reader.ReadStartElement("ListaSopralluoghi")
            ' Each clSopralluogo.ReadXml has to advance past its own Sopralluogo element. The loop
            ' relies on that to move forward and to end.
            While reader.Name = "Sopralluogo"

                Dim objSopralluogo As New clSopralluogo
                objSopralluogo.ReadXml(reader)
                Me.Sopralluoghi.Add(objSopralluogo)
            End While
            If reader.Name = "ListaSopralluoghi" Then reader.ReadEndElement()

        End If
        If reader.Name = "CodiceImpianto" Then
            reader.ReadElementString("CodiceImpianto")
        End If
        If reader.Name = "Targatura" Then
            reader.ReadElementString("Targatura")
        End If

        ' The owner Id is reset before the check, so a stream without this element yields 0 rather
        ' than the previous value. Negative values are clamped to 0. Non-numeric text makes the
        ' implicit string-to-Integer conversion fail, and the 0 stays.
        IdProprietario = 0
        If reader.Name = "IdProprietario" Then
            IdProprietario = reader.ReadElementString("IdProprietario")
        End If
        If IdProprietario < 0 Then
            IdProprietario = 0
        End If
        ' Unlike the owner Ids, these two keep their previous values when their elements are
        ' missing.
        If reader.Name = "IdResponsabile" Then
            Me.IdResponsabile = (reader.ReadElementString("IdResponsabile"))
        End If
        If reader.Name = "idAmministratore" Then
            Me.idAmministratore = (reader.ReadElementString("idAmministratore"))
        End If

        ' The text "True" or "False", as produced when WriteXml passes a Boolean, is converted
        ' back implicitly. Other text fails the conversion and leaves the flag unchanged.
        If reader.Name = "UsoDatiProgetto" Then
            Me.UsoDatiProgetto = reader.ReadElementString("UsoDatiProgetto")
        End If
        If reader.Name = "APE_Esiste" Then
            reader.ReadElementString("APE_Esiste")
        End If
        If reader.Name = "Ape_Anno" Then
            reader.ReadElementString("Ape_Anno")
        End If
        If reader.Name = "Ape_Istat" Then
            reader.ReadElementString("Ape_Istat")
        End If
        If reader.Name = "Ape_Numero" Then
            reader.ReadElementString("Ape_Numero")
        End If
        If reader.Name = "SopralluogoPossibile" Then
            reader.ReadElementString("SopralluogoPossibile")
        End If
        ' The extra owners follow the same reset-then-clamp rule as IdProprietario. Missing or
        ' negative values end as 0.
        IdProprietario2 = 0
        IdProprietario3 = 0
        IdProprietario4 = 0
        If reader.Name = "IdProprietario2" Then
            IdProprietario2 = reader.ReadElementString("IdProprietario2")
        End If
        If reader.Name = "IdProprietario3" Then
            IdProprietario3 = reader.ReadElementString("IdProprietario3")
        End If
        If reader.Name = "IdProprietario4" Then
            IdProprietario4 = reader.ReadElementString("IdProprietario4")
        End If
        If IdProprietario2 < 0 Then
            IdProprietario2 = 0
        End If
        If IdProprietario3 < 0 Then
            IdProprietario3 = 0
        End If
        If IdProprietario4 < 0 Then
            IdProprietario4 = 0
        End If
        If reader.Name = "NoteAPE" Then
            Me.NoteAPE = reader.ReadElementString("NoteAPE")
        End If
        If reader.Name = "NoteFER" Then
            Me.NoteFER = reader.ReadElementString("NoteFER")
        End If
        If reader.Name = "NoteImpianto" Then
            Me.NoteImpianto = reader.ReadElementString("NoteImpianto")
        End If
        If reader.Name = "NoteInvolucro" Then
            Me.NoteInvolucro = reader.ReadElementString("NoteInvolucro")
        End If
        If reader.Name = "NoteGenericheAttestato" Then
            Me.NoteGenericheAttestato = reader.ReadElementString("NoteGenericheAttestato")
        End If


        ' The GUID and ID blocks mirror the write order exactly. The integer slots take the
        ' element text through implicit conversion, and ID_W_2 and ID_W_4 take it as plain
        ' strings.
        If reader.Name = "GUID_H" Then
            Me.GUID_H = reader.ReadElementString("GUID_H")
        End If
        If reader.Name = "GUID_C" Then
            Me.GUID_C = reader.ReadElementString("GUID_C")
        End If
        If reader.Name = "GUID_W" Then
            Me.GUID_W = reader.ReadElementString("GUID_W")
        End If

        If reader.Name = "ID_H_1" Then
            Me.ID_H_1 = reader.ReadElementString("ID_H_1")
        End If
        If reader.Name = "ID_H_2" Then
            Me.ID_H_2 = reader.ReadElementString("ID_H_2")
        End If
        If reader.Name = "ID_C_1" Then
            Me.ID_C_1 = reader.ReadElementString("ID_C_1")
        End If
        If reader.Name = "ID_C_2" Then
            Me.ID_C_2 = reader.ReadElementString("ID_C_2")
        End If
        If reader.Name = "ID_W_1" Then
            Me.ID_W_1 = reader.ReadElementString("ID_W_1")
        End If
        If reader.Name = "ID_W_2" Then
            Me.ID_W_2 = reader.ReadElementString("ID_W_2")
        End If

        If reader.Name = "GUID_H2" Then
            Me.GUID_H2 = reader.ReadElementString("GUID_H2")
        End If
        If reader.Name = "GUID_C2" Then
            Me.GUID_C2 = reader.ReadElementString("GUID_C2")
        End If
        If reader.Name = "GUID_W2" Then
            Me.GUID_W2 = reader.ReadElementString("GUID_W2")
        End If

        If reader.Name = "ID_H_3" Then
            Me.ID_H_3 = reader.ReadElementString("ID_H_3")
        End If
        If reader.Name = "ID_H_4" Then
            Me.ID_H_4 = reader.ReadElementString("ID_H_4")
        End If
        If reader.Name = "ID_C_3" Then
            Me.ID_C_3 = reader.ReadElementString("ID_C_3")
        End If
        If reader.Name = "ID_C_4" Then
            Me.ID_C_4 = reader.ReadElementString("ID_C_4")
        End If
        If reader.Name = "ID_W_3" Then
            Me.ID_W_3 = reader.ReadElementString("ID_W_3")
        End If
        If reader.Name = "ID_W_4" Then
            Me.ID_W_4 = reader.ReadElementString("ID_W_4")
        End If

        ' The lift thousandths are read unconditionally right after the general ones, because
        ' WriteXml always writes the two elements next to each other.
        If reader.Name = "Millesimi" Then
            Me.Millesimi = Val(reader.ReadElementString("Millesimi"))
            Me.MillesimiAscensore = Val(reader.ReadElementString("MillesimiAscensore"))
        End If

        ' The nested checks match WriteXml: N50 is there only when it was above zero, and the
        ' technician only when the Id was above zero. A stream without BlowerDoorTest leaves all
        ' four blower-door properties as they were.
        If reader.Name = "BlowerDoorTest" Then
            Me.BlowerDoorTest = reader.ReadElementString("BlowerDoorTest")
            If reader.Name = "BlowerDoor_N50" Then
                Me.BlowerDoor_N50 = Val(reader.ReadElementString("BlowerDoor_N50"))
            End If

            If reader.Name = "BlowerDoor_Data" Then
                ' The text is the Long from ToBinary. Val turns it into a number, and FromBinary
                ' rebuilds the date and its kind from it.
                Me.BlowerDoor_Data = (Date.FromBinary(Val(reader.ReadElementString("BlowerDoor_Data"))))
            End If
            If reader.Name = "idTecnicoBlower" Then
                Me.idTecnicoBlower = (reader.ReadElementString("idTecnicoBlower"))

            End If

        End If
        If reader.Name = "IRPEF" Then
            Me.SoggettoIRPEF = reader.ReadElementString("IRPEF")

        End If
        If reader.Name = "SuperBonus" Then
            Me.InterventoSuperBonus = reader.ReadElementString("SuperBonus")
        End If
        ' The Else branch resets the count, because WriteXml leaves the element out when the count
        ' is 0.
        If reader.Name = "Pertinenze" Then
            Me.Pertinenze = reader.ReadElementString("Pertinenze")
        Else
            Me.Pertinenze = 0
        End If
        If reader.Name = "Strumentale" Then
            Me.BeneStrumentale = reader.ReadElementString("Strumentale")
        End If
        ' The ReadElementString overload without a name reads whichever element is current, and
        ' the name has already been checked. The fallback copies the Millesimi just read, so a
        ' stream with Millesimi 250 and no minv gives MillesimiInvolucro 250.
        If reader.Name = "minv" Then
            Me.MillesimiInvolucro = Val(reader.ReadElementString())
        Else
            Me.MillesimiInvolucro = Me.Millesimi
        End If
        If reader.Name = "mimp" Then
            Me.MillesimiImpianti = Val(reader.ReadElementString())
        Else
            Me.MillesimiImpianti = Me.Millesimi
        End If
    End Sub
    ''' <summary>
    ''' Delegates to Serializzatore.Clone, passing this object and its exact type, and returns
    ''' whatever that helper produces as Object. Callers must cast the result back to
    ''' cl_Dati_Aggiuntivi.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_Dati_Aggiuntivi))
    End Function

    ''' <summary>
    ''' Writes child elements only, with no wrapper, in the order ReadXml walks. Adding an element
    ''' means placing its read block at the same position in ReadXml. On Error Resume Next lets one
    ''' failed write skip that element and continue with the next.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteElementString("foglio", Foglio)
        writer.WriteElementString("particella", Particella)
        writer.WriteElementString("subalterno", Subalterno)

        writer.WriteElementString("sezAmministrativa", Me.SezAmministrativa)
        writer.WriteElementString("sezUrbana", Me.SezUrbana)

        If (Me.DatiCatastaliGraffati.Count > 0) Then
            Me.DatiCatastaliGraffati.WriteXml(writer)

        End If
        ' Str puts a leading space before a non-negative number, so index 5 is written as " 5".
        ' ReadXml uses Val, which skips that space.
        writer.WriteElementString("CategoriaCatastale", Str(Me.CategoriaCatastale))

        writer.WriteElementString("NPiani", Str(Me.NPiani))
        writer.WriteElementString("NPiano", Me.NPiano)
        writer.WriteElementString("Scala", Me.Scala)
        writer.WriteElementString("Interno", Me.Interno)
        writer.WriteElementString("AnnoInstallazioneGeneratore_H", Me.AnnoInstallazioneGeneratore_H_Legge192)
        writer.WriteElementString("AnnoInstallazioneGeneratore_W", Me.AnnoInstallazioneGeneratore_W_Legge192)

        writer.WriteElementString("AnnoInstallazioneImpiantoEnEl", Me.AnnoInstallazioneImpiantoEnEl_Legge192)
        writer.WriteElementString("AnnoInstallazioneImpiantoEnTer", Me.AnnoInstallazioneImpiantoEnTer_Legge192)

        writer.WriteElementString("Telaio_APE_Legge90", Str(Me.Telaio_APE_Legge90))
        writer.WriteElementString("Telaio_ALTRO_APE_Legge90", Me.Telaio_ALTRO_APE_Legge90)

        writer.WriteElementString("Vetro_APE_Legge90", Str(Me.Vetro_APE_Legge90))
        writer.WriteElementString("Vetro_ALTRO_APE_Legge90", Me.Vetro_ALTRO_APE_Legge90)

        writer.WriteElementString("Ombreggiatura_APE_Legge90", Str(Me.Ombreggiatura_APE_Legge90))
        writer.WriteElementString("Ombreggiatura_ALTRO_APE_Legge90", Me.Ombreggiatura_ALTRO_APE_Legge90)

        writer.WriteElementString("InfoMiglioramentoPrestazioneEnergetica_APE_Legge90", Me.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90)

        ' The list wrapper is written unconditionally. ReadXml handles the empty form, where start
        ' and end collapse into a single empty element.
        writer.WriteStartElement("ListaSopralluoghi")
        For I As Integer = 0 To Me.Sopralluoghi.Count - 1
            Me.Sopralluoghi.Item(I).WriteXml(writer)
        Next
        writer.WriteEndElement()


        ' The Integer values are converted to their decimal text for WriteElementString. ReadXml
        ' converts that text back implicitly.
        writer.WriteElementString("IdProprietario", Me.IdProprietario)
        writer.WriteElementString("IdResponsabile", Me.IdResponsabile)
        writer.WriteElementString("idAmministratore", Me.idAmministratore)

        writer.WriteElementString("UsoDatiProgetto", Me.UsoDatiProgetto)

        writer.WriteElementString("IdProprietario2", Me.IdProprietario2)
        writer.WriteElementString("IdProprietario3", Me.IdProprietario3)
        writer.WriteElementString("IdProprietario4", Me.IdProprietario4)

        writer.WriteElementString("NoteAPE", Me.NoteAPE)
        writer.WriteElementString("NoteFER", Me.NoteFER)
        writer.WriteElementString("NoteImpianto", Me.NoteImpianto)
        writer.WriteElementString("NoteInvolucro", Me.NoteInvolucro)
        writer.WriteElementString("NoteGenericheAttestato", Me.NoteGenericheAttestato)

        writer.WriteElementString("GUID_H", Me.GUID_H)
        writer.WriteElementString("GUID_C", Me.GUID_C)
        writer.WriteElementString("GUID_W", Me.GUID_W)

        writer.WriteElementString("ID_H_1", Me.ID_H_1)
        writer.WriteElementString("ID_H_2", Me.ID_H_2)
        writer.WriteElementString("ID_C_1", Me.ID_C_1)
        writer.WriteElementString("ID_C_2", Me.ID_C_2)
        writer.WriteElementString("ID_W_1", Me.ID_W_1)
        writer.WriteElementString("ID_W_2", Me.ID_W_2)

        writer.WriteElementString("GUID_H2", Me.GUID_H2)
        writer.WriteElementString("GUID_C2", Me.GUID_C2)
        writer.WriteElementString("GUID_W2", Me.GUID_W2)

        writer.WriteElementString("ID_H_3", Me.ID_H_3)
        writer.WriteElementString("ID_H_4", Me.ID_H_4)
        writer.WriteElementString("ID_C_3", Me.ID_C_3)
        writer.WriteElementString("ID_C_4", Me.ID_C_4)
        writer.WriteElementString("ID_W_3", Me.ID_W_3)
        writer.WriteElementString("ID_W_4", Me.ID_W_4)

        ' These two must stay adjacent and in this order, because ReadXml reads MillesimiAscensore
        ' straight after Millesimi without checking its name.
        writer.WriteElementString("Millesimi", Str(Me.Millesimi))
        writer.WriteElementString("MillesimiAscensore", Str(Me.MillesimiAscensore))

        If Me.BlowerDoorTest = True Then
            writer.WriteElementString("BlowerDoorTest", Me.BlowerDoorTest)
            If (Me.BlowerDoor_N50 > 0.0F) Then
                writer.WriteElementString("BlowerDoor_N50", Str(Me.BlowerDoor_N50))
            End If
            ' The date is stored as the text of its ToBinary Long, which keeps both the ticks and
            ' the DateTime kind for FromBinary.
            writer.WriteElementString("BlowerDoor_Data", Me.BlowerDoor_Data.ToBinary())
            If (Me.idTecnicoBlower > 0) Then
                writer.WriteElementString("idTecnicoBlower", Me.idTecnicoBlower)
            End If

        End If
        writer.WriteElementString("IRPEF", Me.SoggettoIRPEF)
        writer.WriteElementString("SuperBonus", Me.InterventoSuperBonus)
        ' Zero is left out on purpose, and ReadXml treats a missing element as 0.
        If (Me.Pertinenze > 0) Then
            writer.WriteElementString("Pertinenze", Me.Pertinenze)
        End If

        writer.WriteElementString("Strumentale", Me.BeneStrumentale)
        ' Always written, so on read the fallback to Millesimi applies only to streams that lack
        ' these elements.
        writer.WriteElementString("minv", Str(Me.MillesimiInvolucro))
        writer.WriteElementString("mimp", Str(Me.MillesimiImpianti))


    End Sub

    ''' <summary>
    ''' Walks every application field of the TX Text Control document and matches the first field
    ''' parameter against the keys below. Both sides are upper-cased, so the match ignores case. A
    ''' field whose parameter matches no key keeps its text. On Error Resume Next keeps one failing
    ''' field from stopping the loop.
    ''' </summary>
    Sub SostituisciCampiDatiAggiuntivi(ByVal txText As TXTextControl.TextControl)
        On Error Resume Next

        For Each fam As TXTextControl.ApplicationField In txText.ApplicationFields

            Select Case fam.Parameters(0).ToUpper
                Case ("Foglio").ToUpper
                    fam.Text = Me.Foglio
                Case ("Particella").ToUpper
                    fam.Text = Me.Particella
                Case ("Subalterno").ToUpper
                    fam.Text = Me.Subalterno
                Case ("SezAmministrativa").ToUpper
                    fam.Text = Me.SezAmministrativa
                Case ("SezUrbana").ToUpper
                    fam.Text = Me.SezUrbana
                ' Builds one combined reference. For example, Foglio "12", Particella "345" and
                ' Subalterno "6" give "Foglio: 12 Particella: 345 Subalterno: 6", and empty parts
                ' still keep their labels.
                Case ("RifCatasto").ToUpper
                    fam.Text = "Foglio: " & Me.Foglio & " Particella: " & Me.Particella & " Subalterno: " & Me.Subalterno
                Case ("categoriaCatastaleSoloCodice").ToUpper
                    ' Passes the stored index, not the code text, to
                    ' clDati.CategoriaCatastaleDaIndex_SoloCodice.
                    fam.Text = clDati.CategoriaCatastaleDaIndex_SoloCodice(Me.CategoriaCatastale)
                Case ("nPiani").ToUpper
                    fam.Text = Me.NPiani
                Case ("nPiano").ToUpper
                    ' An empty floor or unit number is shown as "-", so the document field never
                    ' ends up blank.
                    If Me.NPiano <> "" Then fam.Text = Me.NPiano Else fam.Text = "-"
                Case ("Interno").ToUpper
                    If Me.Interno <> "" Then fam.Text = Me.Interno Else fam.Text = "-"

                Case ("Legge90_EseguitoAlmenoUnSopralluogo").ToUpper
                    fam.Text = IIf(Me.Sopralluoghi.Count > 0, "Sì", "No")

                ' For the frame, glass and shading fields, Altro shows the user's free text. Any
                ' other value shows its Description attribute, and the undescribed members show
                ' their member name, such as LEGNO_O_PVC.
                Case ("Legge90_Telaio").ToUpper
                    If Me.Telaio_APE_Legge90 = E_Telaio_APE_Legge90.Altro Then
                        fam.Text = Me.Telaio_ALTRO_APE_Legge90
                    Else
                        fam.Text = E_Telaio_APE_Legge90_GetDescriptionFromEnum(Me.Telaio_APE_Legge90)
                    End If
                Case ("Legge90_Vetro").ToUpper
                    If Me.Vetro_APE_Legge90 = E_Vetro_APE_Legge90.Altro Then
                        fam.Text = Me.Vetro_ALTRO_APE_Legge90
                    Else
                        fam.Text = E_Vetro_APE_Legge90_GetDescriptionFromEnum(Me.Vetro_APE_Legge90)
                    End If
                Case ("Legge90_Ombreggiatura").ToUpper
                    If Me.Ombreggiatura_APE_Legge90 = E_Ombreggiatura_APE_Legge90.Altro Then
                        fam.Text = Me.Ombreggiatura_ALTRO_APE_Legge90
                    Else
                        fam.Text = E_Ombreggiatura_APE_Legge90_GetDescriptionFromEnum(Me.Ombreggiatura_APE_Legge90)
                    End If
                Case ("Legge90_InfoMiglioramentoPrestazioneEnergetica").ToUpper
                    fam.Text = Me.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Maps the described values to localized resource text, so the result depends on the UI
    ''' culture. Values 4 and above fall to Case Else and give an empty string. The
    ''' GetEnumFromDescription functions take this same resource text back.
    ''' </summary>
    Public Shared Function Telaio_APE_Legge90_DaEnumAString(ByVal value As E_Telaio_APE_Legge90) As String
        On Error Resume Next
        Select Case value
            Case E_Telaio_APE_Legge90.Legno
                Return My.Resources.Legno
            Case E_Telaio_APE_Legge90.Alluminio
                Return My.Resources.Alluminio
            Case E_Telaio_APE_Legge90.Plastica
                Return My.Resources.Plastica
            Case E_Telaio_APE_Legge90.Altro
                Return My.Resources.Altro
            Case Else
                Return String.Empty
        End Select
    End Function
    Public Shared Function Vetro_APE_Legge90_DaEnumAString(ByVal value As E_Vetro_APE_Legge90) As String
        On Error Resume Next
        Select Case value
            Case E_Vetro_APE_Legge90.Semplice
                Return My.Resources.Semplice
            Case E_Vetro_APE_Legge90.Doppio
                Return My.Resources.Doppio
            Case E_Vetro_APE_Legge90.Triplo
                Return My.Resources.Triplo
            Case E_Vetro_APE_Legge90.Altro
                Return My.Resources.Altro
            Case Else
                Return String.Empty
        End Select
    End Function
    Public Shared Function Ombreggiatura_APE_Legge90_DaEnumAString(ByVal value As E_Ombreggiatura_APE_Legge90) As String
        On Error Resume Next
        Select Case value
            Case E_Ombreggiatura_APE_Legge90.Persiane
                Return My.Resources.Persiane
            Case E_Ombreggiatura_APE_Legge90.Portelloni
                Return My.Resources.Portelloni
            Case E_Ombreggiatura_APE_Legge90.Veneziane
                Return My.Resources.Veneziane
            Case E_Ombreggiatura_APE_Legge90.Avvolgibili_legno
                Return My.Resources.Avvolgibili_legno
            Case E_Ombreggiatura_APE_Legge90.Avvolgibili_alluminio
                Return My.Resources.Avvolgibili_alluminio
            Case E_Ombreggiatura_APE_Legge90.Avvolgibili_PVC
                Return My.Resources.Avvolgibili_PVC
            Case E_Ombreggiatura_APE_Legge90.Avvolgibili_PVC_coibentati
                Return My.Resources.Avvolgibili_PVC_coibentati
            Case E_Ombreggiatura_APE_Legge90.Altro
                Return My.Resources.Altro
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Finds the enum field by member name and returns its first Description, or the member name if
    ''' the field has none. A numeric value that names no member has no field, so the attribute
    ''' lookup fails; this version has no On Error handler and lets that error reach the caller.
    ''' </summary>
    Public Shared Function GetEnumDescription(ByVal EnumConstant As [Enum]) As String
        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If attr.Length > 0 Then Return attr(0).Description
        Return EnumConstant.ToString()
    End Function
    ''' <summary>
    ''' Matches the text against the localized resource strings, not the Description attributes, so
    ''' it inverts Telaio_APE_Legge90_DaEnumAString. When no string matches, the function result is
    ''' never assigned and keeps its default of 0, which is Legno.
    ''' </summary>
    Public Shared Function E_Telaio_APE_Legge90_GetEnumFromDescription(ByVal DescriptionConstant As String) As cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90
        On Error Resume Next
        Select Case DescriptionConstant
            Case My.Resources.Legno
                E_Telaio_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.Legno
            Case My.Resources.Alluminio
                E_Telaio_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.Alluminio
            Case My.Resources.Plastica
                E_Telaio_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.Plastica
            Case My.Resources.Altro
                E_Telaio_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.Altro
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' The reverse of Ombreggiatura_APE_Legge90_DaEnumAString. Text that matches no resource string
    ''' leaves the default of 0, so it comes back as Persiane.
    ''' </summary>
    Public Shared Function E_Ombreggiatura_APE_Legge90_GetEnumFromDescription(ByVal DescriptionConstant As String) As cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90
        On Error Resume Next
        Select Case DescriptionConstant
            Case My.Resources.Persiane
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Persiane
            Case My.Resources.Portelloni
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Portelloni
            Case My.Resources.Veneziane
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Veneziane
            Case My.Resources.Avvolgibili_legno
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Avvolgibili_legno
            Case My.Resources.Avvolgibili_alluminio
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Avvolgibili_alluminio
            Case My.Resources.Avvolgibili_PVC
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Avvolgibili_PVC
            Case My.Resources.Avvolgibili_PVC_coibentati
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Avvolgibili_PVC_coibentati
            Case My.Resources.Altro
                E_Ombreggiatura_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.Altro
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' The reverse of Vetro_APE_Legge90_DaEnumAString. Text that matches no resource string leaves
    ''' the default of 0, so it comes back as Semplice.
    ''' </summary>
    Public Shared Function E_Vetro_APE_Legge90_GetEnumFromDescription(ByVal DescriptionConstant As String) As cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90
        On Error Resume Next
        Select Case DescriptionConstant
            Case My.Resources.Semplice
                E_Vetro_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.Semplice
            Case My.Resources.Doppio
                E_Vetro_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.Doppio
            Case My.Resources.Triplo
                E_Vetro_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.Triplo
            Case My.Resources.Altro
                E_Vetro_APE_Legge90_GetEnumFromDescription = cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.Altro
            Case Else
        End Select
    End Function


    ''' <summary>
    ''' A typed copy of GetEnumDescription, run under On Error Resume Next.
    ''' SostituisciCampiDatiAggiuntivi uses it, so its output is the text that appears in the
    ''' generated document.
    ''' </summary>
    Public Shared Function E_Telaio_APE_Legge90_GetDescriptionFromEnum(ByVal EnumConstant As cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90) As String
        On Error Resume Next
        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If attr.Length > 0 Then
            E_Telaio_APE_Legge90_GetDescriptionFromEnum = attr(0).Description
        Else
            E_Telaio_APE_Legge90_GetDescriptionFromEnum = EnumConstant.ToString()
        End If
    End Function

    Public Shared Function E_Ombreggiatura_APE_Legge90_GetDescriptionFromEnum(ByVal EnumConstant As cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90) As String
        On Error Resume Next
        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If attr.Length > 0 Then
            E_Ombreggiatura_APE_Legge90_GetDescriptionFromEnum = attr(0).Description
        Else
            E_Ombreggiatura_APE_Legge90_GetDescriptionFromEnum = EnumConstant.ToString()
        End If
    End Function

    Public Shared Function E_Vetro_APE_Legge90_GetDescriptionFromEnum(ByVal EnumConstant As cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90) As String
        On Error Resume Next
        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If attr.Length > 0 Then
            E_Vetro_APE_Legge90_GetDescriptionFromEnum = attr(0).Description
        Else
            E_Vetro_APE_Legge90_GetDescriptionFromEnum = EnumConstant.ToString()
        End If
    End Function


    ''' <summary>
    ''' Returns a long code-plus-description sentence for a category index. Any index that no Case
    ''' lists, including anything above 50, leaves the function result unassigned, and the caller
    ''' gets Nothing rather than an empty string.
    ''' </summary>
    Public Shared Function CategoriaCatastale_DaIndexAStringaCILAS(ByVal indexCC As Integer) As String
        On Error Resume Next
        Select Case indexCC
            Case 0
                CategoriaCatastale_DaIndexAStringaCILAS = "A/1 Abitazione di tipo signorile. "
            Case 1
                CategoriaCatastale_DaIndexAStringaCILAS = "A/2 Abitazione di tipo civile. "
            Case 2
                CategoriaCatastale_DaIndexAStringaCILAS = "A/3 Abitazioni di tipo economico"
            Case 3
                CategoriaCatastale_DaIndexAStringaCILAS = "A/4 Abitazioni di tipo popolari"
            Case 4
                CategoriaCatastale_DaIndexAStringaCILAS = "A/5 Abitazioni di tipo ultrapopolare"
            Case 5
                CategoriaCatastale_DaIndexAStringaCILAS = "A/6 Abitazione di tipo rurale"
            Case 6
                CategoriaCatastale_DaIndexAStringaCILAS = "A/7 Abitazione in villini"
            Case 7
                CategoriaCatastale_DaIndexAStringaCILAS = "A/8 Abitazione in villa"
            Case 8
                CategoriaCatastale_DaIndexAStringaCILAS = "A/9 Castelli, palazzi di eminenti pregi artistici o storici"
            Case 9
                CategoriaCatastale_DaIndexAStringaCILAS = "A/10 Uffici e studi privati"
            Case 10
                CategoriaCatastale_DaIndexAStringaCILAS = "A/11 Abitazioni o alloggi tipici dei luoghi"
            Case 12
                CategoriaCatastale_DaIndexAStringaCILAS = "B/2 Case di cura e ospedali senza fine di lucro "
            Case 13
                CategoriaCatastale_DaIndexAStringaCILAS = "B/3 Prigioni e riformatori"
            Case 14
                CategoriaCatastale_DaIndexAStringaCILAS = "B/4 Uffici Pubblici"
            Case 15
                CategoriaCatastale_DaIndexAStringaCILAS = "B/5 Scuole e laboratori scientifici"
            Case 16
                CategoriaCatastale_DaIndexAStringaCILAS = "B/6 Biblioteche, pinacoteche, musei, gallerie, accademie che non hanno sede In edifici della categoria"
            Case 17
                CategoriaCatastale_DaIndexAStringaCILAS = "B/7 Cappelle ed oratori non destinati all'esercizio pubblico del culto"
            Case 18
                CategoriaCatastale_DaIndexAStringaCILAS = "B/8 Magazzini sotterranei per depositi di derrate"
            Case 19
                CategoriaCatastale_DaIndexAStringaCILAS = "C/1 Negozi e Botteghe "
            Case 20
                CategoriaCatastale_DaIndexAStringaCILAS = "C/2 Magazzini e locali di Deposito "
            Case 21
                CategoriaCatastale_DaIndexAStringaCILAS = "C/3 Laboratori per arti e mestieri"
            Case 22
                CategoriaCatastale_DaIndexAStringaCILAS = "C/4 Fabbricati e locali per esercizi sportivi (senza fine di lucro) "
            Case 23
                CategoriaCatastale_DaIndexAStringaCILAS = "C/5 Stabilimenti balneari e di acque curative (senza fine di lucro)"
            Case 24
                CategoriaCatastale_DaIndexAStringaCILAS = "C/6 Stalle, scuderie, rimesse, autorimesse"
            Case 25
                CategoriaCatastale_DaIndexAStringaCILAS = "C/7 Tettoie chiuse od aperte"
            Case 26
                CategoriaCatastale_DaIndexAStringaCILAS = "D/1 Opifici"
            Case 28
                CategoriaCatastale_DaIndexAStringaCILAS = "D/2 Alberghi e pensioni (con fine di lucro)"
            Case 29
                CategoriaCatastale_DaIndexAStringaCILAS = "D/3 Teatri, cinematografi, sale per concerti e spettacoli e simili (con fine di lucro)"
            Case 30
                CategoriaCatastale_DaIndexAStringaCILAS = "D/4 Case di cura ed ospedali (con fine di lucro) "
            Case 31
                CategoriaCatastale_DaIndexAStringaCILAS = "D/5 Istituto di credito, cambio e assicurazione (con fine di lucro)"
            Case 32
                CategoriaCatastale_DaIndexAStringaCILAS = "D/6 Fabbricati e locali per esercizi sportivi (con fine di lucro)"
            Case 33
                CategoriaCatastale_DaIndexAStringaCILAS = "D/7 Fabbricati costruiti o adattati per le speciali esigenze di un'attività industriale e non suscettibili di destinazione diversa senza radicali trasformazioni"
            Case 34
                CategoriaCatastale_DaIndexAStringaCILAS = "D/8 Fabbricati costruiti o adattati per le speciali esigenze di un'attività commerciale e non suscettibili di destinazione diversa senza radicali trasformazioni"
            Case 35
                CategoriaCatastale_DaIndexAStringaCILAS = "D/9 Edifici galleggianti o sospesi assicurati a punti fissi del suolo, ponti privati soggetti a pedaggio"
            Case 36
                CategoriaCatastale_DaIndexAStringaCILAS = "D/10 Fabbricati per funzioni produttive connesse alle attività agricole"
            Case 37
                CategoriaCatastale_DaIndexAStringaCILAS = "E/1 Stazioni per servizi di trasporto, terrestri, marittimi ed aerei"
            Case 38
                CategoriaCatastale_DaIndexAStringaCILAS = "E/2 Ponti comunali e provinciali soggetti a pedaggio"
            Case 39
                CategoriaCatastale_DaIndexAStringaCILAS = "E/3 Costruzioni e fabbricati per speciali esigenze pubbliche"
            Case 40
                CategoriaCatastale_DaIndexAStringaCILAS = "E/4 Recinti chiusi per speciali esigenze pubbliche"
            Case 41
                CategoriaCatastale_DaIndexAStringaCILAS = "E/5 Fabbricati costituenti fortificazioni e loro dipendenze"
            Case 42
                CategoriaCatastale_DaIndexAStringaCILAS = "E/6 Fari, semafori, torri per rendere d'uso pubblico l’orologio comunale"
            Case 43
                CategoriaCatastale_DaIndexAStringaCILAS = "E/7 Fabbricati destinati all'esercizio pubblico dei culti"
            Case 44
                CategoriaCatastale_DaIndexAStringaCILAS = "E/8 Fabbricati e costruzioni nei cimiteri, esclusi i colombari, i sepolcri e le tombe di famiglia"
            Case 45
                CategoriaCatastale_DaIndexAStringaCILAS = "E/9 Edifici a destinazione particolare non compresi nelle categorie precedenti del gruppo E"
            Case 46
                CategoriaCatastale_DaIndexAStringaCILAS = "F/1 Area urbana"
            Case 47
                CategoriaCatastale_DaIndexAStringaCILAS = "F/2 Unità collabenti"
            Case 48
                CategoriaCatastale_DaIndexAStringaCILAS = "F/3 Unità in corso di costruzione"
            Case 49
                CategoriaCatastale_DaIndexAStringaCILAS = "F/4 Unità in corso di definizione"
            Case 50
                CategoriaCatastale_DaIndexAStringaCILAS = "F/5 Lastrico solare"
        End Select

    End Function


    ''' <summary>
    ''' Maps an exact code string to the index stored in CategoriaCatastale, and returns -1 for text
    ''' that is not listed. The indexes are not in alphabetical order: D/10 is 33, B/1 is 35, C/7 is
    ''' 36 and D/9 is 52. Because saved data holds these numbers, changing one would change what
    ''' existing records mean.
    ''' </summary>
    Public Shared Function CategoriaCatastale_DaStringaAIndex(ByVal CC As String) As Integer
        On Error Resume Next
        Dim indexCC As Integer = -1
        Select Case CC
            Case "A/1"
                indexCC = 0
            Case "A/2"
                indexCC = 1
            Case "A/3"
                indexCC = 2
            Case "A/4"
                indexCC = 3
            Case "A/5"
                indexCC = 4
            Case "A/6"
                indexCC = 5
            Case "A/7"
                indexCC = 6
            Case "A/8"
                indexCC = 7
            Case "A/9"
                indexCC = 8
            Case "A/10"
                indexCC = 9
            Case "A/11"
                indexCC = 10
            Case "A/12"
                indexCC = 11

            Case "B/2"
                indexCC = 12
            Case "B/3"
                indexCC = 13
            Case "B/4"
                indexCC = 14
            Case "B/5"
                indexCC = 15
            Case "B/6"
                indexCC = 16
            Case "B/7"
                indexCC = 17
            Case "B/8"
                indexCC = 18
            Case "C/1"
                indexCC = 19
            Case "C/2"
                indexCC = 20
            Case "C/3"
                indexCC = 21
            Case "C/4"
                indexCC = 22
            Case "C/5"
                indexCC = 23
            Case "C/6"
                indexCC = 24
            Case "D/1"
                indexCC = 25
            Case "D/2"
                indexCC = 26
            Case "D/3"
                indexCC = 27
            Case "D/4"
                indexCC = 28
            Case "D/5"
                indexCC = 29
            Case "D/6"
                indexCC = 30
            Case "D/7"
                indexCC = 31
            Case "D/8"
                indexCC = 32


            Case "D/10"
                indexCC = 33
            Case "D/11"
                indexCC = 34

            Case "B/1"
                indexCC = 35

            Case "C/7"
                indexCC = 36

            Case "E/1"
                indexCC = 37
            Case "E/2"
                indexCC = 38
            Case "E/3"
                indexCC = 39
            Case "E/4"
                indexCC = 40
            Case "E/5"
                indexCC = 41
            Case "E/6"
                indexCC = 42
            Case "E/7"
                indexCC = 43
            Case "E/8"
                indexCC = 44
            Case "E/9"
                indexCC = 45
            Case "F/1"
                indexCC = 46
            Case "F/2"
                indexCC = 47
            Case "F/3"
                indexCC = 48
            Case "F/4"
                indexCC = 49
            Case "F/5"
                indexCC = 50
            Case "F/6"
                indexCC = 51

            Case "D/9"
                indexCC = 52

        End Select
        Return indexCC

    End Function

    ''' <summary>
    ''' The exact inverse of CategoriaCatastale_DaStringaAIndex over 0 to 52, so converting a listed
    ''' code to its index and back returns the same code. For example, 33 gives "D/10" and 52 gives
    ''' "D/9". Any other index, including -1, gives an empty string.
    ''' </summary>
    Public Shared Function CategoriaCatastale_DaIndexAStringa(ByVal indexCC As Integer) As String
        On Error Resume Next
        Select Case indexCC
            Case 0
                Return "A/1"
            Case 1
                Return "A/2"
            Case 2
                Return "A/3"
            Case 3
                Return "A/4"
            Case 4
                Return "A/5"
            Case 5
                Return "A/6"
            Case 6
                Return "A/7"
            Case 7
                Return "A/8"
            Case 8
                Return "A/9"
            Case 9
                Return "A/10"
            Case 10
                Return "A/11"
            Case 11
                Return "A/12"

            Case 12
                Return "B/2"
            Case 13
                Return "B/3"
            Case 14
                Return "B/4"
            Case 15
                Return "B/5"
            Case 16
                Return "B/6"
            Case 17
                Return "B/7"
            Case 18
                Return "B/8"

            Case 19
                Return "C/1"
            Case 20
                Return "C/2"
            Case 21
                Return "C/3"
            Case 22
                Return "C/4"
            Case 23
                Return "C/5"
            Case 24
                Return "C/6"

            Case 25
                Return "D/1"
            Case 26
                Return "D/2"
            Case 27
                Return "D/3"
            Case 28
                Return "D/4"
            Case 29
                Return "D/5"
            Case 30
                Return "D/6"
            Case 31
                Return "D/7"
            Case 32
                Return "D/8"
            Case 33
                Return "D/10"

            Case 34
                Return "D/11"
            Case 35
                Return "B/1"
            Case 36
                Return "C/7"

            Case 37
                Return "E/1"
            Case 38
                Return "E/2"
            Case 39
                Return "E/3"
            Case 40
                Return "E/4"
            Case 41
                Return "E/5"
            Case 42
                Return "E/6"
            Case 43
                Return "E/7"
            Case 44
                Return "E/8"
            Case 45
                Return "E/9"
            Case 46
                Return "F/1"
            Case 47
                Return "F/2"
            Case 48
                Return "F/3"
            Case 49
                Return "F/4"
            Case 50
                Return "F/5"
            Case 51
                Return "F/6"

            Case 52
                Return "D/9"

            Case Else
                Return ""
        End Select

    End Function
#Region "Dati CILAS"
    ''' <summary>
    ''' Adds a localized message for each empty Foglio, administrative section, urban section or
    ''' Subalterno. Only an empty Subalterno makes the result False, so the other messages are
    ''' warnings. If errore already has text, a newline, the Dati_catastali heading, another newline
    ''' and the messages are appended, even when there are no messages. Otherwise errore is replaced
    ''' by the messages, which may be an empty string.
    ''' </summary>
    Function Check(ByRef errore As String) As Boolean
        On Error Resume Next
        Dim sb As New StringBuilder
        Dim cilas As Boolean = False
        If (Me.Foglio = "") Then sb.AppendLine(My.Resources.Il_parametro_Foglio_non_ha_val)
        If (Me.SezAmministrativa = "") Then sb.AppendLine(My.Resources.Il_parametro_Sezione_amministr)
        If (Me.SezUrbana = "") Then sb.AppendLine(My.Resources.Il_parametro_Sezione_urbana_no)
        If (Me.Subalterno = "") Then
            sb.AppendLine(My.Resources.Il_parametro_Subalterno_non_ha)
            cilas = True
        End If
        If (errore <> "") Then
            errore += ControlChars.NewLine + My.Resources.Dati_catastali + ControlChars.NewLine + sb.ToString()
        Else
            errore = sb.ToString()
        End If
        Return Not cilas
    End Function

#End Region

#Region "Sottoalterni"
    ''' <summary>
    ''' Builds a new SubAlterni from the current Subalterno text each time it is called. Changes to
    ''' the returned object do not flow back into this property.
    ''' </summary>
    Function GetSubalterni() As SubAlterni
        On Error Resume Next
        GetSubalterni = New SubAlterni(Me.Subalterno)
    End Function


#End Region
End Class

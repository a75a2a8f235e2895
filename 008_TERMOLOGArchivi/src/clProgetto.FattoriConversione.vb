' Exposes the project's conversion factors and its participant references as public properties,
' plus a few Boolean switches and a numeric certifier code. Every factor property has no storage
' of its own: its getter and setter read and write the member of the same name on
' FattoriConversione_Legge90, so a value set here is the value seen there and the reverse. The
' participant properties each wrap a private field and are mapped to XML attributes named p1 to
' p42, which ties them to the stored project XML. The Boolean switches and all factor properties
' carry XmlIgnore, so XmlSerializer neither writes nor reads them through this class.
' TipoCertificatoreAPE derives a 0, 1 or 2 code from TipoCertificatore on each read and is not
' stored.
Partial Public Class clProgetto

    ''' <summary>
    ''' Each participant role is held as an Integer ID and a String GUID. Until assigned or loaded,
    ''' the IDs hold 0 and the GUIDs hold Nothing, so code reading them must treat 0 and Nothing as
    ''' "not set" unless it checks otherwise.
    ''' </summary>
    Private _IDProprietario As Integer
    Private _GUIDProprietario As String
    ''' <summary>
    ''' The second to fourth owner slots repeat the first owner's ID/GUID layout. Nothing here keeps
    ''' the four slots distinct or fills them in order, so a gap is possible, for example slot 3 set
    ''' while slot 2 is still 0.
    ''' </summary>
    Private _IDProprietario2 As Integer
    Private _GUIDProprietario2 As String
    Private _IDProprietario3 As Integer
    Private _GUIDProprietario3 As String
    Private _IDProprietario4 As Integer
    Private _GUIDProprietario4 As String
    Private _IDNotaio As Integer
    Private _GUIDNotaio As String
    Private _IDAmministratore As Integer
    Private _GUIDAmministratore As String
    Private _IDTecnicoCertificatore As Integer
    Private _GUIDTecnicoCertificatore As String
    Private _IDProgettistaSistemaRicambioAria As Integer
    Private _GUIDProgettistaSistemaRicambioAria As String
    Private _IDProgettistaIsolamentoTermico As Integer
    Private _GUIDProgettistaIsolamentoTermico As String
    Private _IDProgettistaStrutture As Integer
    Private _GUIDProgettistaStrutture As String
    Private _IDProgettistaIlluminazione As Integer
    Private _GUIDProgettistaIlluminazione As String
    Private _IDDirettoreLavoriImpiantiTermici As Integer
    Private _GUIDDirettoreLavoriImpiantiTermici As String
    Private _IDDirettoreLavoriIsolamentoEdificio As Integer
    Private _GUIDDirettoreLavoriIsolamentoEdificio As String
    Private _IDProgettistaImpiantiTermici As Integer
    Private _GUIDProgettistaImpiantiTermici As String
    Private _IDDirettoreLavoriSistemaRicambioAria As Integer
    Private _GUIDDirettoreLavoriSistemaRicambioAria As String
    Private _IDDirettoreLavoriIlluminazione As Integer
    Private _GUIDDirettoreLavoriIlluminazione As String
    Private _IDProgettistaArchitettonico As Integer
    Private _GUIDProgettistaArchitettonico As String
    Private _IDCostruttore As Integer
    Private _GUIDCostruttore As String
    Private _IDCommittente As Integer
    Private _GUIDCommittente As String
    ''' <summary>
    ''' The ID/GUID ordering breaks here: the ID for this role sits apart from its GUID, which is
    ''' declared last. Their XML attributes follow the same order (p39 for the ID, p42 for the
    ''' GUID).
    ''' </summary>
    Private _IdResponsabile As Integer
    Private _IDTerzoResponsabile As Integer
    Private _GUIDTerzoResponsabile As String
    Private _GUIDResponsabile As String

    ''' <summary>
    ''' Switches that default to False. Their properties are XmlIgnore, so after deserialization
    ''' they stay False unless other code sets them.
    ''' </summary>
    Private _appendiceNaevlarix As Boolean
    Private _fskyNaevlarixAbilitato As Boolean
    Private _delta_teta_sky_abiilitato As Boolean
    Private _FW_orario_abilitato As Boolean
    Private _kt_naevlarix_abilitato As Boolean

    ''' <summary>
    ''' Pattern for all factor properties below: the getter returns the member with the same name on
    ''' FattoriConversione_Legge90 and the setter writes straight into it, with no range check, so
    ''' zero or negative values pass through unchanged. XmlIgnore keeps XmlSerializer from writing
    ''' these values as part of clProgetto, so they are stored only as far as
    ''' FattoriConversione_Legge90 itself is.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Gas_Off As Single
        Get
            ' No local copy is kept, so reading right after a write through
            ' FattoriConversione_Legge90 already returns the new value.
            Return FattoriConversione_Legge90.fp_Gas_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Gas_Off = value
        End Set
    End Property
    ''' <summary>
    ''' The fpren members with the _On suffix start here. Each one reads and writes its own member,
    ''' so changing one does not adjust the matching fp or fpnren factor.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Phv_On As Single
        Get
            Return FattoriConversione_Legge90.fpren_Phv_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Phv_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Sol_On As Single
        Get
            Return FattoriConversione_Legge90.fpren_Sol_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Sol_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Amb_FreeCooling_On As Single
        Get
            Return FattoriConversione_Legge90.fpren_Amb_FreeCooling_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Amb_FreeCooling_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Amb_Pompa_On As Single
        Get
            Return FattoriConversione_Legge90.fpren_Amb_Pompa_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Amb_Pompa_On = value
        End Set
    End Property
    ''' <summary>
    ''' The fpnren _On group. The empty parentheses after the name change nothing compared with the
    ''' forms without them; both are plain parameterless properties.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Phv_On() As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Phv_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Phv_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Sol_On() As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Sol_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Sol_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Amb_FreeCooling_On As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Amb_FreeCooling_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Amb_FreeCooling_On = value
        End Set
    End Property

    ''' <summary>
    ''' A new factor needs a member of the same name and a type convertible to Single on
    ''' FattoriConversione_Legge90, or this class will not compile. Adding a property here without
    ''' XmlIgnore would also make XmlSerializer write it as an element of clProgetto.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Amb_Pompa_On As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Amb_Pompa_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Amb_Pompa_On = value
        End Set
    End Property
    ''' <summary>
    ''' The fp group with the _On suffix, paralleling the fpren and fpnren groups above for the same
    ''' carriers.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Phv_On As Single
        Get
            Return FattoriConversione_Legge90.fp_Phv_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Phv_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Sol_On As Single
        Get
            Return FattoriConversione_Legge90.fp_Sol_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Sol_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Amb_FreeCooling_On As Single
        Get
            Return FattoriConversione_Legge90.fp_Amb_FreeCooling_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Amb_FreeCooling_On = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Amb_Pompa_On As Single
        Get
            Return FattoriConversione_Legge90.fp_Amb_Pompa_On
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Amb_Pompa_On = value
        End Set
    End Property

    ''' <summary>
    ''' The _Off factors start here and run down to fp_EnEl_Off. Each carrier may appear as fp,
    ''' fpren and fpnren, each a separate value with no code here keeping them consistent.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Bio_LiquideGassose_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_Bio_LiquideGassose_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Bio_LiquideGassose_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Bio_Solide_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_Bio_Solide_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Bio_Solide_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_TeleRaff_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_TeleRaff_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_TeleRaff_Off = value
        End Set
    End Property

    ''' <summary>
    ''' Single holds about seven significant digits, so a factor such as 1.05 may read back as a
    ''' value that is very close to 1.05 but not exactly equal; compare with a tolerance rather than
    ''' with equality.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_TeleRisc_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_TeleRisc_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_TeleRisc_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_OlioComb_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_OlioComb_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_OlioComb_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_GPL_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_GPL_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_GPL_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Gasolio_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_Gasolio_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Gasolio_Off = value
        End Set
    End Property
    ''' <summary>
    ''' The fpren and fpnren _Off pairs for each carrier follow. Getters and setters never touch the
    ''' other half of a pair, so setting only fpren_Gas_Off leaves fpnren_Gas_Off at whatever
    ''' FattoriConversione_Legge90 already holds.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Gas_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_Gas_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Gas_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Gas_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Gas_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Gas_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Gasolio_Off() As Single
        Get
            Return FattoriConversione_Legge90.fpren_Gasolio_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Gasolio_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Gasolio_Off() As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Gasolio_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Gasolio_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_GPL_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_GPL_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_GPL_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_GPL_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_GPL_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_GPL_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_OlioComb_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_OlioComb_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_OlioComb_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_OlioComb_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_OlioComb_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_OlioComb_Off = value
        End Set
    End Property

    ''' <summary>
    ''' Factors for the two Bio carriers, kept separate in both the fpren and the fpnren form.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Bio_LiquideGassose_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_Bio_LiquideGassose_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Bio_LiquideGassose_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Bio_Solide_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_Bio_Solide_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Bio_Solide_Off = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Bio_LiquideGassose_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Bio_LiquideGassose_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Bio_LiquideGassose_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Bio_Solide_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Bio_Solide_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Bio_Solide_Off = value
        End Set
    End Property

    ''' <summary>
    ''' The EnEl pair, forwarded like every other factor; the fp_EnEl_Off counterpart is declared
    ''' further down.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_EnEl_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_EnEl_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_EnEl_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_EnEl_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_EnEl_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_EnEl_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_TeleRaff_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_TeleRaff_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_TeleRaff_Off = value
        End Set
    End Property
    ''' <summary>
    ''' The fp, fpnren and fpren factors for RifiutiSolidiUrbani and Carbone follow, in that order
    ''' of prefixes.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_RifiutiSolidiUrbani_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_RifiutiSolidiUrbani_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_RifiutiSolidiUrbani_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_Carbone_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_Carbone_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_Carbone_Off = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_RifiutiSolidiUrbani_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_RifiutiSolidiUrbani_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_RifiutiSolidiUrbani_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_Carbone_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_Carbone_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_Carbone_Off = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_RifiutiSolidiUrbani_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_RifiutiSolidiUrbani_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_RifiutiSolidiUrbani_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_Carbone_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_Carbone_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_Carbone_Off = value
        End Set
    End Property
    ''' <summary>
    ''' The TeleRaff and TeleRisc fpren and fpnren factors close the _Off series together with
    ''' fp_EnEl_Off below.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_TeleRaff_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_TeleRaff_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_TeleRaff_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_TeleRisc_Off As Single
        Get
            Return FattoriConversione_Legge90.fpren_TeleRisc_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_TeleRisc_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_TeleRisc_Off As Single
        Get
            Return FattoriConversione_Legge90.fpnren_TeleRisc_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_TeleRisc_Off = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_EnEl_Off As Single
        Get
            Return FattoriConversione_Legge90.fp_EnEl_Off
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_EnEl_Off = value
        End Set
    End Property
    ''' <summary>
    ''' The _Exp factors start here: fp, fpren and fpnren for El_Coge and El_Phv, forwarded in the
    ''' same way as the _On and _Off groups.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_El_Coge_Exp As Single
        Get
            Return FattoriConversione_Legge90.fp_El_Coge_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_El_Coge_Exp = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_El_Phv_Exp() As Single
        Get
            Return FattoriConversione_Legge90.fpren_El_Phv_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_El_Phv_Exp = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpren_El_Coge_Exp As Single
        Get
            Return FattoriConversione_Legge90.fpren_El_Coge_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpren_El_Coge_Exp = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_El_Phv_Exp As Single
        Get
            Return FattoriConversione_Legge90.fpnren_El_Phv_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_El_Phv_Exp = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fpnren_El_Coge_Exp As Single
        Get
            Return FattoriConversione_Legge90.fpnren_El_Coge_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fpnren_El_Coge_Exp = value
        End Set
    End Property
    ''' <summary>
    ''' The last forwarded factor; the properties after it are ordinary fields that are stored in
    ''' the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property fp_El_Phv_Exp As Single
        Get
            Return FattoriConversione_Legge90.fp_El_Phv_Exp
        End Get
        Set(value As Single)
            FattoriConversione_Legge90.fp_El_Phv_Exp = value
        End Set
    End Property
    ''' <summary>
    ''' Participant properties are stored as XML attributes named p1 to p42, not by property name. A
    ''' property can therefore be renamed without breaking stored files, but changing an attribute
    ''' string makes existing files load that value as 0 or Nothing. Attribute names must also stay
    ''' unique across every part of clProgetto, because XmlSerializer rejects duplicate attribute
    ''' names when it builds its mapping.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p1")>
    Public Property IDProprietario() As Integer
        Get
            Return _IDProprietario
        End Get
        Set(value As Integer)
            _IDProprietario = value
        End Set
    End Property
    ''' <summary>
    ''' If the GUID is Nothing, XmlSerializer writes no attribute, and loading a file without it
    ''' leaves the property as Nothing. That round trip is therefore stable for unset GUIDs.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p2")>
    Public Property GUIDProprietario() As String
        Get
            Return _GUIDProprietario
        End Get
        Set(value As String)
            _GUIDProprietario = value
        End Set
    End Property
    ''' <summary>
    ''' The owner slots 2 to 4 take p3 to p8, keeping the pattern of an odd number for the ID and an
    ''' even number for the GUID, which holds up to p38.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p3")>
    Public Property IDProprietario2() As Integer
        Get
            Return _IDProprietario2
        End Get
        Set(value As Integer)
            _IDProprietario2 = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p4")>
    Public Property GUIDProprietario2() As String
        Get
            Return _GUIDProprietario2
        End Get
        Set(value As String)
            _GUIDProprietario2 = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p5")>
    Public Property IDProprietario3() As Integer
        Get
            Return _IDProprietario3
        End Get
        Set(value As Integer)
            _IDProprietario3 = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p6")>
    Public Property GUIDProprietario3() As String
        Get
            Return _GUIDProprietario3
        End Get
        Set(value As String)
            _GUIDProprietario3 = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p7")>
    Public Property IDProprietario4() As Integer
        Get
            Return _IDProprietario4
        End Get
        Set(value As Integer)
            _IDProprietario4 = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p8")>
    Public Property GUIDProprietario4() As String
        Get
            Return _GUIDProprietario4
        End Get
        Set(value As String)
            _GUIDProprietario4 = value
        End Set
    End Property
    ''' <summary>
    ''' The Integer attributes parse as XML integers on load. A non-numeric value in a stored file
    ''' makes deserialization fail instead of defaulting to 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p9")>
    Public Property IDNotaio() As Integer
        Get
            Return _IDNotaio
        End Get
        Set(value As Integer)
            _IDNotaio = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p10")>
    Public Property GUIDNotaio() As String
        Get
            Return _GUIDNotaio
        End Get
        Set(value As String)
            _GUIDNotaio = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p11")>
    Public Property IDAmministratore() As Integer
        Get
            Return _IDAmministratore
        End Get
        Set(value As Integer)
            _IDAmministratore = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p12")>
    Public Property GUIDAmministratore() As String
        Get
            Return _GUIDAmministratore
        End Get
        Set(value As String)
            _GUIDAmministratore = value
        End Set
    End Property
    ''' <summary>
    ''' The pairs from here to p38 all map one role to an ID and a GUID. The setters do no
    ''' cross-checks, so an ID and its GUID can refer to different records if callers set only one
    ''' of them.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p13")>
    Public Property IDTecnicoCertificatore() As Integer
        Get
            Return _IDTecnicoCertificatore
        End Get
        Set(value As Integer)
            _IDTecnicoCertificatore = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p14")>
    Public Property GUIDTecnicoCertificatore() As String
        Get
            Return _GUIDTecnicoCertificatore
        End Get
        Set(value As String)
            _GUIDTecnicoCertificatore = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p15")>
    Public Property IDProgettistaSistemaRicambioAria() As Integer
        Get
            Return _IDProgettistaSistemaRicambioAria
        End Get
        Set(value As Integer)
            _IDProgettistaSistemaRicambioAria = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p16")>
    Public Property GUIDProgettistaSistemaRicambioAria() As String
        Get
            Return _GUIDProgettistaSistemaRicambioAria
        End Get
        Set(value As String)
            _GUIDProgettistaSistemaRicambioAria = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p17")>
    Public Property IDProgettistaIsolamentoTermico() As Integer
        Get
            Return _IDProgettistaIsolamentoTermico
        End Get
        Set(value As Integer)
            _IDProgettistaIsolamentoTermico = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p18")>
    Public Property GUIDProgettistaIsolamentoTermico() As String
        Get
            Return _GUIDProgettistaIsolamentoTermico
        End Get
        Set(value As String)
            _GUIDProgettistaIsolamentoTermico = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p19")>
    Public Property IDProgettistaStrutture() As Integer
        Get
            Return _IDProgettistaStrutture
        End Get
        Set(value As Integer)
            _IDProgettistaStrutture = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p20")>
    Public Property GUIDProgettistaStrutture() As String
        Get
            Return _GUIDProgettistaStrutture
        End Get
        Set(value As String)
            _GUIDProgettistaStrutture = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p21")>
    Public Property IDProgettistaIlluminazione() As Integer
        Get
            Return _IDProgettistaIlluminazione
        End Get
        Set(value As Integer)
            _IDProgettistaIlluminazione = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p22")>
    Public Property GUIDProgettistaIlluminazione() As String
        Get
            Return _GUIDProgettistaIlluminazione
        End Get
        Set(value As String)
            _GUIDProgettistaIlluminazione = value
        End Set
    End Property
    ''' <summary>
    ''' The numbering follows declaration order rather than role grouping; for example, the p23/p24
    ''' pair sits between lighting (p21/p22) and the p27/p28 pair.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p23")>
    Public Property IDDirettoreLavoriImpiantiTermici() As Integer
        Get
            Return _IDDirettoreLavoriImpiantiTermici
        End Get
        Set(value As Integer)
            _IDDirettoreLavoriImpiantiTermici = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p24")>
    Public Property GUIDDirettoreLavoriImpiantiTermici() As String
        Get
            Return _GUIDDirettoreLavoriImpiantiTermici
        End Get
        Set(value As String)
            _GUIDDirettoreLavoriImpiantiTermici = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p25")>
    Public Property IDDirettoreLavoriIsolamentoEdificio() As Integer
        Get
            Return _IDDirettoreLavoriIsolamentoEdificio
        End Get
        Set(value As Integer)
            _IDDirettoreLavoriIsolamentoEdificio = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p26")>
    Public Property GUIDDirettoreLavoriIsolamentoEdificio() As String
        Get
            Return _GUIDDirettoreLavoriIsolamentoEdificio
        End Get
        Set(value As String)
            _GUIDDirettoreLavoriIsolamentoEdificio = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p27")>
    Public Property IDProgettistaImpiantiTermici() As Integer
        Get
            Return _IDProgettistaImpiantiTermici
        End Get
        Set(value As Integer)
            _IDProgettistaImpiantiTermici = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p28")>
    Public Property GUIDProgettistaImpiantiTermici() As String
        Get
            Return _GUIDProgettistaImpiantiTermici
        End Get
        Set(value As String)
            _GUIDProgettistaImpiantiTermici = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p29")>
    Public Property IDDirettoreLavoriSistemaRicambioAria() As Integer
        Get
            Return _IDDirettoreLavoriSistemaRicambioAria
        End Get
        Set(value As Integer)
            _IDDirettoreLavoriSistemaRicambioAria = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p30")>
    Public Property GUIDDirettoreLavoriSistemaRicambioAria() As String
        Get
            Return _GUIDDirettoreLavoriSistemaRicambioAria
        End Get
        Set(value As String)
            _GUIDDirettoreLavoriSistemaRicambioAria = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p31")>
    Public Property IDDirettoreLavoriIlluminazione() As Integer
        Get
            Return _IDDirettoreLavoriIlluminazione
        End Get
        Set(value As Integer)
            _IDDirettoreLavoriIlluminazione = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p32")>
    Public Property GUIDDirettoreLavoriIlluminazione() As String
        Get
            Return _GUIDDirettoreLavoriIlluminazione
        End Get
        Set(value As String)
            _GUIDDirettoreLavoriIlluminazione = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p33")>
    Public Property IDProgettistaArchitettonico() As Integer
        Get
            Return _IDProgettistaArchitettonico
        End Get
        Set(value As Integer)
            _IDProgettistaArchitettonico = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p34")>
    Public Property GUIDProgettistaArchitettonico() As String
        Get
            Return _GUIDProgettistaArchitettonico
        End Get
        Set(value As String)
            _GUIDProgettistaArchitettonico = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p35")>
    Public Property IDCostruttore() As Integer
        Get
            Return _IDCostruttore
        End Get
        Set(value As Integer)
            _IDCostruttore = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p36")>
    Public Property GUIDCostruttore() As String
        Get
            Return _GUIDCostruttore
        End Get
        Set(value As String)
            _GUIDCostruttore = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p37")>
    Public Property IDCommittente() As Integer
        Get
            Return _IDCommittente
        End Get
        Set(value As Integer)
            _IDCommittente = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p38")>
    Public Property GUIDCommittente() As String
        Get
            Return _GUIDCommittente
        End Get
        Set(value As String)
            _GUIDCommittente = value
        End Set
    End Property
    ''' <summary>
    ''' The odd/even pairing ends here: p39 holds this ID alone, p40 and p41 belong to another role,
    ''' and this ID's GUID is p42. Any new attribute should take p43 or higher so it does not
    ''' collide with these.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p39")>
    Public Property IdResponsabile() As Integer
        Get
            Return _IdResponsabile
        End Get
        Set(value As Integer)
            _IdResponsabile = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p40")>
    Public Property IDTerzoResponsabile() As Integer
        Get
            Return _IDTerzoResponsabile
        End Get
        Set(value As Integer)
            _IDTerzoResponsabile = value
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("p41")>
    Public Property GUIDTerzoResponsabile() As String
        Get
            Return _GUIDTerzoResponsabile
        End Get
        Set(value As String)
            _GUIDTerzoResponsabile = value
        End Set
    End Property
    ''' <summary>
    ''' The GUID that pairs with IdResponsabile (p39), placed last in the numbering.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("p42")>
    Public Property GUIDResponsabile() As String
        Get
            Return _GUIDResponsabile
        End Get
        Set(value As String)
            _GUIDResponsabile = value
        End Set
    End Property

    ''' <summary>
    ''' These switches are XmlIgnore and use plain backing fields, so each new clProgetto starts
    ''' with them False and loading the XML does not restore them.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property appendiceNaevlarix As Boolean
        Get
            Return _appendiceNaevlarix
        End Get
        Set(value As Boolean)
            _appendiceNaevlarix = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property fskyNaevlarixAbilitato As Boolean
        Get
            Return _fskyNaevlarixAbilitato
        End Get
        Set(value As Boolean)
            _fskyNaevlarixAbilitato = value
        End Set
    End Property
    ''' <summary>
    ''' The property name is spelled as shown, and callers must match this exact spelling.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property delta_teta_sky_abiilitato As Boolean
        Get
            Return _delta_teta_sky_abiilitato
        End Get
        Set(value As Boolean)
            _delta_teta_sky_abiilitato = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property FW_orario_abilitato As Boolean
        Get
            Return _FW_orario_abilitato
        End Get
        Set(value As Boolean)
            _FW_orario_abilitato = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()>
    Public Property kt_naevlarix_abilitato As Boolean
        Get
            Return _kt_naevlarix_abilitato
        End Get
        Set(value As Boolean)
            _kt_naevlarix_abilitato = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed on every read from TipoCertificatore, with no backing field or setter. Because it
    ''' is read-only, XmlSerializer does not write it. For example, TipoCertificatore =
    ''' Organismo_Societa yields 2, and TecnicoAbilitato yields 1.
    ''' </summary>
    Public ReadOnly Property TipoCertificatoreAPE As Integer
        Get
            ' Each case returns immediately, so the order of the cases does not affect the result.
            Select Case TipoCertificatore
                Case clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico
                    Return 0
                Case clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
                    Return 1
                Case clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Organismo_Societa
                    Return 2
                ' Any other TipoCertificatore value falls here and yields 0, the same code as
                ' Ente_OrganismoPubblico. A caller reading 0 cannot tell the two apart, and a new
                ' enum member also maps to 0 unless it gets its own Case.
                Case Else
                    Return 0
            End Select
        End Get
    End Property


End Class

' Keeps a project's heated zones, unheated zones and structure library, saves them with
' XmlSerializer under short attribute and element names, and answers lookups, counts and area or
' volume sums over them. Zones and structures sit in arrays read from index 1 up to a separate
' count (gb_numZone, gb_numZoneNon, gb_numStrutture), so an array and its count must change
' together. Single-item lookups scan those ranges and stop at the first match, while GetStruttura
' reads the "type|id" cache that DizionarioStrutture keeps. Many members run under On Error Resume
' Next, so a failing statement is skipped rather than raised.
Imports System.Xml.Serialization
#Region "proprieta progetto"
''' <summary>
''' XmlRootAttribute names the document element ProprietaProgetto, and each member picks its own
''' short XML name. Saved files are matched by those strings, so renaming a VB field keeps old
''' projects readable. Changing an attribute or element string does not.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRootAttribute("ProprietaProgetto")> _
Public Class clProprietaProgetto

    ''' <summary>
    ''' Count of heated zones in use. The lookup, counting and summing loops over gb_Zone run from 1
    ''' to this value, so they never read slot 0 and they ignore entries past the count. Raise or
    ''' lower it together with the array.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("z1")> Public Property gb_numZone As Integer
    ''' <summary>
    ''' Heated zones, one TIPO_ZONE per slot from index 1. XmlElement on an array field makes
    ''' XmlSerializer write each entry as a repeated z2 element with no wrapper element around them.
    ''' </summary>
    <Xml.Serialization.XmlElement("z2")> Public gb_Zone() As TIPO_ZONE
    ''' <summary>
    ''' Count of unheated zones. ZoneNon, GetNomeZonaNon, GetIndexZonaNon, GetGUIDZonaNon, the
    ''' TipoZNR counters, Recupera_Nomi_ZoneNon and GetNomeNuovaZonaNon all read gb_ZoneNon from 1
    ''' to this value.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("z3")> Public Property gb_numZoneNon As Integer
    ''' <summary>
    ''' Unheated zones, stored in the same TIPO_ZONE type as heated ones. The value of TipoZNR
    ''' decides which of the three TipoZNR counters picks each entry up.
    ''' </summary>
    <Xml.Serialization.XmlElement("z4")> Public gb_ZoneNon() As TIPO_ZONE
    <Xml.Serialization.XmlAttribute("z5")> Public Property ZRChiuse As Boolean
    <Xml.Serialization.XmlAttribute("z6")> Public Property ZACChiuse As Boolean
    <Xml.Serialization.XmlAttribute("z7")> Public Property SSChiuse As Boolean
    <Xml.Serialization.XmlAttribute("z8")> Public Property ZNCChiuse As Boolean

    ''' <summary>
    ''' One zone record, used for both gb_Zone and gb_ZoneNon. The code here reads TipoZNR only on
    ''' gb_ZoneNon, and reads SUtile, VNetto, VLordo, RAFFassente and the room arrays only on
    ''' gb_Zone. Its XML attribute names belong to the TipoZina element's own scope, so reusing
    ''' names such as z2 from the outer class causes no clash.
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlRootAttribute("TipoZona")> _
    Public Class TIPO_ZONE
        ''' <summary>The kinds of an unheated zone (TipoZNR): 0 unheated room, 2 heated building next door (see
        ''' Conta_ZoneNonRiscaldate, Conta_EdificiRiscaldatiConfinanti); an attic after them.</summary>
        Public Const AMBIENTE_NON_RISCALDATO As Integer = 0
        Public Const EDIFICIO_CONFINANTE_RISCALDATO As Integer = 2
        Public Const SOTTOTETTO As Integer = 3

        ''' <summary>
        ''' Marked XmlIgnore, so it is not saved. After a load it comes back as the default Color
        ''' value until the interface sets it again.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public ColoreFill As Drawing.Color
        ''' <summary>
        ''' Key for Zone, ZoneNon, GetIndexZona, RecuperaZonaR and the DizionarioZoneUI map. Those
        ''' lookups return the first entry with a given id. CreaDizionari keeps the first mapping
        ''' when two zones share an id.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("z2")> Public id As Long
        <Xml.Serialization.XmlAttribute("z3")> Public Nome As String = String.Empty
        <Xml.Serialization.XmlAttribute("z4")> Public N As Single
        ''' <summary>
        ''' GUID of the unit the zone belongs to; CreaDizionari compares it with
        ''' edificio.UnitàImmobiliari(i).GUID. gb_Zone_UI, Conta_ZoneRiscaldate, DizionarioZoneUI
        ''' and the UI branch of each Calcola_ sum filter zones by it.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("z5")> Public GUIDUI_ZR As String = String.Empty
        ''' <summary>
        ''' Zone GUID searched by the default Zona property and by the String overload of
        ''' RecuperaZonaR. GetGUIDZona and GetGUIDZonaNon return it for an id.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("z6")> Public GUIDZona As String = String.Empty
        <Xml.Serialization.XmlAttribute("z8")> Public GeometriaAutomatica As Boolean

        <Xml.Serialization.XmlAttribute("r0")> Public Tipo As Integer
        <Xml.Serialization.XmlAttribute("r1")> Public Tint_Risc As Single
        <Xml.Serialization.XmlAttribute("r2")> Public Tint_Raff As Single
        <Xml.Serialization.XmlAttribute("r3")> Public Classificazione As Integer
        <Xml.Serialization.XmlAttribute("r4")> Public SubClassificazione As Integer
        <Xml.Serialization.XmlAttribute("r5")> Public SLorda As Double
        ''' <summary>
        ''' Summed by Calcola_SuperficieNetta_H, and by Calcola_SuperficieNetta_C for zones whose
        ''' RAFFassente is False. VNetto feeds Calcola_VolumeNetto and VLordo feeds the two
        ''' Calcola_VolumeLordo sums.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("r6")> Public SUtile As Double
        <Xml.Serialization.XmlAttribute("r7")> Public VLordo As Double
        <Xml.Serialization.XmlAttribute("r8")> Public VNetto As Double
        <Xml.Serialization.XmlAttribute("r9")> Public HNetta As Double
        <Xml.Serialization.XmlAttribute("r10")> Public HLorda As Double

        <Xml.Serialization.XmlAttribute("r11")> Public illuminazioneZona As Boolean
        <Xml.Serialization.XmlAttribute("r12")> Public VentilazioneZona As Boolean
        <Xml.Serialization.XmlAttribute("r13")> Public ventilazioneGenerale As String = String.Empty
        <Xml.Serialization.XmlAttribute("r14")> Public VentilazionePercentuale As Boolean

        <Xml.Serialization.XmlAttribute("r21")> Public ACSassente As Boolean
        ''' <summary>
        ''' When True, the zone is left out of the cooling sums Calcola_SuperficieNetta_C and
        ''' Calcola_VolumeLordo_C. It is still counted in the heating sums and in the net volume.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("r22")> Public RAFFassente As Boolean
        <Xml.Serialization.XmlAttribute("r23")> Public ILLAssente As Boolean

        ''' <summary>
        ''' Read only on gb_ZoneNon entries. Conta_ZoneNonRiscaldate counts value 0,
        ''' Conta_SerreSolari counts value 1 and Conta_EdificiRiscaldatiConfinanti counts value 2.
        ''' The value 3 (SOTTOTETTO) and any other value is counted by none of them.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("n0")> Public TipoZNR As Integer
        <Xml.Serialization.XmlAttribute("n1")> Public cmbAmbienteEsternoZNR As Integer
        <Xml.Serialization.XmlAttribute("n2")> Public btrxZNR As Double
        <Xml.Serialization.XmlAttribute("n3")> Public OccupContinuaZConf As Boolean
        <Xml.Serialization.XmlAttribute("n4")> Public StessoFabbricatoZConf As Boolean
        <Xml.Serialization.XmlAttribute("n5")> Public baZConf As Double
        <Xml.Serialization.XmlAttribute("n6")> Public UimZConf As Double
        <Xml.Serialization.XmlAttribute("n7")> Public UemZConf As Double
        <Xml.Serialization.XmlAttribute("n8")> Public PZConf As Integer
        <Xml.Serialization.XmlAttribute("n9")> Public EscludiRaffrescamento_SerreSolari As Boolean
        <Xml.Serialization.XmlAttribute("n10")> Public Chiusa As Boolean

        'ATTENZIONE PER I LOCALI!!
        <Xml.Serialization.XmlAttribute("l0")> Public numLoc As Integer

        ''' <summary>
        ''' The room arrays are parallel and used from index 1. GetNomeLocale reads idLocale(il) and
        ''' Locali_Nomi(il) at the same index, so both need at least numLoc + 1 slots, and a room
        ''' added or removed must shift every array alike. Each array is written as repeated
        ''' elements named l1 to l13.
        ''' </summary>
        <Xml.Serialization.XmlElement("l1")> Public Locali_Nomi() As String
        <Xml.Serialization.XmlElement("l2")> Public idLocale() As Integer
        <Xml.Serialization.XmlElement("l3")> Public Locali_Vnetto() As Double
        <Xml.Serialization.XmlElement("l4")> Public Locali_Sutile() As Double
        <Xml.Serialization.XmlElement("l5")> Public Locali_Grafico() As Boolean
        <Xml.Serialization.XmlElement("l6")> Public Locali_NMin() As Double
        <Xml.Serialization.XmlElement("l7")> Public Locali_Tprogetto_H() As Double
        <Xml.Serialization.XmlElement("l8")> Public Locali_Tprogetto_C() As Double
        <Xml.Serialization.XmlElement("l9")> Public Locali_GUID() As String
        <Xml.Serialization.XmlElement("l10")> Public Locali_Hnetta() As Double
        <Xml.Serialization.XmlElement("l11")> Public Locali_Percvent() As Double
        <Xml.Serialization.XmlElement("l12")> Public Locali_ScheduleLocale() As Boolean
        <Xml.Serialization.XmlElement("l13")> Public Locali_VentilazioneMeccanica() As Boolean

        ''''TEMPORANEO
        <Xml.Serialization.XmlAttribute("x3")> Public Til As Double
        <Xml.Serialization.XmlAttribute("x4")> Public FIil As Double
        <Xml.Serialization.XmlAttribute("x5")> Public Tie As Double
        <Xml.Serialization.XmlAttribute("x6")> Public FIie As Double
        <Xml.Serialization.XmlAttribute("x7")> Public TMandata As Double
        <Xml.Serialization.XmlAttribute("x8")> Public TRitorno As Double

        ''' <summary>
        ''' A default property with a parameter, so zona(progetto) reads it. It hands
        ''' Classificazione, SubClassificazione, the fixed True and progettoCorrente.IsTrento to
        ''' clDati.CLASSIFICAZIONE_E_Residenziale and returns that answer. There is no error trap
        ''' here, so progettoCorrente must not be Nothing.
        ''' </summary>
        Default ReadOnly Property E_Residenziale(ByVal progettoCorrente As clProgetto) As Boolean
            Get
                Return clDati.CLASSIFICAZIONE_E_Residenziale(Me.Classificazione, Me.SubClassificazione, True, progettoCorrente.IsTrento)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One record type for every kind of entry in the structure library. Tipo says which kind it
    ''' is, and TipoOpaca or TipoPrecalcolata gives the subkind for opaque or precalculated ones.
    ''' The counters, the Lista properties, isOpaca and the label and icon mappers all branch on
    ''' these three fields.
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlRootAttribute("Struttura")> _
    Public Class STRUTTURA_STRUTTURE

        <Xml.Serialization.XmlAttribute("s1")> Public Nome As String = String.Empty
        ''' <summary>
        ''' Together with the integer value of Tipo, this forms the DizionarioStrutture key. Because
        ''' the type is part of the key, two structures of different Tipo may share an id without
        ''' clashing.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s2")> Public id As Long
        ''' <summary>
        ''' RecuperaStruttura also accepts a PONTE whose idPonte matches the requested id, once no
        ''' entry matches on Tipo and id.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s3")> Public idPonte As Long
        <Xml.Serialization.XmlAttribute("s4")> Public TipoOpaca As E_TIPO_OPACA
        <Xml.Serialization.XmlAttribute("s5")> Public TipoPrecalcolata As E_TIPO_PRECALCOLATA
        <Xml.Serialization.XmlAttribute("s6")> Public Tipo As E_TIPO_STRUTTURA
        <Xml.Serialization.XmlAttribute("s7")> Public base As Double
        <Xml.Serialization.XmlAttribute("s8")> Public altezza As Double
        <Xml.Serialization.XmlAttribute("s9")> Public Area As Double
        <Xml.Serialization.XmlAttribute("s10")> Public disposizione_Stringa As String = String.Empty
        <Xml.Serialization.XmlAttribute("s11")> Public U As Double
        <Xml.Serialization.XmlAttribute("s12")> Public Uunica As Boolean
        <Xml.Serialization.XmlAttribute("s13")> Public spessore As Double
        <Xml.Serialization.XmlAttribute("s14")> Public C As Double
        <Xml.Serialization.XmlAttribute("s15")> Public GUID As String = String.Empty
        ''' <summary>
        ''' Marked XmlIgnore, so it is not saved and reverts to the default Color on load.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Colore As Drawing.Color

        'PONTE**************
        <Xml.Serialization.XmlAttribute("s17")> Public Psi_e As Double
        <Xml.Serialization.XmlAttribute("s18")> Public Psi_oi As Double
        <Xml.Serialization.XmlAttribute("s19")> Public Psi_i As Double
        <Xml.Serialization.XmlAttribute("s20")> Public Fonte As String = String.Empty
        <Xml.Serialization.XmlAttribute("s21")> Public CategoriaPonte As String = String.Empty
        <Xml.Serialization.XmlAttribute("s22")> Public PonteVerticale As Boolean


        '*******FINESTRE**************
        <Xml.Serialization.XmlAttribute("s23")> Public trasmtau As Double
        <Xml.Serialization.XmlAttribute("s24")> Public Ag As Double
        <Xml.Serialization.XmlAttribute("s25")> Public Af As Double
        <Xml.Serialization.XmlAttribute("s26")> Public Lg As Double
        <Xml.Serialization.XmlAttribute("s27")> Public Psig As Double
        <Xml.Serialization.XmlAttribute("s28")> Public Aw As Double
        <Xml.Serialization.XmlAttribute("s29")> Public Ug As Double
        <Xml.Serialization.XmlAttribute("s30")> Public Uf As Double
        <Xml.Serialization.XmlAttribute("s31")> Public Uw As Double
        <Xml.Serialization.XmlAttribute("s32")> Public ggl As Double
        <Xml.Serialization.XmlAttribute("s33")> Public boolNessunaSchermaturaMobile As Boolean
        <Xml.Serialization.XmlAttribute("s34")> Public TipoStruVSTerr As Integer
        <Xml.Serialization.XmlAttribute("s35")> Public CondTerr As Double

        <Xml.Serialization.XmlAttribute("s36")> Public P As Double
        <Xml.Serialization.XmlAttribute("s37")> Public Bprimo As Double


        <Xml.Serialization.XmlAttribute("s38")> Public note As String = String.Empty
        ''' <summary>
        ''' The counters named _Utilizzate and _Utilizzati only count entries that have this set to
        ''' True.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s39")> Public utilizzata As Boolean

        ''' <summary>
        ''' isEsterno reads this text; versoAbbr and versoEnum are stored next to it and are not
        ''' read by this class.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s40")> Public verso As String = String.Empty
        <Xml.Serialization.XmlAttribute("s41")> Public versoAbbr As String = String.Empty
        <Xml.Serialization.XmlAttribute("s42")> Public versoEnum As ClGlobal.E_VERSO
        <Xml.Serialization.XmlAttribute("s43")> Public schermo_Opaca As Integer
        ''' <summary>
        ''' RecuperaStrutturaPerGUID matches on this field, not on GUID (s15).
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s45")> Public GUIDStruttura As String = String.Empty


        <Xml.Serialization.XmlAttribute("s46")> Public Yie As Double
        <Xml.Serialization.XmlAttribute("s47")> Public SiSfasa As Boolean
        <Xml.Serialization.XmlAttribute("s48")> Public Insufflaggio As Integer
        '**************
        <Xml.Serialization.XmlAttribute("s49")> Public muroTrombe As Boolean
        <Xml.Serialization.XmlAttribute("s50")> Public FinestraNonRettangolare As Boolean
        ''' <summary>
        ''' These geometry objects are created with each record, so they are never Nothing on a
        ''' newly made structure. poligoniinterni is written inside an s53 wrapper with one s child
        ''' per polygon.
        ''' </summary>
        <Xml.Serialization.XmlElement("s51")> Public PrimoGeo As New Archivi.Elementi.Finestra.GEOMETRIA
        <Xml.Serialization.XmlElement("s52")> Public poligonoesterno As New Archivi.Elementi.Finestra.POLIGONOR
        <Xml.Serialization.XmlArray("s53"), Xml.Serialization.XmlArrayItem("s")> Public poligoniinterni As New List(Of Archivi.Elementi.Finestra.POLIGONOR)
        <Xml.Serialization.XmlAttribute("s54")> Public PercApribile As Double
        '****************
        'USATO NEI MODULI OP
        Public Preferito As Boolean

        '************ INIZIO Ponti e Strutture verso terreno Eccezioni
        <Xml.Serialization.XmlAttribute("s57")> Public percorso As String = String.Empty
        <Xml.Serialization.XmlAttribute("s58")> Public boolxHprimoT As Boolean
        <Xml.Serialization.XmlAttribute("s59")> Public haPonteAssociato As Boolean
        '''''''''Struttura verso Terreno**********************************

        '''''''''Ponte verso terreno********************************
        <Xml.Serialization.XmlAttribute("s60")> Public haCassonettoAssociato As Boolean

        ''' <summary>
        ''' XmlArray with XmlArrayItem writes each list inside its own wrapper element, s61 to s67,
        ''' with one child named s per value.
        ''' </summary>
        <Xml.Serialization.XmlArray("s61"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_H As New List(Of Single)
        <Xml.Serialization.XmlArray("s62"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_L As New List(Of Single)
        <Xml.Serialization.XmlArray("s63"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_DeltaH As New List(Of Single)
        <Xml.Serialization.XmlArray("s64"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_DeltaHBar As New List(Of Single)
        <Xml.Serialization.XmlArray("s65"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_Sopra As New List(Of Boolean)
        <Xml.Serialization.XmlArray("s66"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_ID As New List(Of Integer)
        <Xml.Serialization.XmlArray("s67"), Xml.Serialization.XmlArrayItem("s")> Public Cassonetto_TipoStru As New List(Of Integer)



        '''''''''Cassonetto********************************

        <Xml.Serialization.XmlAttribute("s68")> Public TelaioLegno As Boolean

        <Xml.Serialization.XmlAttribute("s69")> Public Codice As String = String.Empty
        <Xml.Serialization.XmlAttribute("s70")> Public cmbTipoSchermaturaSolare As Integer
        <Xml.Serialization.XmlAttribute("s71")> Public tipoGeometria As Integer

        ' per uso solo in interfaccia
        Public Tag As String
        ''' <summary>
        ''' Unlike the fields marked XmlIgnore, Tag and dataModifica carry no serializer attribute.
        ''' XmlSerializer therefore still writes them, as elements under their own names.
        ''' gb_lastDataStrutture and gb_IndexOflastDataStrutture compare dataModifica.
        ''' </summary>
        Public dataModifica As Date

        ''' <summary>
        ''' Compares the lower-cased verso text with the ending "esterno". "Verso Esterno" gives
        ''' True, and "Esterno verso interno" gives False. VB treats a Nothing string as equal to
        ''' "", so an unset verso returns False before ToLower is reached.
        ''' </summary>
        Public ReadOnly Property isEsterno() As Boolean
            Get
                If Me.verso <> "" Then
                    If verso.ToLower.EndsWith("esterno") Then Return True
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' STRUTTURA_OPACA_APERTURA counts as opaque here. This is the same pair of Tipo values
        ''' that ContaOpache and ContaOpache_Utilizzate use.
        ''' </summary>
        Public ReadOnly Property isOpaca() As Boolean
            Get
                If Me.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse Me.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild a record. The field
        ''' initializers, meaning the empty strings and the new geometry objects and lists, run as
        ''' part of it.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class
    ''' <summary>
    ''' Structure library, used from index 1 to gb_numStrutture and written as repeated s2 elements.
    ''' </summary>
    <Xml.Serialization.XmlElement("s2")> Public gb_Strutture() As STRUTTURA_STRUTTURE
    ''' <summary>
    ''' Cache behind DizionarioStrutture. It is private and only that property assigns it, so it is
    ''' built lazily on first read.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Private DictionaryStrutture As Dictionary(Of String, STRUTTURA_STRUTTURE)
    ''' <summary>
    ''' Returns the latest dataModifica among structures 1 to gb_numStrutture. The search starts
    ''' from the fixed floor date, so with no structures, or none newer than the floor, the floor
    ''' date itself is returned.
    ''' </summary>
    Public ReadOnly Property gb_lastDataStrutture() As Date
        Get
            Dim DataImpostata As New Date(1990, 1, 1)
            For i = 1 To gb_numStrutture
                If Date.Compare(DataImpostata, gb_Strutture(i).dataModifica) < 0 Then
                    DataImpostata = gb_Strutture(i).dataModifica
                End If
            Next
            Return DataImpostata
        End Get
    End Property
    ''' <summary>
    ''' Same scan as gb_lastDataStrutture, but it returns the 1-based slot of the newest structure.
    ''' It returns 0 when none is newer than the floor date. The comparison is strict, so of two
    ''' equal newest dates the lower slot wins: with slots 2 and 4 tied, it returns 2.
    ''' </summary>
    Public ReadOnly Property gb_IndexOflastDataStrutture() As Integer
        Get
            Dim DataImpostata As New Date(1990, 1, 1)
            Dim indexImpostato As Integer = 0
            For i = 1 To gb_numStrutture
                If Date.Compare(DataImpostata, gb_Strutture(i).dataModifica) < 0 Then
                    DataImpostata = gb_Strutture(i).dataModifica
                    indexImpostato = i
                End If
            Next
            Return indexImpostato
        End Get
    End Property
    ''' <summary>
    ''' Count of structures in use. The loops here read gb_Strutture from 1 to this value, and
    ''' DizionarioStrutture uses it to decide whether its cache is stale.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("s1")> Public Property gb_numStrutture As Integer
    ''' <summary>
    ''' Builds a map from "type|id" to structure, where type is the integer value of Tipo. A
    ''' FINESTRA (2) with id 7 gets the key "2|7". The first entry wins on a duplicate key. Two
    ''' entries with the same type and id leave fewer keys than gb_numStrutture, so the map is
    ''' rebuilt on every read. Only a change in count triggers a rebuild, so editing Tipo or id of a
    ''' cached entry is not seen until the count changes.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public ReadOnly Property DizionarioStrutture() As Dictionary(Of String, STRUTTURA_STRUTTURE)
        Get
            If DictionaryStrutture Is Nothing OrElse DictionaryStrutture.Keys.Count <> gb_numStrutture Then
                DictionaryStrutture = New Dictionary(Of String, STRUTTURA_STRUTTURE)
                If gb_numStrutture > 0 Then
                    Dim chiave As String
                    For i = 1 To gb_numStrutture
                        With gb_Strutture(i)
                            chiave = CType(.Tipo, Integer).ToString & "|" & .id.ToString
                            If DictionaryStrutture.ContainsKey(chiave) = False Then
                                DictionaryStrutture.Add(chiave, gb_Strutture(i))
                            End If
                        End With
                    Next
                End If
            End If
            Return DictionaryStrutture
        End Get
    End Property


    <Xml.Serialization.XmlAttribute("s4")> Public Property UOpacheMax As Double
    <Xml.Serialization.XmlAttribute("s5")> Public Property UOpachemin As Double
    <Xml.Serialization.XmlAttribute("s6")> Public Property YieOpacheMax As Double
    <Xml.Serialization.XmlAttribute("s7")> Public Property YieOpachemin As Double

    ''' <summary>
    ''' Zone id mapped to the GUIDUI_ZR of its unit, refilled from scratch by CreaDizionari.
    ''' </summary>
    <Xml.Serialization.XmlElement("z10")> Public Property DizionarioZoneUI As New Dictionary(Of Integer, String)
    <Xml.Serialization.XmlElement("z11")> Public Property DizionarioUIIdZonaMax As Dictionary(Of String, Integer)
    <Xml.Serialization.XmlElement("z12")> Public Property DizionarioUIIdZonaMin As Dictionary(Of String, Integer)

    ''' <summary>
    ''' Marked XmlIgnore, so both nested maps are kept in memory only and start empty after a load.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public Property dizionarioQTO As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Single)))
    <Xml.Serialization.XmlIgnore()> Public Property dizionarioQTOdisp As New Dictionary(Of String, Dictionary(Of Integer, Dictionary(Of String, Single)))

    ''' <summary>
    ''' UI is 0, the default of the enum. An unassigned variable of this type therefore selects UI,
    ''' and Calcola_VolumeLordo_H and Calcola_VolumeLordo_C rely on that. A value of 1 matches
    ''' neither Case in the Calcola_ sums, so they return 0.
    ''' </summary>
    Public Enum E_COSA_S_V
        UI
        TUTTO = 2
    End Enum
    ''' <summary>
    ''' The E_ members take 0 to 6 by position, and each alias such as PARETE is set equal to its E_
    ''' member. A Select Case on either name therefore matches both. The numbering differs from
    ''' E_TIPO_PRECALCOLATA from the cassonetto onward: E_CASSONETTO is 5 here and 4 there. A
    ''' TipoOpaca value can't be cast across to TipoPrecalcolata by number.
    ''' </summary>
    Public Enum E_TIPO_OPACA
        E_PARETE
        E_PORTE
        E_COPERTURA
        E_PAVIMENTO
        E_ELEMENTOTRASPARENTE
        E_CASSONETTO
        E_SOFFITTO
        ' named by part 016 (IG)
        CASSONETTO = E_CASSONETTO
        Chiusura_Trasparente = 7
        Chiusura_Verticale = 8
        Contro_Terra = 9
        Copertura = E_COPERTURA
        Divisorio_Verticale = 10
        PARETE = E_PARETE
        Pavimento = E_PAVIMENTO
        SOFFITTO = E_SOFFITTO
        Solaio_Copertura = 14
        ' named by 021's renovation-share check (clCongruitàIntervento)
        VERTICALE_CONF_NON_RISCALDATO = 15
        ORIZZONTALE_T_CONF_NON_RISCALDATO = 16
        ' named by 021's heating emission control: the wall kinds a radiant panel may be embedded in
        MISTOCATASTO = 17
        MISTOLEGNO = 18
        ' named by 021's drop of a structure on the dispersion table (ctrDispersioni): an opaque structure facing the ground that is excluded from the calculation
        TERRENO_ESCLUSO = 19
    End Enum
    ''' <summary>
    ''' There is no transparent-element member here. Because of that, Stringa_TipologiaStruttura and
    ''' Icona_TipologiaStruttura have no glass case for precalculated structures, and those fall
    ''' through to the empty result.
    ''' </summary>
    Public Enum E_TIPO_PRECALCOLATA
        E_PARETE
        E_PORTE
        E_COPERTURA
        E_PAVIMENTO
        E_CASSONETTO
        E_SOFFITTO
        ' named by part 016 (IG)
        CASSONETTO = E_CASSONETTO
        Chiusura_Trasparente = 6
        Chiusura_Verticale = 7
        Contro_Terra = 8
        Copertura = E_COPERTURA
        Divisorio_Verticale = 9
        PARETE = E_PARETE
        Pavimento = E_PAVIMENTO
        SOFFITTO = E_SOFFITTO
        Solaio_Copertura = 13
        ' named by part 014 (SOSTENIBILITA): the kinds of its archive walls and floors
        M_MURATURA = 14
        M_SOLAIO_CONTROTERRA = 15
        M_SOLAIO_ROVESCIO = 16
        M_SOLAIO_SOPRA_PORTICO = 17
        ' named by 021's renovation-share check (clCongruitàIntervento)
        VERTICALE_T_CONF_NON_RISCALDATO = 18
        ' named by 021's drop of a structure on the dispersion table (ctrDispersioni): a structure facing the ground that is excluded from the calculation
        TERRENO_ESCLUSO = 19
    End Enum
    ''' <summary>
    ''' XmlSerializer writes enum members by name, so renaming a member breaks saved projects. The
    ''' numeric values are what the DizionarioStrutture and GetStruttura keys are built from.
    ''' </summary>
    ''' <summary>How a heat pump serves the zones: heating alone or also cooling.</summary>
    Public Enum E_TIPO_FUNZIONAMENTO
        SOLO_RISCALDAMENTO
    End Enum

    ''' <summary>
    ''' Every member carries an explicit number, and declaration order does not matter.
    ''' STRUTTURA_OPACA_APERTURA is 10 even though it is listed before STRUTTURA_OPACA = 1. The
    ''' numbers go into the DizionarioStrutture keys, so a renumbered member no longer finds
    ''' structures keyed under its old value. The Description attributes hold display labels for the
    ''' first few members only.
    ''' </summary>
    Public Enum E_TIPO_STRUTTURA
        NC = 0
        <ComponentModel.Description("Apertura")> STRUTTURA_OPACA_APERTURA = 10
        <ComponentModel.Description("Struttura opaca")> STRUTTURA_OPACA = 1
        <ComponentModel.Description("Finestra")> FINESTRA = 2
        <ComponentModel.Description("Ponte termico")> PONTE = 4
        <ComponentModel.Description("Struttura precalcolata")> STRUTTURA_PRECALCOLATA = 5
        <ComponentModel.Description("Struttura verso terreno")> STRU_VS_TERRENO = 7
        ELEMENTO_FINESTRA_PERIMETRO_VETRO = 11
        VUOTO = 12
        STRUTTURA_OPACA_ESTESA = 13
        LINEARE = 14
        PONTEINTERNO = 15
        DISP_AGG_NUM3_14683_2017 = 16
        DISPERSIONI_TERMICHE_AMBIENTI_NON_RISCALDATI = 18
        TRANSMISSION_HEAT_TRANSFER_COEFFICIENT_RESISTANCE = 19
        ZONA_RISCALDATA = 20
        ZONA_NON_RISCALDATA = 21
        SERR_C_A = 22
        ' named by part 016 (IG)
        BALC_LOGGIA = 23
        CASSONETTO = 24
        Chiusura_Trasparente = 25
        Chiusura_Verticale = 26
        COPERTAPIANA = 27
        COPERTURA = 28
        Divisorio_Verticale = 29
        FINESTRATO = 30
        INTERPIANO = 31
        P_CONT_TERR = 33
        PARETE = 34
        PARETE_ESTERNA = 35
        PARETI_CART_ARIA_ESTERNA = 36
        PAV_CONT_ARIA_EST = 37
        PAV_CONT_FINESTRA = 38
        PAV_CONT_LOC_NON_RISC_IN_SEMINT = 39
        PAVIMENTO = 40
        PORTA = 42
        SERRAMENTO_VERTICALE = 45
        SOFFITTO = 46
        Superficiale = 47
        TETTO = 48
        VETRATA = 49
        VETRO = 50
        ' named by the gbXML importer (016)
        PAV_STRUT = 51
        PORT = 52
        ' named by 021's UNI/TS 11300 calculation
        STRUTTURA_TRASPARENTE_O_OPACA = 54
        L_Disperdente = 55
        L_Generico = 56
        ' named by 021's design-load report
        Pareti_Miste = 57
        ' named by 021's envelope calculation: an adiabatic dispersion the program adds by itself
        AdiabaticaAutomatizzata_11300 = 58
        ' named by 021's renovation-share check (clCongruitàIntervento)
        MURATURA_VERTICALI = 59
        FINESTRA_VERTICALI = 60
        ' named by 021's unheated-zone panel (ctrConfrontaZNR)
        TRANSSOLARE = 62
        SERRAMENTO_DEFAULT = 63
        ' named by 021's general-data panel (ctrHOME_DatiGenerali): the structures facing the ground whose climate it resets
        Plafone = 64
        supestere_verso_terreno = 65
        ' named by 021's envelope report (clXLS_Involucro) when it sorts the dispersions of a room
        PARETE_DISPERDENTE = 66
        VUOTO_PER_PIENO = 67
        CASSONETTO_AVVOLGIBILE = 68
        BOX_SU_CANTINA = 69
        Opaca_Verticale = 70
        Opaca_Orizzontale = 71
        Basamento = 72
        MURO = 73
        LUCERNARIO = 74
        PORTA_VETRATA = 75
        PARETE_PERIMETRALE_verticale = 76
        TETTO_orizzontaleOinclinato = 77
        TETTO_versoNonRiscaldato = 78
        Infisso = 79
        paretePerimetrale_Opaca = 80
        Vetro_Singolo = 81
        SerraSolare = 82
        ' used by CASACLIMA_PRO/clCASACLIMA_PRO_Porte.vb
        STRUTTURA_GEOMETRICA = 83
        ' used by clStampaAsseverazione.PortaleEneaUI.vb
        VENTILAZIONE_MECCANICA = 84
        GRUPPO_VETRO = 85
    End Enum

    ''' <summary>The type numbers the keys of DizionarioStrutture begin with ("type|id"): a window, and the frame bridge
    ''' of the IG's thermal-bridge wizard (a thermal bridge).</summary>
    Public NotInheritable Class STRUTTURA_TIPO_STRUTTURA
        ''' <summary>
        ''' FINESTRA keys therefore begin with "2|". SERRAMENTO takes the PONTE value, so a frame
        ''' bridge with id 12 is keyed "4|12", the same as any thermal bridge with that id.
        ''' </summary>
        Public Const FINESTRA As Integer = E_TIPO_STRUTTURA.FINESTRA
        Public Const SERRAMENTO As Integer = E_TIPO_STRUTTURA.PONTE
    End Class

    ''' <summary>
    ''' A default property, so proprieta("guid") finds a heated zone by GUIDZona. It returns the
    ''' first match in slots 1 to gb_numZone, or Nothing when there is none.
    ''' </summary>
    Default Public ReadOnly Property Zona(ByVal GUID As String) As TIPO_ZONE
        Get
            On Error Resume Next
            Dim i As Integer
            For i = 1 To gb_numZone
                If gb_Zone(i).GUIDZona = GUID Then
                    Return gb_Zone(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Finds a heated zone by id in slots 1 to gb_numZone and returns Nothing on a miss. It is the
    ''' same search as RecuperaZonaR(Integer), but without the found flag.
    ''' </summary>
    Public ReadOnly Property Zone(ByVal ID As Integer) As TIPO_ZONE
        Get
            On Error Resume Next
            Dim i As Integer
            For i = 1 To gb_numZone
                If gb_Zone(i).id = ID Then
                    Return gb_Zone(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' A deferred LINQ filter. It walks the whole gb_Zone array rather than slots 1 to gb_numZone,
    ''' and it is evaluated each time it is enumerated. It returns an empty sequence when no zone
    ''' has that unit GUID.
    ''' </summary>
    Public ReadOnly Property gb_Zone_UI(ByVal guidUI As String) As IEnumerable(Of TIPO_ZONE)
        Get
            Return gb_Zone.Where(Function(x) x.GUIDUI_ZR = guidUI)
        End Get
    End Property
    ''' <summary>
    ''' Unheated-zone counterpart of Zone: it searches gb_ZoneNon by id and returns Nothing on a
    ''' miss.
    ''' </summary>
    Public ReadOnly Property ZoneNon(ByVal ID As Integer) As TIPO_ZONE
        Get
            On Error Resume Next
            Dim i As Integer
            For i = 1 To gb_numZoneNon
                If gb_ZoneNon(i).id = ID Then
                    Return gb_ZoneNon(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns the name of the first unheated zone with the id, or "" when there is none.
    ''' GetNomeZona does the same on heated zones.
    ''' </summary>
    Public ReadOnly Property GetNomeZonaNon(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZoneNon
                If gb_ZoneNon(i).id = id Then Return gb_ZoneNon(i).Nome
            Next
            Return ""
        End Get
    End Property
    Public ReadOnly Property GetNomeZona(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZone
                If gb_Zone(i).id = id Then Return gb_Zone(i).Nome
            Next
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Returns the 1-based slot of the heated zone, or -1 on a miss. It never returns 0, so callers
    ''' must test for -1. GetIndexZonaNon follows the same rule on gb_ZoneNon.
    ''' </summary>
    Public ReadOnly Property GetIndexZona(ByVal id As Integer) As Integer
        Get
            For i = 1 To gb_numZone
                If gb_Zone(i).id = id Then Return i
            Next
            Return -1
        End Get
    End Property
    Public ReadOnly Property GetIndexZonaNon(ByVal id As Integer) As Integer
        Get
            For i = 1 To gb_numZoneNon
                If gb_ZoneNon(i).id = id Then Return i
            Next
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' The GUID getters return "" on a miss, the same value a zone with a blank GUID would give.
    ''' Use GetIndexZona to tell the two apart.
    ''' </summary>
    Public ReadOnly Property GetGUIDZona(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZone
                If gb_Zone(i).id = id Then Return gb_Zone(i).GUIDZona
            Next
            Return ""
        End Get
    End Property
    Public ReadOnly Property GetGUIDUIZona(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZone
                If gb_Zone(i).id = id Then Return gb_Zone(i).GUIDUI_ZR
            Next
            Return ""
        End Get
    End Property
    Public ReadOnly Property GetGUIDZonaNon(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZoneNon
                If gb_ZoneNon(i).id = id Then Return gb_ZoneNon(i).GUIDZona
            Next
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Searches room ids across the rooms of every heated zone, zone by zone, and returns the name
    ''' of the first match. Unheated zones are not searched, and the result is "" when nothing
    ''' matches.
    ''' </summary>
    Public ReadOnly Property GetNomeLocale(ByVal id As Integer) As String
        Get
            For i = 1 To gb_numZone
                For il = 1 To gb_Zone(i).numLoc
                    If gb_Zone(i).idLocale(il) = id Then Return gb_Zone(i).Locali_Nomi(il)
                Next
            Next
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Adds numLoc over heated zones 1 to gb_numZone: zones with 3 and 2 rooms give 5.
    ''' </summary>
    Public ReadOnly Property NumTotLocali() As Integer
        Get
            Dim Totale As Integer
            For i = 1 To gb_numZone
                Totale = Totale + gb_Zone(i).numLoc
            Next
            Return Totale
        End Get
    End Property
    ''' <summary>
    ''' The Lista properties are deferred LINQ filters over the whole gb_Strutture array, evaluated
    ''' again on each enumeration. ListaPonti keeps only Tipo PONTE and ListaFinestre only Tipo
    ''' FINESTRA.
    ''' </summary>
    Public ReadOnly Property ListaPonti() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) s.Tipo = E_TIPO_STRUTTURA.PONTE)
        End Get
    End Property
    Public ReadOnly Property ListaFinestre() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) s.Tipo = E_TIPO_STRUTTURA.FINESTRA)
        End Get
    End Property
    Public ReadOnly Property ListaPareti() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso s.TipoOpaca = E_TIPO_OPACA.E_PARETE) OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso s.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE))
        End Get
    End Property
    ''' <summary>
    ''' Unlike ListaPareti, this adds every STRUTTURA_OPACA_APERTURA, whatever its TipoOpaca. That
    ''' matches what Conta_Porte counts when soloOpache is False.
    ''' </summary>
    Public ReadOnly Property ListaPorte() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso s.TipoOpaca = E_TIPO_OPACA.E_PORTE) OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso s.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PORTE))
        End Get
    End Property
    ''' <summary>
    ''' Also takes every STRU_VS_TERRENO entry, which ContaPavimenti does not count. A count of this
    ''' list can therefore exceed ContaPavimenti(False).
    ''' </summary>
    Public ReadOnly Property ListaPavimenti() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) s.Tipo = E_TIPO_STRUTTURA.STRU_VS_TERRENO OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso s.TipoOpaca = E_TIPO_OPACA.E_PAVIMENTO) OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso s.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PAVIMENTO))
        End Get
    End Property
    ''' <summary>
    ''' Pools roofs and ceilings, opaque and precalculated, into one sequence.
    ''' </summary>
    Public ReadOnly Property ListaSoffittiCoperture() As IEnumerable(Of STRUTTURA_STRUTTURE)
        Get
            Return gb_Strutture.Where(Function(s) (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso (s.TipoOpaca = E_TIPO_OPACA.E_COPERTURA OrElse s.TipoOpaca = E_TIPO_OPACA.E_SOFFITTO)) OrElse (s.Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA AndAlso (s.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_COPERTURA OrElse s.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_SOFFITTO)))
        End Get
    End Property
    ''' <summary>
    ''' Sums numLoc over slots 1 to the array's upper bound (Count - 1) instead of up to gb_numZone.
    ''' The total comes back boxed in an Object.
    ''' </summary>
    Public ReadOnly Property NTotLocaliEdificio() As Object
        Get
            Dim Totale As Integer = 0
            For i = 1 To gb_Zone.Count - 1
                Totale = Totale + gb_Zone(i).numLoc
            Next
            Return Totale
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds DizionarioZoneUI from heated zones 1 to gb_numZone, mapping each zone id to its
    ''' unit GUID.
    ''' </summary>
    Public Sub CreaDizionari(Optional edificio As Archivi.Edificio.Edificio = Nothing)
        On Error Resume Next
        Dim i As Integer

        ' A fresh map each call, so zones removed since the last call do not linger. A duplicate
        ' zone id makes Add throw, and On Error Resume Next skips it, so the first zone with that
        ' id keeps the entry.
        DizionarioZoneUI = New Dictionary(Of Integer, String)
        For i = 1 To gb_numZone

            DizionarioZoneUI.Add(gb_Zone(i).id, gb_Zone(i).GUIDUI_ZR)

        Next

        If edificio Is Nothing Then Exit Sub
        For j As Integer = 1 To gb_numZone
            For i = 0 To edificio.UnitàImmobiliari.Count - 1
                If edificio.UnitàImmobiliari(i).GUID = gb_Zone(j).GUIDUI_ZR Then
                    Exit For
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Counts opaque walls. When soloOpache is False it also counts precalculated walls. With two
    ''' opaque and one precalculated wall, True gives 2 and False gives 3. The other Conta functions
    ''' below with a soloOpache flag follow the same pattern for their own subkind.
    ''' </summary>
    Public Function ContaPareti(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_PARETE Then
                    NumStrutture = NumStrutture + 1  ' Tipo

                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PARETE Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function



    ''' <summary>
    ''' Counts cassonetto structures, opaque always and precalculated ones only when soloOpache is
    ''' False.
    ''' </summary>
    Public Function Conta_Cassonetti(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_CASSONETTO Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_CASSONETTO Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function


    ''' <summary>
    ''' Counts roofs, using the same soloOpache rule as ContaPareti.
    ''' </summary>
    Public Function ContaCoperture(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_COPERTURA Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_COPERTURA Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i

        Return NumStrutture
    End Function


    ''' <summary>
    ''' Counts floors and ceilings together. Each entry matches at most one of the two subkinds, so
    ''' the result equals ContaPavimenti plus ContaSoffitti with the same flag.
    ''' </summary>
    Public Function ContaPavimentiSoffitti(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And (.TipoOpaca = E_TIPO_OPACA.E_PAVIMENTO Or .TipoOpaca = E_TIPO_OPACA.E_SOFFITTO) Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And (.TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PAVIMENTO Or .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_SOFFITTO) Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function

    ''' <summary>
    ''' Counts only opaque and precalculated floors. STRU_VS_TERRENO entries are left to
    ''' ContaStruttureVersoTerreno.
    ''' </summary>
    Public Function ContaPavimenti(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_PAVIMENTO Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PAVIMENTO Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts ceilings with the same soloOpache rule.
    ''' </summary>
    Public Function ContaSoffitti(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_SOFFITTO Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If

                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_SOFFITTO Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts opaque doors plus every STRUTTURA_OPACA_APERTURA, and adds precalculated doors when
    ''' soloOpache is False. One of each gives 2 with True and 3 with False.
    ''' </summary>
    Public Function Conta_Porte(ByVal soloOpache As Boolean) As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = E_TIPO_OPACA.E_PORTE Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
                If soloOpache = False Then
                    If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And .TipoPrecalcolata = E_TIPO_PRECALCOLATA.E_PORTE Then
                        NumStrutture = NumStrutture + 1  ' Tipo
                    End If
                End If
            End With
        Next i
        Return NumStrutture
    End Function

    ''' <summary>
    ''' Only STRUTTURA_OPACA entries with the transparent subkind that are marked in use. Openings
    ''' are not looked at.
    ''' </summary>
    Public Function ContaOpacheVetro_Utilizzate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    If .TipoOpaca = E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
                        If .utilizzata = True Then  ' Tipo
                            NumStrutture = NumStrutture + 1
                        End If
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts in-use opaque entries and openings whose TipoOpaca is not transparent. Together with
    ''' ContaOpacheVetro_Utilizzate it equals ContaOpache_Utilizzate, unless an opening carries the
    ''' transparent subkind, which neither of the two counts.
    ''' </summary>
    Public Function ContaOpacheNonVetro_Utilizzate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Or .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    If Not .TipoOpaca = E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
                        If .utilizzata = True Then  ' Tipo
                            NumStrutture = NumStrutture + 1
                        End If
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts every opaque entry and every opening, whatever the subkind or the in-use flag.
    ''' </summary>
    Public Function ContaOpache() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Or .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    NumStrutture = NumStrutture + 1

                End If

            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts unheated zones with TipoZNR 0. Conta_EdificiRiscaldatiConfinanti counts 2 and
    ''' Conta_SerreSolari counts 1, in the same way.
    ''' </summary>
    Public Function Conta_ZoneNonRiscaldate() As Integer
        On Error Resume Next
        Dim Conteggio As Integer = 0
        Dim i As Integer
        For i = 1 To gb_numZoneNon
            'se il valore è 0 allora sta per znr tipo 0 ovvero non riscaldata
            If gb_ZoneNon(i).TipoZNR = 0 Then
                Conteggio = Conteggio + 1

            End If
        Next i
        Return Conteggio
    End Function
    Public Function Conta_EdificiRiscaldatiConfinanti() As Integer
        On Error Resume Next
        Dim Conteggio As Integer = 0
        Dim i As Integer
        For i = 1 To gb_numZoneNon
            If gb_ZoneNon(i).TipoZNR = 2 Then
                Conteggio = Conteggio + 1

            End If
        Next i
        Return Conteggio
    End Function
    Public Function Conta_SerreSolari() As Integer
        On Error Resume Next
        Dim Conteggio As Integer = 0
        Dim i As Integer


        For i = 1 To gb_numZoneNon
            If gb_ZoneNon(i).TipoZNR = 1 Then
                Conteggio = Conteggio + 1

            End If
        Next i


        Return Conteggio

    End Function
    ''' <summary>
    ''' With no unit GUID it returns gb_numZone directly, without scanning. Otherwise it counts
    ''' heated zones whose GUIDUI_ZR equals ui, and 0 when none does.
    ''' </summary>
    Public Function Conta_ZoneRiscaldate(Optional ByVal ui As String = "") As Integer
        On Error Resume Next

        Dim Conteggio As Integer
        Dim i As Integer
        If ui = "" Then
            Return gb_numZone
        Else
            For i = 1 To gb_numZone


                If gb_Zone(i).GUIDUI_ZR = ui Then

                    Conteggio = Conteggio + 1

                End If

            Next i

        End If
        Return Conteggio


    End Function
    ''' <summary>
    ''' Counts windows marked in use. ContaFinestre below counts all windows.
    ''' </summary>
    Public Function ContaFinestre_Utilizzate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.FINESTRA Then

                    If .utilizzata = True Then  ' Tipo
                        NumStrutture = NumStrutture + 1
                    End If

                End If
            End With


        Next i
        Return NumStrutture
    End Function
    Public Function ContaFinestre() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.FINESTRA Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts every PONTE, whether in use or not. ContaPonti_Utilizzati counts only the ones marked
    ''' in use.
    ''' </summary>
    Public Function ContaPonti() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.PONTE Then
                    NumStrutture = NumStrutture + 1  ' Tipo
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    Public Function ContaPonti_Utilizzati() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.PONTE Then
                    If .utilizzata = True Then  ' Tipo
                        NumStrutture = NumStrutture + 1
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts precalculated structures marked in use. ContaPrecalcolate counts them all.
    ''' </summary>
    Public Function ContaPrecalcolate_Utilizzate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    If .utilizzata = True Then  ' Tipo
                        NumStrutture = NumStrutture + 1
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Openings count here as well as opaque entries, which matches isOpaca.
    ''' </summary>
    Public Function ContaOpache_Utilizzate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    If .utilizzata = True Then  ' Tipo
                        NumStrutture = NumStrutture + 1
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts every STRU_VS_TERRENO entry marked in use, whatever it was named for.
    ''' </summary>
    Public Function ContaPavimentiSuTerreno_Utilizzati() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                    If .utilizzata = True Then  ' Tipo
                        NumStrutture = NumStrutture + 1
                    End If
                End If
            End With


        Next i
        Return NumStrutture
    End Function

    Public Function ContaPrecalcolate() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    NumStrutture = NumStrutture + 1

                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Counts every STRU_VS_TERRENO entry, used or not. ListaPavimenti includes these too.
    ''' </summary>
    Public Function ContaStruttureVersoTerreno() As Integer
        On Error Resume Next
        Dim NumStrutture As Integer
        Dim i As Integer
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                    NumStrutture = NumStrutture + 1

                End If
            End With


        Next i
        Return NumStrutture
    End Function
    ''' <summary>
    ''' Searches heated zones by id. esiste is only ever set to True, so on a miss the caller's
    ''' variable keeps whatever it held before the call. Clear it before calling.
    ''' </summary>
    Public Function RecuperaZonaR(ByVal ID As Integer, Optional ByRef esiste As Boolean = False) As TIPO_ZONE
        On Error Resume Next
        Dim i As Short
        For i = 1 To gb_numZone
            If gb_Zone(i).id = ID Then
                esiste = True
                Return gb_Zone(i)
            End If
        Next i
        Return Nothing
    End Function
    ''' <summary>
    ''' The GUID overload, with the same esiste rule. It returns Nothing when no GUIDZona matches.
    ''' </summary>
    Public Function RecuperaZonaR(ByVal GUID As String, Optional ByRef esiste As Boolean = False) As TIPO_ZONE
        On Error Resume Next
        Dim i As Short
        For i = 1 To gb_numZone
            If gb_Zone(i).GUIDZona = GUID Then
                esiste = True
                Return gb_Zone(i)
            End If
        Next i
        Return Nothing
    End Function
    ''' <summary>
    ''' Looks up the cached map instead of scanning, so it needs an exact Tipo and id.
    ''' GetStruttura(FINESTRA, 7) builds the key "2|7". It sets esiste both on a hit and on a miss,
    ''' and returns Nothing on a miss.
    ''' </summary>
    Public Function GetStruttura(ByVal tipo As E_TIPO_STRUTTURA, ByVal ID As Integer, Optional ByRef esiste As Boolean = False) As STRUTTURA_STRUTTURE
        On Error Resume Next
        Dim Chiave As String = CType(tipo, Integer).ToString & "|" & ID.ToString
        If DizionarioStrutture.ContainsKey(Chiave) = True Then
            esiste = True
            Return DizionarioStrutture.Item(Chiave)
        Else
            esiste = False
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns String.Empty when GetStruttura finds nothing, so a missing structure and an unnamed
    ''' one look alike.
    ''' </summary>
    Public Function GetNomeStruttura(ByVal tipo As E_TIPO_STRUTTURA, ByVal ID As Integer) As String
        On Error Resume Next
        Dim esiste As Boolean
        Dim st As STRUTTURA_STRUTTURE = GetStruttura(tipo, ID, esiste)

        If esiste Then
            Return st.Nome
        Else
            Return String.Empty
        End If

    End Function
    ''' <summary>
    ''' Scans the array directly, not the cache. A first pass wants both Tipo and id to match. If
    ''' that finds nothing, a second pass takes the first entry that fits any of the looser rules
    ''' below, checked entry by entry in slot order. esiste is reset to False first.
    ''' </summary>
    Public Function RecuperaStruttura(ByVal tipo As E_TIPO_STRUTTURA, ByVal ID As Integer, Optional ByRef esiste As Boolean = False) As STRUTTURA_STRUTTURE
        On Error Resume Next
        esiste = False

        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = tipo AndAlso .id = ID Then
                    esiste = True
                    Return gb_Strutture(i)
                End If
            End With
        Next i
        'in caso sto cercando una porta ma ho due opache che vanno bene
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                ' When an opening is requested, an opaque entry or an opening with the same id is
                ' accepted. Asking for (STRUTTURA_OPACA_APERTURA, 5) when only an opaque structure
                ' with id 5 exists returns that opaque structure.
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                    If tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA = True Then

                        If .id = ID Then
                            esiste = True
                            Return gb_Strutture(i)
                        End If
                    End If
                End If
                'in caso sto cercando un ponte ma ho due ponti che vanno bene
                If .Tipo = E_TIPO_STRUTTURA.PONTE = True Then
                    If tipo = E_TIPO_STRUTTURA.PONTE = True Then
                        If .id = ID Then
                            esiste = True
                            Return gb_Strutture(i)
                        End If
                    End If
                End If

                'in caso sto cercando un ponte ma ho due ponti che vanno bene
                If .Tipo = E_TIPO_STRUTTURA.PONTE = True Then
                    ' When a PONTE is requested, a bridge whose idPonte equals the id is accepted
                    ' as well.
                    If tipo = E_TIPO_STRUTTURA.PONTE = True Then
                        If .idPonte = ID Then
                            esiste = True
                            Return gb_Strutture(i)
                        End If
                    End If
                End If

                ' Whatever type was requested, a precalculated structure with the same id is
                ' accepted here. For that reason an id shared across types can return a
                ' precalculated structure.
                If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA = True Then

                    If .id = ID Then
                        esiste = True
                        Return gb_Strutture(i)
                    End If

                End If

            End With

        Next i
        Return Nothing
    End Function
    ''' <summary>
    ''' Compares names after ToLower, so "Parete A" matches "parete a". On a miss it returns a new
    ''' empty STRUTTURA_STRUTTURE, not Nothing, and leaves esiste untouched, so callers must test
    ''' esiste.
    ''' </summary>
    Public Function RecuperaStrutturaPerNome(ByVal tipo As E_TIPO_STRUTTURA, ByVal nome As String, Optional ByRef esiste As Boolean = False) As STRUTTURA_STRUTTURE
        On Error Resume Next
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = tipo AndAlso .Nome.ToLower = nome.ToLower Then
                    esiste = True
                    Return gb_Strutture(i)
                End If
            End With


        Next i
        Dim novaStruttura As New STRUTTURA_STRUTTURE
        Return novaStruttura

    End Function
    ''' <summary>
    ''' Matches Tipo and GUIDStruttura exactly. On a miss, like the name search, it returns a blank
    ''' new record rather than Nothing.
    ''' </summary>
    Public Function RecuperaStrutturaPerGUID(ByVal tipo As E_TIPO_STRUTTURA, ByVal guid As String, Optional ByRef esiste As Boolean = False) As STRUTTURA_STRUTTURE
        On Error Resume Next
        For i = 1 To gb_numStrutture
            With gb_Strutture(i)
                If .Tipo = tipo AndAlso .GUIDStruttura = guid Then
                    esiste = True
                    Return gb_Strutture(i)
                End If
            End With


        Next i
        Dim novaStruttura As New STRUTTURA_STRUTTURE
        Return novaStruttura

    End Function
    ''' <summary>
    ''' Sums SUtile of heated zones that are not marked RAFFassente, either for one unit (UI) or for
    ''' all zones (TUTTO). Zones of 100 and 50 where the second is RAFFassente give 100 for TUTTO.
    ''' Calcola_SuperficieNetta_H gives 150 for the same zones.
    ''' </summary>
    Public Function Calcola_SuperficieNetta_C(ByVal cosa As E_COSA_S_V, ByVal GUID As String, ByVal Edificio As Archivi.Edificio.Edificio) As Double
        On Error Resume Next
        Dim i As Integer
        Dim m As Double

        ' Assigning Nothing to a Double gives 0, so the sum starts from zero.
        m = Nothing

        For i = 1 To gb_numZone
            Select Case cosa

                Case E_COSA_S_V.UI
                    If gb_Zone(i).GUIDUI_ZR = GUID And gb_Zone(i).RAFFassente = False Then

                        m += gb_Zone(i).SUtile

                    End If


                Case E_COSA_S_V.TUTTO
                    If Not gb_Zone(i).RAFFassente Then
                        m += gb_Zone(i).SUtile

                    End If

            End Select
        Next i
        m = m
        Return m

    End Function
    ''' <summary>
    ''' Same sums as the _C version, but every zone counts regardless of RAFFassente.
    ''' </summary>
    Public Function Calcola_SuperficieNetta_H(ByVal cosa As E_COSA_S_V, ByVal GUID As String, ByVal Edificio As Archivi.Edificio.Edificio) As Double
        On Error Resume Next
        Dim i As Integer
        Dim m As Double

        m = Nothing

        For i = 1 To gb_numZone
            Select Case cosa

                Case E_COSA_S_V.UI
                    If gb_Zone(i).GUIDUI_ZR = GUID Then

                        m += gb_Zone(i).SUtile

                    End If


                Case E_COSA_S_V.TUTTO

                    m += gb_Zone(i).SUtile


            End Select
        Next i
        m = m
        Return m

    End Function
    ''' <summary>
    ''' Sums VNetto by unit or over all zones. The RAFFassente flag does not matter here.
    ''' </summary>
    Public Function Calcola_VolumeNetto(ByVal cosa As E_COSA_S_V, ByVal GUID As String, ByVal Edificio As Archivi.Edificio.Edificio) As Double
        On Error Resume Next
        Dim i As Integer
        Dim m As Double
        m = Nothing
        For i = 1 To gb_numZone
            Select Case cosa

                Case E_COSA_S_V.UI
                    If gb_Zone(i).GUIDUI_ZR = GUID Then

                        m += gb_Zone(i).VNetto

                    End If


                Case E_COSA_S_V.TUTTO

                    m += gb_Zone(i).VNetto


            End Select
        Next i
        m = m
        Return m

    End Function
    ''' <summary>
    ''' The scope is chosen from the GUID, not passed in. If GUID_UI equals Edificio.GUID, all zones
    ''' are summed. Otherwise cosa stays UI, its default value, and only that unit's zones count.
    ''' </summary>
    Public Function Calcola_VolumeLordo_H(ByVal GUID_UI As String, ByVal Edificio As Archivi.Edificio.Edificio) As Double
        On Error Resume Next
        Dim i As Integer
        Dim cosa As E_COSA_S_V
        Dim m As Double
        If Edificio.GUID = GUID_UI Then
            cosa = E_COSA_S_V.TUTTO
        End If
        m = Nothing

        For i = 1 To gb_numZone
            Select Case cosa

                Case E_COSA_S_V.UI
                    If gb_Zone(i).GUIDUI_ZR = GUID_UI Then

                        m += gb_Zone(i).VLordo


                    End If


                Case E_COSA_S_V.TUTTO
                    m += gb_Zone(i).VLordo
            End Select
        Next i
        m = m
        Return m

    End Function
    ''' <summary>
    ''' Same scope rule as Calcola_VolumeLordo_H, but zones marked RAFFassente are skipped in both
    ''' branches.
    ''' </summary>
    Public Function Calcola_VolumeLordo_C(ByVal GUID_UI As String, ByVal Edificio As Archivi.Edificio.Edificio) As Double
        On Error Resume Next
        Dim i As Integer
        Dim cosa As E_COSA_S_V

        If Edificio.GUID = GUID_UI Then
            cosa = E_COSA_S_V.TUTTO
        End If
        Dim m As Double
        m = Nothing

        For i = 1 To gb_numZone
            Select Case cosa

                Case E_COSA_S_V.UI
                    If gb_Zone(i).GUIDUI_ZR = GUID_UI And gb_Zone(i).RAFFassente = False Then

                        m += gb_Zone(i).VLordo


                    End If


                Case E_COSA_S_V.TUTTO
                    If gb_Zone(i).RAFFassente = False Then


                        m += gb_Zone(i).VLordo
                    End If

            End Select
        Next i
        m = m

        Return m

    End Function
    ''' <summary>
    ''' Fills the caller's array with unheated-zone names from index 1, growing it one slot per
    ''' zone. Slot 0 keeps whatever value it had. With no unheated zones the array comes back
    ''' exactly as it was passed, even if that is Nothing.
    ''' </summary>
    Public Sub Recupera_Nomi_ZoneNon(ByRef NomiZoneNon() As String)
        On Error Resume Next
        Dim ni As Short
        For ni = 1 To gb_numZoneNon
            ReDim Preserve NomiZoneNon(ni)
            NomiZoneNon(ni) = gb_ZoneNon(ni).Nome
        Next ni
    End Sub

    ''' <summary>
    ''' Builds "prefix N" from N = 1 upward until no heated zone name and no exclusion entry
    ''' matches, ignoring case. With zones "Zona 1" and "Zona 2" and the exclusion "zona 3", it
    ''' tries 1, 2 and 3, then 4, checks the zones again and returns "Zona 4".
    ''' </summary>
    Public Function GetNomeNuovaZona(ByVal prefisso As String, Optional ListaEsclusione As Generic.List(Of String) = Nothing) As String
        On Error Resume Next
        Dim Conteggio As Integer
        Conteggio = 1
        Dim Nome As String = String.Format("{0} {1}", prefisso, Conteggio.ToString)
        Dim i As Integer
RicontrollaZone:
        i = 1
        ' The zone scan restarts at 1 after each bump, because the new name can clash with a zone
        ' already passed.
        Do Until i > gb_numZone
            If gb_Zone(i).Nome.ToLower = Nome.ToLower Then
                Conteggio = Conteggio + 1
                Nome = String.Format("{0} {1}", prefisso, Conteggio.ToString)
                i = 1
            Else
                i = i + 1
            End If
        Loop
        ' The exclusion list is checked after the zones; on each clash the zones and then the
        ' list are checked again from the start.
        If Not ListaEsclusione Is Nothing Then
            i = 0
            Do Until i > ListaEsclusione.Count - 1
                If ListaEsclusione.Item(i).ToLower = Nome.ToLower Then
                    Conteggio = Conteggio + 1
                    Nome = String.Format("{0} {1}", prefisso, Conteggio.ToString)
                    i = 0
                    GoTo RicontrollaZone
                Else
                    i = i + 1
                End If
            Loop

        End If

        Return Nome
    End Function

    ''' <summary>
    ''' Same naming loop as GetNomeNuovaZona, but checked against unheated zone names.
    ''' </summary>
    Public Function GetNomeNuovaZonaNon(ByVal prefisso As String, Optional ListaEsclusione As Generic.List(Of String) = Nothing) As String
        On Error Resume Next
        Dim Conteggio As Integer = 1
        Dim Nome As String = String.Format("{0} {1}", prefisso, Conteggio.ToString)
        Dim i As Integer
RicontrollaZone:
        i = 1
        Do Until i > gb_numZoneNon
            If gb_ZoneNon(i).Nome.ToLower = Nome.ToLower Then
                Conteggio = Conteggio + 1
                Nome = String.Format("{0} {1}", prefisso, Conteggio.ToString)
                i = 1
            Else
                i = i + 1
            End If
        Loop

        If Not ListaEsclusione Is Nothing Then

            i = 0
            Do Until i > ListaEsclusione.Count - 1
                If ListaEsclusione.Item(i).ToLower = Nome.ToLower Then
                    Conteggio = Conteggio + 1
                    Nome = String.Format("{0} {1}", prefisso, Conteggio.ToString)
                    i = 0
                    GoTo RicontrollaZone
                Else
                    i = i + 1
                End If
            Loop

        End If

        Return Nome
    End Function

    ''' <summary>
    ''' Maps a structure to its Italian label. An opening and an opaque door both give "Porta".
    ''' Nothing, an unknown Tipo or a subkind without a Case, such as M_MURATURA, falls through to
    ''' String.Empty.
    ''' </summary>
    Public Shared Function Stringa_TipologiaStruttura(ByVal strutturaAttuale As STRUTTURA_STRUTTURE) As String
        On Error Resume Next
        If strutturaAttuale Is Nothing Then Return String.Empty

        Select Case strutturaAttuale.Tipo

            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                Return ("Porta")
            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case strutturaAttuale.TipoOpaca
                    Case E_TIPO_OPACA.E_PARETE
                        Return ("Parete")
                    Case E_TIPO_OPACA.E_PAVIMENTO
                        Return ("Pavimento")
                    Case E_TIPO_OPACA.E_COPERTURA
                        Return ("Copertura")
                    Case E_TIPO_OPACA.E_PORTE
                        Return ("Porta")
                    Case E_TIPO_OPACA.E_CASSONETTO
                        Return ("Cassonetto")
                    Case E_TIPO_OPACA.E_SOFFITTO
                        Return ("Soffitto")
                    Case E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                        Return ("Vetro")
                End Select
            Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case strutturaAttuale.TipoPrecalcolata
                    Case E_TIPO_PRECALCOLATA.E_PARETE
                        Return ("Parete")
                    Case E_TIPO_PRECALCOLATA.E_PAVIMENTO
                        Return ("Pavimento")
                    Case E_TIPO_PRECALCOLATA.E_COPERTURA
                        Return ("Copertura")
                    Case E_TIPO_PRECALCOLATA.E_PORTE
                        Return ("Porta")
                    Case E_TIPO_PRECALCOLATA.E_CASSONETTO
                        Return ("Cassonetto")
                    Case E_TIPO_PRECALCOLATA.E_SOFFITTO
                        Return ("Soffitto")

                End Select
            Case E_TIPO_STRUTTURA.FINESTRA
                Return ("Serramento")

            Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Return ("Stru. vs terreno")
            Case E_TIPO_STRUTTURA.PONTE
                Return ("Ponte termico")

        End Select

        Return String.Empty

    End Function

    ''' <summary>
    ''' Same branching as Stringa_TipologiaStruttura, returning 16-pixel resource bitmaps. Openings
    ''' share the door icon. Anything unmatched returns Nothing.
    ''' </summary>
    Public Shared Function Icona_TipologiaStruttura(ByVal strutturaAttuale As STRUTTURA_STRUTTURE) As System.Drawing.Bitmap
        On Error Resume Next
        Select Case strutturaAttuale.Tipo

            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                Return My.Resources.porta_16
            Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case strutturaAttuale.TipoOpaca
                    Case E_TIPO_OPACA.E_PARETE
                        Return My.Resources.parete_16
                    Case E_TIPO_OPACA.E_PAVIMENTO
                        Return My.Resources.solaio_16
                    Case E_TIPO_OPACA.E_COPERTURA
                        Return My.Resources.copertura_16
                    Case E_TIPO_OPACA.E_PORTE
                        Return My.Resources.porta_16
                    Case E_TIPO_OPACA.E_CASSONETTO
                        Return My.Resources.cassonetto_16
                    Case E_TIPO_OPACA.E_SOFFITTO
                        Return My.Resources.soffitto_16
                    Case E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                        Return My.Resources.vetro_16
                End Select
            Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case strutturaAttuale.TipoPrecalcolata
                    Case E_TIPO_PRECALCOLATA.E_PARETE
                        Return My.Resources.parete_16
                    Case E_TIPO_PRECALCOLATA.E_PAVIMENTO
                        Return My.Resources.solaio_16
                    Case E_TIPO_PRECALCOLATA.E_COPERTURA
                        Return My.Resources.copertura_16
                    Case E_TIPO_PRECALCOLATA.E_PORTE
                        Return My.Resources.porta_16
                    Case E_TIPO_PRECALCOLATA.E_CASSONETTO
                        Return My.Resources.cassonetto_16
                    Case E_TIPO_PRECALCOLATA.E_SOFFITTO
                        Return My.Resources.soffitto_16

                End Select
            Case E_TIPO_STRUTTURA.FINESTRA
                Return My.Resources.finestr_16

            ' Structures facing the ground reuse the floor icon, so the icon alone does not tell
            ' them from floors.
            Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Return My.Resources.solaio_16
            Case E_TIPO_STRUTTURA.PONTE
                Return My.Resources.ponte_vert_16
        End Select
        Return Nothing

    End Function


End Class
#End Region

' Holds the measurement, placement and graphic properties of a Struttura, plus the constructors
' and a few geometry and percentage helpers. Each property is mapped to a short XML name ("sNN")
' and, for most of them, to a ProtoBuf field number. Point and vector values that are not directly
' serializable sit in XmlIgnore properties, and companion "...Serialize" properties convert them
' to and from SerializablePointF. Both constructors run init for the defaults.
' PercentualiAttribuzioneNulla and SistemaPercentualiPonti work on the same pair of "|"-separated
' strings: GUIDStrutturaAssociata and PercStrutturaAssociata.
Imports RensaTra.Classi
Imports System.Xml.Serialization
Imports WW.Cad.Geom
Imports WW.Math
Imports TERMOLOG.Strumenti
Imports LOGICAL.ControlliBase
Imports LOGICAL.Strumenti
Imports ProtoBuf
Imports TERMOLOG.Computi
Imports System.Xml

Namespace ElementiGrafici
Partial Public Class Struttura
    Implements ICloneable
    'commenti di XML_serialize

    'AREA--------------------------------------------------    
    <XmlAttribute("s73"), ProtoMember(73)>
    Public Property U13370 As Double

    <XmlAttribute("s74"), ProtoMember(74)>
    Public Property TabellaDB As String

    <XmlAttribute("s75"), ProtoMember(75)>
    Public Property IDZNR As Integer

    <XmlAttribute("s76"), ProtoMember(76)>
    Public Property NomeZNR As String

    <XmlAttribute("s77"), ProtoMember(77)>
    Public Property idSopra As String   'GUID del componente superiore (usato solo per pareti verticali)


    <XmlAttribute("s78"), ProtoMember(78)>
    Public Property idSotto As String   'GUID del componente inferiore (usato solo per pareti verticali)

    <XmlAttribute("s79"), ProtoMember(79)>
    Public Property Lunghezza As Single

    <XmlAttribute("s80"), ProtoMember(80)>
    Public Property Yie As Double

    <XmlAttribute("s81"), ProtoMember(81)>
    Public Property U As Single

    <XmlAttribute("s82"), ProtoMember(82)>
    Public Property Orientamento As String

    <XmlAttribute("s83"), ProtoMember(83)>
    Public Property Intervento As Boolean

    <XmlAttribute("s84"), ProtoMember(84)>
    Public Property Divisore As Double = 1

    <XmlAttribute("s85"), ProtoMember(85)>
    Public Property Verso As String

    <XmlAttribute("s86"), ProtoMember(86)>
    Public Property Malata As Boolean

    <XmlAttribute("s87"), ProtoMember(87)>
    Public Property Nome As String

    <XmlAttribute("s88"), ProtoMember(88)>
    Public Property Spessore As Single

    <XmlAttribute("s89"), ProtoMember(89)>
    Public Property Tramezzo As Boolean

    ''' <summary>
    ''' Written as the XML element s90 but it has no ProtoMember, so protobuf does not carry it;
    ''' both constructors assign a fresh Primitiva.
    ''' </summary>
    <XmlElement("s90")>
    Public Property Grafica As Primitiva

    <XmlAttribute("s91"), ProtoMember(91)>
    Public Property AreaStruttureCircostanti As Single
    '-SE momentaneamente questa proprietà sopra è immutata (riportata per retro compatibilita)
    '- grafica finestra
    ' Proprietà Tutte le finestre che possono appartenre ad una muro
    '                          devono avere impostate queste sotto 
    '                          in altro modo non verrano caricate !!!!!!!!
    <XmlAttribute("s92"), ProtoMember(92)>
    Public Property GUIDMadre As String 'GUID del muro madre
    <XmlAttribute("s93"), ProtoMember(93)>
    Public Property GUIDUnitàImmobiliare As String 'GUID dell'Unitàimmobiliare (CONDOMINIO)
    <XmlAttribute("s94"), ProtoMember(94)>
    Public Property GUIDLocale As String    'GUID del Locale in quale è compresa la struttura
    <XmlAttribute("s95"), ProtoMember(95)>
    Public Property GUIDIFC As String  'GUID Struttura se IFC  affinchè possa Allinearli in fase di Import/Export
    ''' <summary>
    ''' Marked XmlIgnore and given no ProtoMember, so neither serializer persists it.
    ''' </summary>
    <XmlIgnore()>
    Public Property GUIDAltriLocali As String  'GUID per Muri comuni /Orizzontamenti /etc...
    <XmlAttribute("s100"), ProtoMember(100)>
    Public Property AreaFinestra As Single


    '           **** ANTE  FINO ALLA s117 ****
    '          **** CAMPI MANTENUTI PER RETROCOMPATIVIA INTERNA DB ****
    <XmlAttribute("s101"), ProtoMember(101)>
    Public Property FinestraNonRettangolare As Boolean
    <XmlAttribute("s102"), ProtoMember(102)>
    Public Property HSotto As Single
    <XmlAttribute("s103"), ProtoMember(103)>
    Public Property H As Single
    <XmlAttribute("s104"), ProtoMember(104)>
    Public Property H1 As Single
    <XmlAttribute("s105"), ProtoMember(105)>
    Public Property H2 As Single
    <XmlAttribute("s106"), ProtoMember(106)>
    Public Property H1Netta As Single
    <XmlAttribute("s107"), ProtoMember(107)>
    Public Property H2Netta As Single
    <XmlAttribute("s108"), ProtoMember(108)>
    Public Property L_A_Netta As Single
    <XmlAttribute("s109"), ProtoMember(109)>
    Public Property Sonda As Boolean
    ''' <summary>
    ''' PointF is kept out of the XML; its value travels through Sonda_PosSerialize and starts as
    ''' PointF.Empty.
    ''' </summary>
    <XmlIgnore()>
    Public Property Sonda_Pos As PointF = PointF.Empty
    ''' <summary>
    ''' The setter converts the wrapper back with CType, and the getter wraps the current Sonda_Pos
    ''' in a new SerializablePointF on every read.
    ''' </summary>
    <XmlElement("s110"), ProtoMember(110)>
    Public Property Sonda_PosSerialize As SerializablePointF
        Set(ByVal _value As SerializablePointF)

            Me.Sonda_Pos = CType(_value, PointF)
        End Set
        Get
            Return New SerializablePointF(Me.Sonda_Pos)
        End Get
    End Property
    ''' <summary>
    ''' Not persisted by either serializer; init assigns an empty list so it is not Nothing after
    ''' construction.
    ''' </summary>
    <XmlIgnore()>
    Public Property Creste As List(Of PointF)
    <XmlAttribute("s111"), ProtoMember(111)>
    Public Property HDaTerra As Single
    <XmlAttribute("s112"), ProtoMember(112)>
    Public Property DistanzadaP1 As Single
    ''' <summary>
    ''' Converts between the distance entered for the window's insertion point and DistanzadaP1,
    ''' which is measured to the centre. Example with Lunghezza = 1.2 and ALTO_SINISTRA: setting 3
    ''' stores 3 + 0.6 = 3.6, and reading gives 3.6 - 0.6 = 3 back. For a PuntoInserimento outside
    ''' the listed cases, the setter leaves DistanzadaP1 unchanged.
    ''' </summary>
    Public Property DistanzaFinestra As Double
        Set(ByVal _value As Double)

            '-questa distanaza è impostata nell'Inspector Finestra
            '-sempre rispetto al p1
            Select Case PuntoInserimento
                Case E_PUNTO_INSERIMENTO.BARICENTRO
                    Me.DistanzadaP1 = _value
                Case E_PUNTO_INSERIMENTO.ALTO_SINISTRA,
                    E_PUNTO_INSERIMENTO.BASSO_SINISTRA
                    Me.DistanzadaP1 = _value + Me.Lunghezza / 2.0
                Case E_PUNTO_INSERIMENTO.ALTO_DESTRA,
                    E_PUNTO_INSERIMENTO.BASSO_DESTRA
                    Me.DistanzadaP1 = _value - Me.Lunghezza / 2.0
            End Select
        End Set
        Get
            ' d stays 0 when PuntoInserimento matches none of the cases, so the getter then
            ' returns 0.
            Dim d As Double
            Select Case PuntoInserimento
                Case E_PUNTO_INSERIMENTO.BARICENTRO
                    d = Me.DistanzadaP1
                Case E_PUNTO_INSERIMENTO.ALTO_SINISTRA,
                    E_PUNTO_INSERIMENTO.BASSO_SINISTRA
                    d = Me.DistanzadaP1 - Me.Lunghezza / 2.0
                Case E_PUNTO_INSERIMENTO.ALTO_DESTRA,
                    E_PUNTO_INSERIMENTO.BASSO_DESTRA
                    d = Me.DistanzadaP1 + Me.Lunghezza / 2.0
            End Select
            Return d
        End Get
    End Property
    ''' <summary>
    ''' Not written to XML directly; init sets it to (1, 0), and VersoreEsternoSerialize carries it.
    ''' </summary>
    <XmlIgnore()>
    Public Property VersoreEsterno As WW.Math.Vector2D
    <XmlElement("s113"), ProtoMember(113)>
    Public Property VersoreEsternoSerialize As SerializablePointF
        Get
            ' The components pass through PointF, which stores Single values, so any extra
            ' precision is lost when the value is saved and reloaded.
            Return New SerializablePointF(New PointF(VersoreEsterno.X, VersoreEsterno.Y))
        End Get
        Set(ByVal _value As SerializablePointF)
            VersoreEsterno = New WW.Math.Vector2D(_value.X, _value.Y)
        End Set
    End Property
    <XmlAttribute("s114"), ProtoMember(114)>
    Public Property Testo As String

    <XmlAttribute("s115"), ProtoMember(115)>
    Public Property DimensioniAuto As Boolean
    <XmlAttribute("s116"), ProtoMember(116)>
    Public Property IdLivello As Integer
    <XmlAttribute("s117"), ProtoMember(117)>
    Public Property SchermoOpaca As Integer
    '           ***************************
    '           ***CAMPI RINNOVATI  ***
    '           **************************
    <XmlAttribute("s118"), ProtoMember(118)>
    Public Property VersoZNR As Boolean
    ''' <summary>
    ''' Carries neither an XmlAttribute nor a ProtoMember, so protobuf does not store it.
    ''' </summary>
    Public Property TipoZNR As Integer
    <XmlAttribute("s119"), ProtoMember(119)> 'Radiatore Sinistra 
    Public Property RadiatoreSx As Boolean
    <XmlAttribute("s120"), ProtoMember(120)> 'Radiatore Destra
    Public Property RadiatoreDx As Boolean

    <XmlAttribute("s121"), ProtoMember(121)>
    Public Property Hnetta As Single
    <XmlAttribute("s122"), ProtoMember(122)>
    Public Property HSotto2 As Single   'H2



    <XmlAttribute("s123"), ProtoMember(123)>
    Public Property PercPonte As Single 'PERCENTUALE PONTE
    <XmlAttribute("s124"), ProtoMember(124)>
    Public Property Vicina As Boolean 'Struttura adiacente

    <XmlAttribute("s125"), ProtoMember(125)>
    Public Property GUID_Fotovoltaico As String 'GUID del'elemento Termico Fotovoltaico associato

    <XmlAttribute("s126"), ProtoMember(126)>
    Public Property GUID_Termico As String  'GUID del'elemento Termico associato

    <XmlAttribute("s127"), ProtoMember(127)>
    Public Property PercStrutturaAssociata As String
    <XmlAttribute("s128"), ProtoMember(128)>
    Public Property ConsideraOstacolo As Integer

    <XmlAttribute("s129"), ProtoMember(129)>
    Public Property indexConsideraOstacolo As Byte

    <XmlAttribute("s130"), ProtoMember(130)>
    Public Property diametroAlbero As Double

    ''' <summary>
    ''' Stored through centroAlberoSerialize, using the same PointF conversion as VersoreEsterno, so
    ''' it also keeps only Single precision.
    ''' </summary>
    <XmlIgnore()>
    Public Property centroAlbero As WW.Math.Point2D


    <XmlElement("s131"), ProtoMember(131)>
    Public Property centroAlberoSerialize As SerializablePointF
        Get
            Return New SerializablePointF(New PointF(centroAlbero.X, centroAlbero.Y))
        End Get
        Set(ByVal _value As SerializablePointF)
            centroAlbero = New WW.Math.Point2D(_value.X, _value.Y)
        End Set
    End Property

    <XmlAttribute("s132"), ProtoMember(132)>
    Public Property modelloAlbero As String

    <XmlAttribute("s133"), ProtoMember(133)>
    Public Property categoriaWizardPonti As E_CATEGORIA_PONTE_WIZARD

    <XmlAttribute("s134"), ProtoMember(134)>
    Public Property GUIDLocaleUtente As String

    <XmlAttribute("s135"), ProtoMember(135)>
    Public Property AreaMin1p5 As Double

    <XmlAttribute("s136"), ProtoMember(136)>
    Public Property flippa As Boolean

    Public Sub New()
        init()
    End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, a failure in init or in building the Primitiva is swallowed
    ''' and the following statements still run. The Primitiva that init created is then replaced by
    ''' one built from _tipo.
    ''' </summary>
    Sub New(_tipo As E_TIPO_OGGETTO_DISPERSIONI)
        On Error Resume Next
        init()
        Tipo = _tipo
        Grafica = New Primitiva(_tipo, False, False)
    End Sub
    ''' <summary>
    ''' Every construction generates a new GUID and resets the graphic, the property bag, the
    ''' default dimensions (5 x 5 x 10), the reflectance 0.55 and the obstacle indexes.
    ''' </summary>
    Private Sub init()

        GUIDIFC = ""
        GUID = System.Guid.NewGuid().ToString
        Grafica = New Primitiva(Primitiva.ETIPO.NONSO, False, False)
        Proprietà = New PropertyBAG
        DimensioniAuto = True
        VersoZNR = True
        VersoreEsterno = New WW.Math.Vector2D(1, 0)

        Note = ""

        Rettangolare = True
        Larghezza = 5
        Profondita = 5
        Altezza = 10
        AggettiAutomatici = True

        GUIDTermoPAD = ""
        GammaManuale = False
        BetaManuale = False
        AreaSoppalco = 0.0R
        AreaMin1p5 = 0.0R
        Beta = 0.0R
        Gamma = 0.0R
        TipoTetto = 0
        Creste = New List(Of PointF)
        Tipologia = ""
        TipologiaIFC = ""
        GUIDStrutturaAssociata = ""
        Rivestimento_Colore = E_COLORE_INTERNO.IntonacoComuneChiaro
        Rivestimento_Riflettanza = 0.55
        indexConsideraOstacolo = 0
        ConsideraOstacolo = 0
        flippa = False
    End Sub
    ''' <summary>
    ''' Returns True when either string is empty, or when the numeric entries of
    ''' PercStrutturaAssociata add up to 0. Example: "0|0" gives True and "50|50" gives False. Val
    ''' reads only a leading number, so non-numeric text counts as 0.
    ''' </summary>
    Public Function PercentualiAttribuzioneNulla() As Boolean
        On Error Resume Next
        'ritorna il valore false se pur esistendo sia la GUIDStrutturaAssociata che PercStrutturaAssociata 
        'questa non è stata individuata nel computo
        If Me.GUIDStrutturaAssociata = "" OrElse Me.PercStrutturaAssociata = "" Then Return True
        Dim ar_GUID() As String = Me.PercStrutturaAssociata.Split(CType("|", Char))
        Dim somma As Double

        For i As Integer = 0 To ar_GUID.Length - 1
            ' Empty entries, such as those produced by a trailing or doubled "|", are skipped.
            If ar_GUID(i) = "" Then
                Continue For
            End If
            somma += Val(ar_GUID(i))
        Next
        Return somma = 0
    End Function

    ''' <summary>
    ''' Normalizes the associated GUID and percentage lists. It turns ";" into "|" and drops one
    ''' trailing separator. Then it rebuilds the percentages as equal shares when they are missing
    ''' or their count differs from the GUID count. When there is no GUID, the percentages are
    ''' cleared.
    ''' </summary>
    Public Sub SistemaPercentualiPonti()
        On Error Resume Next
        'se globale =  "" assicura anche che pdd sia =""
        If Me.GUIDStrutturaAssociata <> "" Then
            Me.GUIDStrutturaAssociata = Me.GUIDStrutturaAssociata.Replace(";", "|")
            If Me.GUIDStrutturaAssociata <> "" AndAlso Me.GUIDStrutturaAssociata.EndsWith(CType("|", Char)) Then
                Me.GUIDStrutturaAssociata = Me.GUIDStrutturaAssociata.Substring(0, Me.GUIDStrutturaAssociata.Length - 1)
            End If

            If Me.PercStrutturaAssociata <> "" AndAlso Me.PercStrutturaAssociata.EndsWith(CType("|", Char)) Then
                Me.PercStrutturaAssociata = Me.PercStrutturaAssociata.Substring(0, Me.PercStrutturaAssociata.Length - 1)
            End If

            ' Counts are compared using the raw Split lengths, so empty entries are counted here.
            ' Example: GUIDs "a;b;c;" become "a|b|c", and with "50|50" the counts are 3 and 2, so
            ' a rebuild follows.
            If Me.PercStrutturaAssociata = "" OrElse Me.GUIDStrutturaAssociata.Split(CType("|", Char)).Length <> Me.PercStrutturaAssociata.Split(CType("|", Char)).Length Then
                'potrebbe esser impostata la guid a vuoto!!
                Dim numGuid As Integer
                Dim ar_GUID() As String = Me.GUIDStrutturaAssociata.Split(CType("|", Char))
                For Each guid1 As String In ar_GUID
                    If guid1 = "" Then
                        Continue For
                    End If
                    numGuid += 1
                Next
                ' The division is floating point, so 3 GUIDs give 33.33333. If there are no
                ' non-empty GUIDs the result is Infinity, the loop below does not run, and the
                ' list ends up empty.
                Dim percentuale As Single = 100 / numGuid
                Me.PercStrutturaAssociata = ""
                For i As Integer = 1 To numGuid
                    ' Str puts a leading space before positive numbers, which Trim removes, and
                    ' always uses "." as the decimal separator; e.g. "33.33333|33.33333|33.33333".
                    Me.PercStrutturaAssociata = Me.PercStrutturaAssociata & Str(percentuale).Trim & "|"
                Next
                If Me.PercStrutturaAssociata.EndsWith(CType("|", Char)) Then
                    Me.PercStrutturaAssociata = Me.PercStrutturaAssociata.Substring(0, Me.PercStrutturaAssociata.Length - 1)
                End If
            End If
        Else
            'anche Me.PercStrutturaAssociata =""
            Me.PercStrutturaAssociata = ""

        End If
    End Sub
    ''' <summary>
    ''' Compares squared distances from p to the first and second points of Grafica, so no square
    ''' root is needed. H1 is returned when the first point is strictly closer, otherwise H2 (ties
    ''' included). Example: with points (0,0) and (4,0), p = (1,0) gives 1 &lt; 9, so H1.
    ''' </summary>
    Public Function getHMuroAtP(p As PointF) As Single
        On Error Resume Next
        'ritorno l'altezza del lato più vicino
        Dim q As Single
        ' If Grafica or its points are missing, the failing assignments are skipped and q and q2
        ' stay 0, so the result falls to H2.
        q = (Me.Grafica.Punti(0).X - p.X) ^ 2 + (Me.Grafica.Punti(0).Y - p.Y) ^ 2
        Dim q2 As Single
        q2 = (Me.Grafica.Punti(1).X - p.X) ^ 2 + (Me.Grafica.Punti(1).Y - p.Y) ^ 2
        If (q < q2) Then
            Return H1
        Else
            Return H2
        End If
    End Function
    ''' <summary>
    ''' seg1 is the drawn line from Punti(0) to Punti(1). seg2 is the same line shifted by half of
    ''' Spessore along the normal (-seno, coseno) for E_SINISTRA, or the opposite way for E_DESTRA.
    ''' For any other alignment, seg2 equals seg1.
    ''' </summary>
    Public Sub GetGuideMuro(ByRef seg1 As WW.Math.Geometry.Segment2D, ByRef seg2 As WW.Math.Geometry.Segment2D)
        On Error Resume Next
        'torna le due guide dei muri interno ( linea di sopra) ed esterno (di sotto)
        Dim p1X As Single = Me.Grafica.Punti(0).X
        Dim p1Y As Single = Me.Grafica.Punti(0).Y
        Dim p2x As Single = Me.Grafica.Punti(1).X
        Dim p2y As Single = Me.Grafica.Punti(1).Y
        seg1 = New WW.Math.Geometry.Segment2D(p1X, p1Y, p2x, p2y)
        ' The length is computed in Double and narrowed to Single. When it is zero the direction
        ' is undefined, so the method returns with seg2 left as the caller passed it.
        Dim c As Single = CType(Math.Sqrt((CType((CType(p2x, Double) - p1X) ^ 2, Double) + (CType((CType(p2y, Double) - p1Y) ^ 2, Double)))), Single)
        If c = 0 Then
            Exit Sub
        End If
        'cosñnpiangolo retto
        Dim coseno As Single = CType(((CType(p2x, Double) - p1X) / c), Single)
        Dim seno As Single = CType(((CType(p2y, Double) - p1Y) / c), Single)
        Select Case Me.Allineamento
            Case E_TIPO_ALLINEAMENTO.E_SINISTRA
                p1X -= CType((seno * (Me.Spessore / 2)), Single)
                p1Y += CType((coseno * (Me.Spessore / 2)), Single)
                p2x -= CType((seno * (Me.Spessore / 2)), Single)
                p2y += CType((coseno * (Me.Spessore / 2)), Single)

            Case E_TIPO_ALLINEAMENTO.E_DESTRA
                ' Example: with points (0,0) and (10,0) and Spessore 0.3, coseno = 1 and seno = 0,
                ' so E_DESTRA gives y = -0.15 and E_SINISTRA gives y = +0.15 for both ends.
                p1X += CType((seno * (Me.Spessore / 2)), Single)
                p1Y -= CType((coseno * (Me.Spessore / 2)), Single)
                p2x += CType((seno * (Me.Spessore / 2)), Single)
                p2y -= CType((coseno * (Me.Spessore / 2)), Single)
        End Select
        seg2 = New WW.Math.Geometry.Segment2D(p1X, p1Y, p2x, p2y)
    End Sub

End Class
End Namespace

' Models one generation system of a building's plant: which services it supplies (heating H, hot
' water W, cooling C and their combinations), which building plant systems it feeds through
' GUID_SI_H/W/C, its cost data and its generators. Carica_INPUT_Generatori fills generatori_DB
' from the project database, then builds one typed generator per record into generatori_XML. The
' calculation stage fills generatori_CALCOLO and outH/outW/outC, which EtaGn and EtaU turn into
' efficiencies. The Serve_* checks, driven by Servizio, steer most queries, and several of them
' read the shared ClGlobal building and reload heated zones from the database. ReadXml and
' WriteXml persist the input fields in a fixed element order, while generator and output
' properties carry XmlIgnore.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization

<Serializable()> _
Public Class cl_CentraleTermica
    Implements ICloneable

    ''' <summary>
    ''' Services a plant can supply. The letters combine heating (H), hot water (W) and cooling (C),
    ''' as the string conversions below show. NC, COGENERATORE and CHP_o_TLR have no text in
    ''' Servizio_DaEnum_aString, Text or Servizio_Stringa, and none of the Serve_H/W/C checks is
    ''' true for them.
    ''' </summary>
    Public Enum E_SERVIZIO_Centrale_Termica
        H = 0
        W = 1
        HW = 2
        C = 3
        HC = 4
        HCW = 5
        NC = 6
        ' named by 021's UNI/TS 11300 calculation
        COGENERATORE = 7
        ' used by 021 Elementi/Attestato.EsportaXML.vb (cogeneration or district heating service)
        CHP_o_TLR = 8
    End Enum

    ''' <summary>
    ''' Every new plant gets a fresh GUID. The default name matches CreaNome_Default(0), so a plant
    ''' built here reads as the first generation system until it is renamed.
    ''' </summary>
    Public Sub New(ByVal _Servizio As E_SERVIZIO_Centrale_Termica)

        ' On Error Resume Next skips any failing statement and continues with the next one. The
        ' same applies in every routine below that uses it.
        On Error Resume Next

        GUID = System.Guid.NewGuid().ToString()
        Servizio = _Servizio
        Nome = "Sistema di generazione 1"
    End Sub
    ''' <summary>
    ''' Unlike the other constructor, this one leaves Servizio at its default enum value 0, which is
    ''' H. A caller that needs another service must set Servizio afterwards, for example through
    ''' ReadXml.
    ''' </summary>
    Public Sub New()

        On Error Resume Next

        GUID = System.Guid.NewGuid().ToString()
        Nome = "Sistema di generazione 1"
    End Sub

    ''' <summary>
    ''' Matching ignores case, because both the input and each label are lowered. For example, "acs"
    ''' and "ACS" both give W. A string matching no label falls off the end of the function and
    ''' returns the enum default, H.
    ''' </summary>
    Public Shared Function Servizio_DaString_aEnum(ByVal s As String) As E_SERVIZIO_Centrale_Termica

        On Error Resume Next

        Select Case s.ToLower
            Case "Riscaldamento".ToLower
                Return E_SERVIZIO_Centrale_Termica.H
            Case "Riscaldamento+ACS".ToLower
                Return E_SERVIZIO_Centrale_Termica.HW
            Case "ACS".ToLower
                Return E_SERVIZIO_Centrale_Termica.W
            Case "Raffrescamento".ToLower
                Return E_SERVIZIO_Centrale_Termica.C
            Case "Riscaldamento+Raffrescamento".ToLower
                Return E_SERVIZIO_Centrale_Termica.HC
            Case "Riscaldamento+Raffrescamento+ACS".ToLower
                Return E_SERVIZIO_Centrale_Termica.HCW
        End Select
    End Function
    ''' <summary>
    ''' This is the inverse of Servizio_DaString_aEnum for the six combined services. For NC,
    ''' COGENERATORE and CHP_o_TLR no case matches, so the function returns Nothing.
    ''' </summary>
    Public Shared Function Servizio_DaEnum_aString(ByVal e As E_SERVIZIO_Centrale_Termica) As String

        On Error Resume Next

        Select Case e
            Case E_SERVIZIO_Centrale_Termica.H
                Return "Riscaldamento"
            Case E_SERVIZIO_Centrale_Termica.HW
                Return "Riscaldamento+ACS"
            Case E_SERVIZIO_Centrale_Termica.W
                Return "ACS"
            Case E_SERVIZIO_Centrale_Termica.C
                Return "Raffrescamento"
            Case E_SERVIZIO_Centrale_Termica.HC
                Return "Riscaldamento+Raffrescamento"
            Case E_SERVIZIO_Centrale_Termica.HCW
                Return "Riscaldamento+Raffrescamento+ACS"
        End Select
    End Function

    ''' <summary>
    ''' Marks a placeholder plant. Configura_EdificioSenzaImpianto sets it, and ReadXml infers it
    ''' from the name when the "f" element is absent.
    ''' </summary>
    Public Property Fittizio As Boolean
    ''' <summary>
    ''' Starts empty but is overwritten by both constructors. It is also the key under which
    ''' Carica_INPUT_Generatori loads this plant's generators from the database and their XML.
    ''' </summary>
    Public Property GUID As String = ""

    Public Property Nome As String = ""
    <XmlIgnore>
    Public Property ID_Cened As String = ""
    ''' <summary>
    ''' These three hold the GUIDs of the heating, hot-water and cooling plant systems this plant
    ''' feeds. Tipologia_SI_* looks them up in the building's collections, and ServeUI and the
    ''' temperature routines use them to find the zones and branches served.
    ''' </summary>
    Public Property GUID_SI_H As String = ""
    Public Property GUID_SI_W As String = ""
    Public Property GUID_SI_C As String = ""
    Public Property Servizio As E_SERVIZIO_Centrale_Termica
    Public Property boolUTA As Boolean = False
    ''' <summary>
    ''' The property default is True, but ReadXml resets it to False before reading. WriteXml omits
    ''' the element when the value is False, so a missing element reads back as False.
    ''' </summary>
    Public Property bool31 As Boolean = True
    ''' <summary>
    ''' WriteXml still writes it when it is non-empty, and ReadXml still reads it, so old files keep
    ''' round-tripping.
    ''' </summary>
    Public Property GUID_UTA As String = "" 'come varibile non la uso più, ho utilizzato la boolUTA
    Public Property MultiGenerazione_SenzaPrioritaGeneratori As Boolean = False
    Public Property CombinataHW_ConPrioritaW As Boolean = False

    ''' <summary>
    ''' These three drive FattoreDiProporzionamento. When sharing is switched on, the type picks how
    ''' ValoreRipartizioneImpianto is scaled: /1000 for thousandths, /100 for a percentage, or as
    ''' the divisor of the served surface or volume.
    ''' </summary>
    Public Property RipartisciImpianto As Boolean = False
    Public Property TipoRipartizioneImpianto As clProgetto.E_RIPARTIZIONE_IMPIANTO = clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_percentuale_imposta
    Public Property ValoreRipartizioneImpianto As Double = 100


    'PROVVISORIAMENTE AFFIANCO STATO AL SISTEMA IMPIANTISTICO, SUCCESSIVAMENTE VEDERE SE CONTINUARE AD UTILIZZARE QUESTO STATO E SE ELIMINARLO DAL SISTEMA IMPIANTISTICO
    Public Property Ibrida As Boolean
    ''' <summary>
    ''' Persisted as "gib". ReadXml sets it to an empty string when the element is missing, and
    ''' WriteXml skips it when it is empty.
    ''' </summary>
    Public Property GuidIbrida As String
    ''' <summary>
    ''' This is the class's default property, so plant(True) in VB calls it directly. It is computed
    ''' from the generators, independently of the stored Ibrida flag.
    ''' </summary>
    Default Public ReadOnly Property SistemaIbrido(ByVal OggettoIntervento As Boolean) As Boolean
        Get
            'Il si è ibrida se: Sono presenti temrica a condensazione + pdc (a compressione o ad assorbimento)
            Dim boolCondensazione As Boolean
            Dim boolPDC As Boolean
            ' With no generators loaded, the plant is never hybrid.
            If generatori_XML Is Nothing Then Return False
            For Each generatore As clGeneratoreBase_XML In generatori_XML
                ' When OggettoIntervento is True, only generators flagged as part of the
                ' intervention count. When it is False, every generator counts.
                If OggettoIntervento = True AndAlso generatore.OggettoIntervento = False Then Continue For
                ' The cast is safe only because it is reached after the category check, and
                ' AndAlso short-circuits it for other categories.
                If generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE AndAlso CType(generatore, clGeneratore_Gas_CombustibileFossile).EunGeneratoreACondensazione Then
                    boolCondensazione = True
                End If
                ' Both absorption and vapour-compression heat pumps count. Only the flags are
                ' collected here, because the two kinds may come from different generators.
                If generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO OrElse generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    boolPDC = True
                End If
            Next
            ' The plant is hybrid only when both kinds were found. For example, a condensing
            ' boiler plus a compression heat pump gives True, while two condensing boilers give
            ' False.
            If boolCondensazione = False Then
                Return False
            End If
            If boolPDC = False Then
                Return False
            End If
            Return True
        End Get

    End Property
    ''' <summary>
    ''' Backed by pstato, which starts as "STATODIFATTO". Configura_EdificioSenzaImpianto changes it
    ''' to "SENZAIMPIANTO", and WriteXml always writes it.
    ''' </summary>
    Public Property Stato As String
        Set(ByVal value As String)
            pstato = value
        End Set
        Get
            Return pstato
        End Get
    End Property
    <XmlIgnore>
    Public Property SostituisceScaldaacquaconPDC As Boolean
    Private pstato As String = "STATODIFATTO"

    ''' <summary>
    ''' Stored by ReadXml and WriteXml as "CatMiTE". It defaults to NC when the element is missing.
    ''' </summary>
    Public Property CategoriaMiTE As TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC

    Public Property CostoMiTE As Single
    Public Property CostoNonMiTE As Single
    Public Property IVA As Single
    <XmlIgnore>
    Public ReadOnly Property Costo As Single
        Get
            ' The total is a plain sum of the three stored amounts. For example, 1000 + 200 + 264
            ' gives 1464.
            Return CostoMiTE + CostoNonMiTE + IVA
        End Get
    End Property

    'OUTPUT:

    <XmlIgnore>
    Public Property generatori_DB As clCollezioneGeneratore_DB
    <XmlIgnore>
    Public Property generatori_XML As clCollezioneGeneratoreBase_XML
    <XmlIgnore>
    Public Property generatori_CALCOLO As clCollezioneGeneratoreCalcolo_2013


    '-------------------------------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Teleriscaldamento(ByVal OggettoIntervento As Boolean) As Boolean
        'Questa proprietà TRUE quando la centrale è collegata ad una rete di Teleriscaldamento
        'NON utilizzo per ora il fatto che TeleriscaldamentoFreddo sia un SI (Sistema Impiantistico) centralizzato a livello di edificio.
        Get
            ' Returns True as soon as one counted generator is district heating. The
            ' OggettoIntervento filter works as in SistemaIbrido.
            If Me.generatori_XML Is Nothing Then Return False
            For Each generatore As clGeneratoreBase_XML In generatori_XML
                If OggettoIntervento = True AndAlso generatore.OggettoIntervento = False Then Continue For
                If generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then Return True
            Next
            Return False
        End Get

    End Property
    ''' <summary>
    ''' True when at least one loaded generator is flagged as part of the intervention. It is False
    ''' when no generators are loaded.
    ''' </summary>
    Public ReadOnly Property OggettoIntervento As Boolean
        Get
            If Me.generatori_XML Is Nothing Then Return False
            For i As Integer = 0 To Me.generatori_XML.Count - 1
                If Me.generatori_XML(i).OggettoIntervento = True Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Restituisce il prodotto ... se è un generatore elettrico allora dovrebbe pesare per quello che è come efficienza e non 1
    ''' </summary>
    Public ReadOnly Property EtaGn(ByVal GUID_XML As String, ByVal servizio As ClGlobal.E_SERVIZIO) As Single
        Get
            ' Both collections must be loaded, otherwise the result is 0. A GUID that matches no
            ' generator, or a service other than H, W or C, also leaves the result at 0.
            If Me.generatori_XML Is Nothing OrElse Me.generatori_CALCOLO Is Nothing Then Return 0
            Dim ritorno As Single = 0
            For i As Integer = 0 To Me.generatori_XML.Count - 1
                If Me.generatori_XML(i).GUID_XML = GUID_XML Then
                    ' The calculation object is taken at the same index as the XML generator, so
                    ' both collections must list the generators in the same order.
                    Dim generatoreCALCOLO As clGeneratore_Calcolo_2013 = Me.generatori_CALCOLO(i)
                    If generatoreCALCOLO IsNot Nothing Then
                        ' For electric generators and pumps, the seasonal output is divided by the
                        ' sum of the twelve monthly electric inputs. For example, an output of
                        ' 12000 over inputs summing to 4000 gives 3.
                        If Me.generatori_XML(i).GeneratoreElettrico_o_PompaElettrica Then
                            Dim denom As Double = 0
                            Select Case servizio
                                Case ClGlobal.E_SERVIZIO.H
                                    For iMese As Integer = 0 To 11
                                        denom += generatoreCALCOLO.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(iMese)
                                    Next
                                    ritorno = generatoreCALCOLO.outH.Qgn_out_Stagionale / denom
                                Case ClGlobal.E_SERVIZIO.W
                                    For iMese As Integer = 0 To 11
                                        denom += generatoreCALCOLO.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(iMese)
                                    Next
                                    ritorno = generatoreCALCOLO.outW.Qgn_out_Stagionale / denom
                                Case ClGlobal.E_SERVIZIO.C
                                    For iMese As Integer = 0 To 11
                                        denom += generatoreCALCOLO.outC.Qgn_in_PompaElettrica_o_GeneratoreElettrico(iMese)
                                    Next
                                    ritorno = generatoreCALCOLO.outC.Qgn_out_Stagionale / denom
                            End Select
                        Else
                            ' For other generators, the result is the plain seasonal ratio. For
                            ' example, an output of 9000 over an input of 10000 gives 0.9.
                            Select Case servizio
                                Case ClGlobal.E_SERVIZIO.H
                                    ritorno = generatoreCALCOLO.outH.Qgn_out_Stagionale / generatoreCALCOLO.outH.Qgn_in_Stagionale
                                Case ClGlobal.E_SERVIZIO.W
                                    ritorno = generatoreCALCOLO.outW.Qgn_out_Stagionale / generatoreCALCOLO.outW.Qgn_in_Stagionale
                                Case ClGlobal.E_SERVIZIO.C
                                    ritorno = generatoreCALCOLO.outC.Qgn_out_Stagionale / generatoreCALCOLO.outC.Qgn_in_Stagionale
                            End Select
                        End If
                    End If
                    ' Only the first generator with the requested GUID is evaluated.
                    Exit For
                End If
            Next
            Return ritorno
        End Get
    End Property
    ''' <summary>
    ''' Divides the service's need Qnd by the plant's seasonal generated output. For example, 9000 /
    ''' 10000 gives 0.9. Services other than H, W and C give 0.
    ''' </summary>
    Public ReadOnly Property EtaU(servizio As ClGlobal.E_SERVIZIO) As Single
        Get
            Dim ritorno As Single = 0
            Select Case servizio
                Case ClGlobal.E_SERVIZIO.H
                    ritorno = outH.Qnd / outH.Qgn_out_Stagionale
                Case ClGlobal.E_SERVIZIO.W
                    ritorno = outW.Qnd / outW.Qgn_out_Stagionale
                Case ClGlobal.E_SERVIZIO.C
                    ritorno = outC.Qnd / outC.Qgn_out_Stagionale
            End Select
            Return ritorno
        End Get
    End Property

    ''' <summary>
    ''' These output objects are created with every instance, excluded from XML, and filled by the
    ''' calculation elsewhere.
    ''' </summary>
    <XmlIgnore>
    Public Property outHW_SenzaPriorita As New cl_CentraleTermica_HW_ProduzioneSenzaPriorita_W_OUTPUT
    <XmlIgnore>
    Public Property outH As New cl_CentraleTermica_OUTPUT_PerServizio
    <XmlIgnore>
    Public Property outW As New cl_CentraleTermica_OUTPUT_PerServizio
    <XmlIgnore>
    Public Property outC As New cl_CentraleTermica_OUTPUT_PerServizio
    <XmlIgnore>
    Public Property out As New cl_MiniEolico_OUTPUT

    ''' <summary>
    ''' Used wherever the plant is displayed as text, for example in lists. Plants whose service has
    ''' no tag show as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function
    ''' <summary>
    ''' Appends the service tag to the name. For example, "Sistema di generazione 1" with HW gives
    ''' "Sistema di generazione 1 [HW]". NC, COGENERATORE and CHP_o_TLR give an empty string.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get

            Select Case Servizio
                Case E_SERVIZIO_Centrale_Termica.C
                    Return Nome & " [C]"
                Case E_SERVIZIO_Centrale_Termica.H
                    Return Nome & " [H]"
                Case E_SERVIZIO_Centrale_Termica.HW
                    Return Nome & " [HW]"
                Case E_SERVIZIO_Centrale_Termica.W
                    Return Nome & " [W]"
                Case E_SERVIZIO_Centrale_Termica.HC
                    Return Nome & " [HC]"
                Case E_SERVIZIO_Centrale_Termica.HCW
                    Return Nome & " [HCW]"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Adds up the month's generated heat over the three service outputs. Services the plant does
    ''' not supply contribute whatever their output objects hold for that month.
    ''' </summary>
    ReadOnly Property out_Qgn_out(nMese As Integer) As Double
        Get
            Return outH.Qgn_out(nMese) + outW.Qgn_out(nMese) + outC.Qgn_out(nMese)
        End Get
    End Property
    ''' <summary>
    ''' NO_IMPIANTO , RIPARTIZIONE PERCENTUALE IMPOSTA, PER MILLESIMI DI RISCALDAMENTO, PER VOLUME LORDO RISCALDATO, PER SUPERFICIE DISPERDENTE
    ''' </summary>
    ReadOnly Property FattoreDiProporzionamento(Optional ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing) As Double
        Get
            ' Sharing applies only when it is switched on and the building is centralized for the
            ' plant's main service. HW, HC and HCW check only centralized heating. Otherwise the
            ' factor is 1, meaning the whole plant.
            Dim boolRipartizione As Boolean = RipartisciImpianto
            Select Case Servizio
                Case E_SERVIZIO_Centrale_Termica.H
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case E_SERVIZIO_Centrale_Termica.W
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_ACS
                Case E_SERVIZIO_Centrale_Termica.HW
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case E_SERVIZIO_Centrale_Termica.C
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
                Case E_SERVIZIO_Centrale_Termica.HC
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                Case E_SERVIZIO_Centrale_Termica.HCW
                    boolRipartizione = boolRipartizione AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            End Select
            If boolRipartizione = False Then Return 1

            Select Case TipoRipartizioneImpianto
                ' Thousandths are turned into a fraction. For example, 250 gives 0.25.
                Case clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_millesimi_riscaldamento
                    Return ValoreRipartizioneImpianto / 1000.0
                Case clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_superficie_disperdente
                    ' When no zones are passed in, every heated zone of the shared building is
                    ' loaded from the database. Callers that evaluate many plants can pass one
                    ' loaded collection to avoid repeated loads.
                    If ZoneRiscaldate Is Nothing Then
                        ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
                        ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, String.Empty, False, False, False)
                    End If

                    ' Adds up the Superficie_2013 of every building unit this plant serves and
                    ' divides by the stored value. For example, units totalling 300 served against
                    ' a stored 1200 give 0.25.
                    Dim denomSUP_DISP As Double = 0
                    For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        If Me.ServeUI(ClGlobal.edificio.UnitàImmobiliari(i).GUID, ZoneRiscaldate) Then
                            denomSUP_DISP += ClGlobal.edificio.UnitàImmobiliari(i).Superficie_2013
                        End If
                    Next
                    Return denomSUP_DISP / ValoreRipartizioneImpianto
                Case clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_volume_lordo
                    If ZoneRiscaldate Is Nothing Then
                        ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
                        ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, String.Empty, False, False, False)
                    End If

                    ' Works the same way with VolumeLordo_H_2013. For example, a served volume of
                    ' 900 against a stored 3600 gives 0.25.
                    Dim denomVOL_LRD As Double = 0
                    For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        If Me.ServeUI(ClGlobal.edificio.UnitàImmobiliari(i).GUID, ZoneRiscaldate) Then
                            denomVOL_LRD += ClGlobal.edificio.UnitàImmobiliari(i).VolumeLordo_H_2013
                        End If
                    Next
                    Return denomVOL_LRD / ValoreRipartizioneImpianto
                Case clProgetto.E_RIPARTIZIONE_IMPIANTO.Ripartizione_percentuale_imposta
                    ' A percentage is turned into a fraction. For example, 40 gives 0.4.
                    Return ValoreRipartizioneImpianto / 100.0
            End Select
            ' Reached for a sharing type that matches no case above.
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' The zone collection must already be loaded, because it is queried directly. The property is
    ''' True as soon as any zone of the unit uses one of this plant's systems in the "STATODIFATTO"
    ''' state.
    ''' </summary>
    ReadOnly Property ServeUI(ByVal guid_ui As String, ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate) As Boolean
        Get
            For Each zonaRisc As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(guid_ui)
                If Serve_H = True Then
                    If zonaRisc.Get_Utilizza_Un_SI_H(GUID_SI_H, "STATODIFATTO") = True Then
                        Return True
                    End If
                End If
                ' Hot water counts only in zones that have it, and cooling only in zones where it
                ' is present. This prevents a plant from matching a unit through a service the
                ' zone lacks.
                If Serve_W = True Then
                    If zonaRisc.boolACSassente = False Then
                        If zonaRisc.Get_Utilizza_Un_SI_W(GUID_SI_W, "STATODIFATTO") = True Then
                            Return True
                        End If
                    End If
                End If
                If Serve_C = True Then
                    If zonaRisc.boolRaffrescamentoPresente = True Then
                        If zonaRisc.Get_Utilizza_Un_SI_C(GUID_SI_C, "STATODIFATTO") = True Then
                            Return True
                        End If
                    End If
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Longer labels than Servizio_StringaSemplice. Only HW splits further, on
    ''' CasoHW_ConPriorita_ProduzioneIstantaneaW: with priority it means instantaneous hot water,
    ''' without it means a storage tank.
    ''' </summary>
    Public ReadOnly Property Servizio_Stringa As String
        Get
            Select Case Servizio
                Case E_SERVIZIO_Centrale_Termica.H
                    Return "Solo RISCALDAMENTO"
                Case E_SERVIZIO_Centrale_Termica.W
                    Return "Solo ACS"
                Case E_SERVIZIO_Centrale_Termica.HW
                    If CasoHW_ConPriorita_ProduzioneIstantaneaW = True Then
                        Return "RISCALDAMENTO+ACS - Con priorità (produzione istantanea)"
                    Else
                        Return "RISCALDAMENTO+ACS - Senza priorità (con serbatoio di accumulo)"
                    End If
                Case E_SERVIZIO_Centrale_Termica.C
                    Return "Solo RAFFRESCAMENTO"
                Case E_SERVIZIO_Centrale_Termica.HC
                    Return "RISCALDAMENTO+RAFFRESCAMENTO"
                Case E_SERVIZIO_Centrale_Termica.HCW
                    Return "RISCALDAMENTO+RAFFRESCAMENTO+ACS"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
    Public ReadOnly Property Servizio_StringaSemplice As String
        Get
            Select Case Servizio
                Case E_SERVIZIO_Centrale_Termica.H
                    Return "RISCALDAMENTO"
                Case E_SERVIZIO_Centrale_Termica.W
                    Return "ACS"
                Case E_SERVIZIO_Centrale_Termica.HW
                    Return "RISCALDAMENTO + ACS"
                Case E_SERVIZIO_Centrale_Termica.C
                    Return "RAFFRESCAMENTO"
                Case E_SERVIZIO_Centrale_Termica.HC
                    Return "RISCALDAMENTO + RAFFRESCAMENTO"
                Case E_SERVIZIO_Centrale_Termica.HCW
                    Return "RISCALDAMENTO + RAFFRESCAMENTO + ACS"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Of the enum values, only W satisfies this. These checks combine the three basic Serve_*
    ''' tests, so they stay consistent with them.
    ''' </summary>
    Public ReadOnly Property Serve_SoloW As Boolean
        Get
            Return Serve_W = True And Serve_H = False And Serve_C = False
        End Get
    End Property
    Public ReadOnly Property Serve_SoloH As Boolean
        Get
            Return Serve_H = True And Serve_W = False And Serve_C = False
        End Get
    End Property
    ''' <summary>
    ''' Hot water is not tested here. Since every enum value with C but without H is plain C, the
    ''' result is still True only for C.
    ''' </summary>
    Public ReadOnly Property Serve_SoloC As Boolean
        Get
            Return Serve_C = True And Serve_H = False
        End Get
    End Property
    ''' <summary>True for a plant that heats and cools; with ancheACS also when it makes hot water too.</summary>
    Public ReadOnly Property Serve_HeC(ancheACS As Boolean) As Boolean
        Get
            ' HC always qualifies. HCW qualifies only when ancheACS is True.
            Return Servizio = E_SERVIZIO_Centrale_Termica.HC OrElse (ancheACS AndAlso Servizio = E_SERVIZIO_Centrale_Termica.HCW)
        End Get
    End Property
    ''' <summary>
    ''' The basic service tests behind most of the class. Each lists the enum values that contain
    ''' its letter, so NC, COGENERATORE and CHP_o_TLR satisfy none of them.
    ''' </summary>
    Public ReadOnly Property Serve_H As Boolean
        Get
            Return Servizio = E_SERVIZIO_Centrale_Termica.H Or Servizio = E_SERVIZIO_Centrale_Termica.HW Or Servizio = E_SERVIZIO_Centrale_Termica.HC Or Servizio = E_SERVIZIO_Centrale_Termica.HCW
        End Get
    End Property
    Public ReadOnly Property Serve_W As Boolean
        Get
            Return Servizio = E_SERVIZIO_Centrale_Termica.W Or Servizio = E_SERVIZIO_Centrale_Termica.HW Or Servizio = E_SERVIZIO_Centrale_Termica.HCW
        End Get
    End Property
    Public ReadOnly Property Serve_C As Boolean
        Get
            Return Servizio = E_SERVIZIO_Centrale_Termica.C Or Servizio = E_SERVIZIO_Centrale_Termica.HC Or Servizio = E_SERVIZIO_Centrale_Termica.HCW
        End Get
    End Property
    ''' <summary>
    ''' True only for a hot-water-only plant in a building without centralized hot water, with
    ''' bool31 set. This is the same condition under which Carica_INPUT_Generatori passes bool31 to
    ''' fossil-fuel generators.
    ''' </summary>
    ReadOnly Property Prospetto31_W(Edificio As Archivi.Edificio.Edificio) As Boolean
        Get
            If Serve_SoloW = True And Edificio.CENTRALIZZATO_ACS = False And bool31 Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' The stored priority flag matters only for combined heating and hot-water plants. Any other
    ''' service reads as False whatever the flag holds.
    ''' </summary>
    Public ReadOnly Property CasoHW_ConPriorita_ProduzioneIstantaneaW As Boolean
        Get
            If Servizio = E_SERVIZIO_Centrale_Termica.HW Then
                Return CombinataHW_ConPrioritaW
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns -1 cast to the enum when the system GUID is not found in the building. That value
    ''' matches no named typology, so checks against Aeraulico or Diretto fail. In CentraliSimili,
    ''' two plants whose system is missing compare as equal.
    ''' </summary>
    ReadOnly Property Tipologia_SI_H(edificio As Archivi.Edificio.Edificio) As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
        Get
            Dim sih As cl_SistemaImpiantistico_H = edificio.SistemiImpiantistici_H.Find(GUID_SI_H)
            If sih IsNot Nothing Then Return sih.Tipologia
            Return -1
        End Get
    End Property
    ReadOnly Property Tipologia_SI_C(edificio As Archivi.Edificio.Edificio) As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
        Get
            Dim sih As cl_SistemaImpiantistico_C = edificio.SistemiImpiantistici_C.Find(GUID_SI_C)
            If sih IsNot Nothing Then Return sih.Tipologia
            Return -1
        End Get
    End Property
    ReadOnly Property Tipologia_SI_W(edificio As Archivi.Edificio.Edificio) As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
        Get
            Dim sih As cl_SistemaImpiantistico_W = edificio.SistemiImpiantistici_W.Find(GUID_SI_W)
            If sih IsNot Nothing Then Return sih.Tipologia
            Return -1
        End Get
    End Property


    Sub dammiTemperatureTerminaleH(ByRef TmandataMAX As Double, ByRef TritornoMIN As Double)
        Dim ZoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' Reloads every heated zone of the shared building on each call, so the result reflects
        ' the current database.
        ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)

        ' The start values are set so that the first terminal found replaces both of them.
        TmandataMAX = Double.MinValue : TritornoMIN = Double.MaxValue
        Dim boolAlmenoUnaEmissione As Boolean = False
        For Each Zona In ZoneRiscaldate
            If Serve_H Then
                If Zona.Get_Utilizza_Un_SI_H(Me.GUID_SI_H, "STATODIFATTO") = True Then
                    For iRamo As Integer = 0 To Zona.Ramificazioni_H.Count - 1
                        If Not Zona.Ramificazioni_H(iRamo).boolAttiva_2013 Then Continue For
                        ' Only active branches assigned to this plant's heating system count, even
                        ' inside a zone that also uses other systems.
                        If Zona.Ramificazioni_H(iRamo).GUID_SI <> Me.GUID_SI_H Then Continue For
                        For iemi As Integer = 0 To Zona.Ramificazioni_H(iRamo).coll_TerminaliEmissione.Count - 1
                            boolAlmenoUnaEmissione = True
                            ' Keeps the highest supply temperature and the lowest return
                            ' temperature over all emission terminals of those branches. For
                            ' example, terminals at 70/55 and 45/35 give 70 and 35.
                            If Zona.Ramificazioni_H(iRamo).coll_TerminaliEmissione(iemi).T_mandata > TmandataMAX Then
                                TmandataMAX = Zona.Ramificazioni_H(iRamo).coll_TerminaliEmissione(iemi).T_mandata
                            End If
                            If Zona.Ramificazioni_H(iRamo).coll_TerminaliEmissione(iemi).T_ritorno < TritornoMIN Then
                                TritornoMIN = Zona.Ramificazioni_H(iRamo).coll_TerminaliEmissione(iemi).T_ritorno
                            End If
                        Next
                    Next
                End If
            End If
        Next
        ' When no terminal was found, including for a plant that does not serve heating, the fixed
        ' pair 35/30 is returned.
        If boolAlmenoUnaEmissione = False Then
            TmandataMAX = 35
            TritornoMIN = 30
        End If
    End Sub

    ''' <summary>
    ''' Derives heat-pump working temperatures from the type of emitter, not from the values entered
    ''' on each terminal. Aeraulic systems get 35/30 and direct systems 20/19; every other system is
    ''' scanned branch by branch.
    ''' </summary>
    Sub dammiTemperaturePDCdaTipoTerminale(ByRef TMandata As Double, ByRef TRitorno As Double, ByRef TPozzoCaldo As Double, ByRef TPozzoCaldoACS As Double)
        Dim ZoneRiscaldate As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)

        Dim TMandataMax As Double = Double.MinValue : Dim TRitornoMin As Double = Double.MaxValue

        If Tipologia_SI_H(ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
            TMandataMax = 35 : TRitornoMin = 30
        ElseIf Tipologia_SI_H(ClGlobal.edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto Then
            TMandataMax = 20 : TRitornoMin = 19
        Else
            For Each Zona In ZoneRiscaldate
                If Serve_H Then
                    If Zona.Get_Utilizza_Un_SI_H(Me.GUID_SI_H, "STATODIFATTO") = True Then
                        For iRamo As Integer = 0 To Zona.Ramificazioni_H.Count - 1
                            If Not Zona.Ramificazioni_H(iRamo).boolAttiva_2013 Then Continue For
                            If Zona.Ramificazioni_H(iRamo).GUID_SI <> Me.GUID_SI_H Then Continue For
                            If Zona.Ramificazioni_H(iRamo).LocaliHMinore4m = True Then
                                Select Case Zona.Ramificazioni_H(iRamo).enum_Descrizione_Minore4
                                    ' Each emitter type sets a floor for the supply temperature
                                    ' and a ceiling for the return temperature. Across branches
                                    ' this keeps the highest supply and the lowest return. For
                                    ' example, radiators (55/50) plus floor panels (35/30) give 55
                                    ' and 30.
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                                        If TMandataMax < 35 Then TMandataMax = 35
                                        If TRitornoMin > 30 Then TRitornoMin = 30
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                                        If TMandataMax < 55 Then TMandataMax = 55
                                        If TRitornoMin > 50 Then TRitornoMin = 50
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                                        If TMandataMax < 50 Then TMandataMax = 50
                                        If TRitornoMin > 45 Then TRitornoMin = 45
                                End Select
                            Else
                                Select Case Zona.Ramificazioni_H(iRamo).enum_Descrizione_Maggiore4
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                                        If TMandataMax < 50 Then TMandataMax = 50
                                        If TRitornoMin > 45 Then TRitornoMin = 45
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati
                                        If TMandataMax < 35 Then TMandataMax = 35
                                        If TRitornoMin > 30 Then TRitornoMin = 30
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013, cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                                        If TMandataMax < 55 Then TMandataMax = 55
                                        If TRitornoMin > 50 Then TRitornoMin = 50
                                    Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                                        If TMandataMax < 50 Then TMandataMax = 50
                                        If TRitornoMin > 45 Then TRitornoMin = 45
                                End Select
                            End If
                        Next
                    End If
                End If
            Next
        End If
        ' When no branch matched, both temperatures fall to 0 instead of the sentinel values, and
        ' TPozzoCaldo becomes 0 as well.
        If TMandataMax = Double.MinValue Then TMandataMax = 0
        If TRitornoMin = Double.MaxValue Then TRitornoMin = 0
        TMandata = TMandataMax
        TRitorno = TRitornoMin
        ' The hot-water sink is fixed at 55. The heating sink is the mean of supply and return.
        ' For example, 55 and 30 give 42.5.
        TPozzoCaldoACS = 55
        TPozzoCaldo = (TMandata + TRitorno) / 2

    End Sub

    ''' <summary>
    ''' Turns this instance into a placeholder plant for one service of a building with no plant.
    ''' The name prefix "Centrale termica senza impianto" is also what ReadXml uses to restore
    ''' Fittizio when the "f" element is missing.
    ''' </summary>
    Sub Configura_EdificioSenzaImpianto(ByVal Edificio As Archivi.Edificio.Edificio, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal GUID_SI As String)

        On Error Resume Next

        Stato = "SENZAIMPIANTO"
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Nome = "Centrale termica senza impianto H"
                Servizio = E_SERVIZIO_Centrale_Termica.H
                GUID_SI_H = GUID_SI
            Case clDati.E_SINGOLO_SERVIZIO.W
                Nome = "Centrale termica senza impianto W"
                Servizio = E_SERVIZIO_Centrale_Termica.W
                GUID_SI_W = GUID_SI
            Case clDati.E_SINGOLO_SERVIZIO.C
                Nome = "Centrale termica senza impianto C"
                Servizio = E_SERVIZIO_Centrale_Termica.C
                GUID_SI_C = GUID_SI
        End Select
        Fittizio = True

    End Sub


    ''' <summary>
    ''' Two plants count as similar when they supply the same service and, for each basic service
    ''' supplied, their linked systems have the same typology. If either plant is Nothing, the
    ''' result is False.
    ''' </summary>
    Public Shared Function CentraliSimili(centrale1 As cl_CentraleTermica, centrale2 As cl_CentraleTermica, edificio As Archivi.Edificio.Edificio) As Boolean

        On Error Resume Next

        If centrale1 Is Nothing OrElse centrale2 Is Nothing Then Return False
        If centrale1.Servizio <> centrale2.Servizio Then
            Return False
        End If
        If centrale1.Serve_H Then
            If centrale1.Tipologia_SI_H(edificio) <> centrale2.Tipologia_SI_H(edificio) Then
                Return False
            End If
        End If
        If centrale1.Serve_C Then
            If centrale1.Tipologia_SI_C(edificio) <> centrale2.Tipologia_SI_C(edificio) Then
                Return False
            End If
        End If
        If centrale1.Serve_W Then
            If centrale1.Tipologia_SI_W(edificio) <> centrale2.Tipologia_SI_W(edificio) Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds both generator collections from scratch, so any generators loaded earlier are
    ''' replaced. The order of generatori_XML follows the database records, and EtaGn relies on that
    ''' order matching generatori_CALCOLO.
    ''' </summary>
    Sub Carica_INPUT_Generatori(ByVal Edificio As Archivi.Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, Optional ByVal connection As SqlCeConnection = Nothing)

        On Error Resume Next

        generatori_DB = New clCollezioneGeneratore_DB(folderTemp, GUID)
        generatori_DB.RetrieveFromDB_2013(progettoCorrente, connection)
        generatori_XML = New clCollezioneGeneratoreBase_XML

        Dim generatore As clGeneratoreBase_XML = Nothing
        For Each DBGen In generatori_DB
            Select Case DBGen.Categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    generatore = New clCogeneratori(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    generatore = New clGeneratore_Biomassa(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    generatore = New clGeneratore_Gas_CombustibileFossile(folderTemp, GUID, Servizio, 2000)
                    ' The bool31 flag reaches a fossil-fuel generator only under the same
                    ' condition as Prospetto31_W, that is, a hot-water-only plant without
                    ' centralized hot water.
                    If Edificio.CENTRALIZZATO_ACS = False And Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                        CType(generatore, clGeneratore_Gas_CombustibileFossile).prospetto31_GeneratoreDiRelazione = bool31
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    generatore = New clPompaDiCalore(folderTemp, GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    generatore = New clPompaDiCalore(folderTemp, GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    generatore = New clTeleriscaldamento(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    generatore = New clGeneratore_EnergiaElettrica(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                    generatore = New clGeneratore_Legge90_SenzaImpianto(folderTemp, GUID, Servizio)
            End Select

            ' Each generator loads its own data from the XML entry named by the database record,
            ' scoped to this plant's GUID.
            generatore.CaricaDaXML(DBGen.GUID_XML, GUID)
            generatori_XML.Add(generatore)
            ' Clearing the variable means a record whose category matches no case does not re-add
            ' the previous record's generator.
            generatore = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Identical to the overload above, except that the lower heating value of methane is passed to
    ''' generators with no plant.
    ''' </summary>
    Sub Carica_INPUT_Generatori(ByVal Edificio As Archivi.Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, ByVal Metano_PotereCalorificoInf As Double, Optional ByVal connection As SqlCeConnection = Nothing)

        On Error Resume Next

        generatori_DB = New clCollezioneGeneratore_DB(folderTemp, GUID)
        generatori_DB.RetrieveFromDB_2013(progettoCorrente, connection)
        generatori_XML = New clCollezioneGeneratoreBase_XML

        Dim generatore As clGeneratoreBase_XML = Nothing
        For Each DBGen In generatori_DB
            Select Case DBGen.Categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    generatore = New clCogeneratori(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    generatore = New clGeneratore_Biomassa(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    generatore = New clGeneratore_Gas_CombustibileFossile(folderTemp, GUID, Servizio, 2000)
                    If Edificio.CENTRALIZZATO_ACS = False And Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                        CType(generatore, clGeneratore_Gas_CombustibileFossile).prospetto31_GeneratoreDiRelazione = bool31
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    generatore = New clPompaDiCalore(folderTemp, GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    generatore = New clPompaDiCalore(folderTemp, GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    generatore = New clTeleriscaldamento(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    generatore = New clGeneratore_EnergiaElettrica(folderTemp, GUID, Servizio)
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                    generatore = New clGeneratore_Legge90_SenzaImpianto(folderTemp, GUID, Servizio, Metano_PotereCalorificoInf)
            End Select

            generatore.CaricaDaXML(DBGen.GUID_XML, GUID)
            generatori_XML.Add(generatore)
            generatore = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Numbers from one. For example, with 2 existing plants it returns "Sistema di generazione 3".
    ''' </summary>
    Public Shared Function CreaNome_Default(ByVal nCentrali As Integer) As String

        On Error Resume Next

        Return "Sistema di generazione " & (nCentrali + 1).ToString
    End Function

    ''' <summary>
    ''' Reads the elements strictly in the order WriteXml writes them. Each one is consumed only
    ''' when the reader is positioned on it, so an element that is missing or out of order is
    ''' skipped and its field keeps the reset or current value.
    ''' </summary>
    Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        ' An empty name means the reader has not yet moved onto a node, so it advances once. If it
        ' is then not on "CentraleTermica", nothing is read.
        If reader.Name = "" Then reader.Read()

        If reader.Name = "CentraleTermica" Then

            reader.ReadStartElement("CentraleTermica")

            ' These fields are reset first because WriteXml omits them when they hold their
            ' default, so a missing element must read back as that default.
            MultiGenerazione_SenzaPrioritaGeneratori = False
            CombinataHW_ConPrioritaW = False
            GUID_UTA = "" : bool31 = False
            RipartisciImpianto = False : ValoreRipartizioneImpianto = 100

            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
            ' Text such as "True" is converted implicitly to Boolean. Files without the element
            ' fall back to the placeholder name prefix.
            If reader.Name = "f" Then
                Fittizio = reader.ReadElementString("f")
            Else
                If Me.Nome.ToLower.StartsWith("Centrale termica senza impianto".ToLower) Then
                    Fittizio = True
                Else
                    Fittizio = False
                End If
            End If
            If reader.Name = "Servizio" Then Servizio = Val(reader.ReadElementString("Servizio"))
            If reader.Name = "GUID_SI_H" Then GUID_SI_H = reader.ReadElementString("GUID_SI_H") Else GUID_SI_H = ""
            If reader.Name = "GUID_SI_W" Then GUID_SI_W = reader.ReadElementString("GUID_SI_W") Else GUID_SI_W = ""
            If reader.Name = "GUID_SI_C" Then GUID_SI_C = reader.ReadElementString("GUID_SI_C") Else GUID_SI_C = ""
            If reader.Name = "MultiGenerazione_SenzaPrioritaGeneratori" Then MultiGenerazione_SenzaPrioritaGeneratori = reader.ReadElementString("MultiGenerazione_SenzaPrioritaGeneratori")
            If reader.Name = "CombinataHW_ConPrioritaW" Then CombinataHW_ConPrioritaW = reader.ReadElementString("CombinataHW_ConPrioritaW")
            ' Both elements are read and their values discarded, so the reader moves past them to
            ' the elements that follow.
            If reader.Name = "CombinataHW_CentralizzataW_ConPrioritaW" Then reader.ReadElementString("CombinataHW_CentralizzataW_ConPrioritaW")
            If reader.Name = "Stato" Then Stato = reader.ReadElementString("Stato")
            If reader.Name = "GUID_UTA" Then GUID_UTA = reader.ReadElementString("GUID_UTA")
            If reader.Name = "boolUTA" Then boolUTA = reader.ReadElementString("boolUTA")
            If reader.Name = "boolAttiva" Then reader.ReadElementString("boolAttiva")
            If reader.Name = "bool31" Then bool31 = reader.ReadElementString("bool31")

            If reader.Name = "RipartisciImpianto" Then RipartisciImpianto = reader.ReadElementString("RipartisciImpianto")
            If reader.Name = "TipoRipartizioneImpianto" Then TipoRipartizioneImpianto = Val(reader.ReadElementString("TipoRipartizioneImpianto"))
            If reader.Name = "ValoreRipartizioneImpianto" Then ValoreRipartizioneImpianto = Val(reader.ReadElementString("ValoreRipartizioneImpianto"))

            If reader.Name = "ib" Then
                Ibrida = reader.ReadElementString("ib")
            Else
                Ibrida = False
            End If
            If reader.Name = "gib" Then
                GuidIbrida = reader.ReadElementString("gib")
            Else
                GuidIbrida = ""
            End If
            If reader.Name = "CatMiTE" Then
                CategoriaMiTE = reader.ReadElementString("CatMiTE")
            Else
                CategoriaMiTE = BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
            End If
            ' The cost fields are not reset when missing, so they keep their current values.
            ' WriteXml omits them when they are zero or negative.
            If reader.Name = "CostoMiTE" Then
                CostoMiTE = Val(reader.ReadElementString("CostoMiTE"))
            End If
            If reader.Name = "CostoNonMiTE" Then
                CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
            End If
            If reader.Name = "IVA" Then
                IVA = Val(reader.ReadElementString("IVA"))
            End If

            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes in the fixed order that ReadXml expects. Most flags and GUIDs are written only when
    ''' they differ from their default, while Stato, Servizio, TipoRipartizioneImpianto and CatMiTE
    ''' are always written.
    ''' </summary>
    Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        writer.WriteStartElement("CentraleTermica")

        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Nome", Nome)
        If Fittizio <> False Then writer.WriteElementString("f", Fittizio)
        ' Str always writes numbers with a period as the decimal separator, which Val reads back
        ' regardless of regional settings.
        writer.WriteElementString("Servizio", Str(Servizio))
        If GUID_SI_H <> "" Then writer.WriteElementString("GUID_SI_H", GUID_SI_H)
        If GUID_SI_W <> "" Then writer.WriteElementString("GUID_SI_W", GUID_SI_W)
        If GUID_SI_C <> "" Then writer.WriteElementString("GUID_SI_C", GUID_SI_C)
        If MultiGenerazione_SenzaPrioritaGeneratori = True Then writer.WriteElementString("MultiGenerazione_SenzaPrioritaGeneratori", Str(MultiGenerazione_SenzaPrioritaGeneratori))
        If CombinataHW_ConPrioritaW = True Then writer.WriteElementString("CombinataHW_ConPrioritaW", Str(CombinataHW_ConPrioritaW))
        writer.WriteElementString("Stato", Stato)
        If GUID_UTA <> "" Then writer.WriteElementString("GUID_UTA", GUID_UTA)
        If boolUTA <> False Then writer.WriteElementString("boolUTA", Str(boolUTA))
        If bool31 <> False Then writer.WriteElementString("bool31", bool31)

        If RipartisciImpianto <> False Then writer.WriteElementString("RipartisciImpianto", RipartisciImpianto)
        writer.WriteElementString("TipoRipartizioneImpianto", TipoRipartizioneImpianto)
        If ValoreRipartizioneImpianto <> 0 Then writer.WriteElementString("ValoreRipartizioneImpianto", Str(ValoreRipartizioneImpianto))

        If Ibrida <> False Then writer.WriteElementString("ib", Ibrida)
        If GuidIbrida <> "" Then writer.WriteElementString("gib", GuidIbrida)

        writer.WriteElementString("CatMiTE", CategoriaMiTE)
        If CostoMiTE > 0 Then
            writer.WriteElementString("CostoMiTE", Str(CostoMiTE))
        End If
        If CostoNonMiTE > 0 Then
            writer.WriteElementString("CostoNonMiTE", Str(CostoNonMiTE))
        End If
        If IVA > 0 Then
            writer.WriteElementString("IVA", Str(IVA))
        End If

        writer.WriteEndElement()

    End Sub


    ''' <summary>
    ''' The copy is produced by handing this instance and its type to the shared
    ''' Serializzatore.Clone.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        On Error Resume Next

        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(cl_CentraleTermica))
    End Function

End Class

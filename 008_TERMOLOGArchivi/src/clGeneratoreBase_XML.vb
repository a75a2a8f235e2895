' Describes one generator of a heating, hot-water or cooling plant and saves it as compact XML
' through IXmlSerializable. WriteXml writes a fixed sequence of elements with short tags and
' leaves out most values that equal their defaults. ReadXml walks the same sequence and consumes
' an element only when the reader is on its short tag or its long legacy name. Each read step only
' checks the current element, so the two methods must keep the same order, or every later field
' stops loading. Shared helpers turn category and operating-mode enums into display text and
' decide which categories may join a plant's existing generators.
Imports System
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml

Imports TERMOLOG.Archivi.clProdottoBase
Imports TERMOLOG.Archivi.Generazione
Imports TERMOLOG.Archivi.cl_CentraleTermica
Imports TERMOLOG.calcoli

''' <summary>
''' The calculation members (Pn, SetPn, Eta100, Eta30, PotenzaAusiliariElettrici) are overridable
''' and do nothing here. The electric checks cast Me to clPompaDiCalore, so any instance whose
''' categoria is a heat-pump category must be of that type.
''' </summary>
<Serializable()> _
Public Class clGeneratoreBase_XML
    Implements System.Xml.Serialization.IXmlSerializable
    '*** ATTENZIONE I NOMI DEI TAG DEVONO AVERE MASSIMO 2 CARATTERI!!! ***
    Const c_ANNO_ULTIMA_MANUTENZIONE = "a"
    ''' <summary>
    ''' ReadXml consumes this element and throws its value away, and WriteXml never writes it.
    ''' folderTemp therefore comes only from the constructor or the property setter, never from a
    ''' saved file.
    ''' </summary>
    Const c_FOLDER_TEMP = "b"
    Const c_BOOL_LOCKED = "c"
    Const c_UBICAZIONE = "d"
    Const c_PERC_UTILIZZO = "e"
    Const c_EMISSIONE = "f"
    Const c_LATO_ESTERNO = "g"
    Const c_LEGGE_90_VENETO_TIPO_IMPIANTO = "h"
    Const c_BOOL_UTILIZZA_PER_APE = "i"
    Const c_IMMAGINE = "l"
    Const c_CODICE_CATASTO_REGIONALE_IMPIANTI_TERMICI = "m"
    Const c_OGGETTO_INTERVENTO = "n"
    ''' <summary>
    ''' This tag and c_PN_INTERVENTO are matched by ReadXml only in short form, unlike most tags,
    ''' which also accept a long property name.
    ''' </summary>
    Const c_CAT_INTERVENTO = "n1"
    Const c_PN_INTERVENTO = "n2"
    Const c_ANNO_COSTRUZIONE = "o"
    Const c_ANNO_MANUTENZIONE = "p"
    Const c_ANNO_INSTALLAZIONE = "q"
    Const c_MATERIALE = "r"
    Const c_PESO = "s"
    Const c_MODELLO = "t"
    Const c_MARCA = "u"
    Const c_DESCRIZIONE = "v"
    Const c_TIPO_FUNZIONAMENTO_GU_2013 = "a4"
    Const c_AUX_WAUX_GU_2013 = "x"
    Const c_BOOL_HO_CIRCUITO_GU_2013 = "a6"
    ''' <summary>
    ''' The file holding a generator is named after this GUID by NomeFileXMLGeneratore, and SalvaXML
    ''' records the GUID before saving.
    ''' </summary>
    Const c_GUID_XML = "z"
    Const c_GUID_ACCUMULO_2013 = "j"
    Const c_BOOL_HO_ACCUMULO_2013 = "k"
    Const c_FI_GS_2013 = "a1"
    Const c_AUX_WAUX_GS_2013 = "a2"
    Const c_BOOL_HO_CIRCUITO_GS_2013 = "a3"
    ''' <summary>
    ''' Like the intervention tags, this one is read only in short form.
    ''' </summary>
    Const c_TIPO_CIRCUITO_GS_2013 = "a7"
    Const c_SERVIZIO = "w"
    Const c_ID_CENED = "a5" '7-2-67
    Const c_IDGruppo_CENED = "a6" '7-2-67
    ''' <summary>
    ''' WriteXml always writes this element first. ReadXml expects it right after the discarded
    ''' folder element.
    ''' </summary>
    Const c_GUID_APPARTENENZA = "y"


    ''' <summary>
    ''' The members up to INDEFINITO take implicit values 0 to 10, so
    ''' GENERATORE_A_BIOMASSA_INTEGRATIVO is 9 and INDEFINITO is 10. Explicit numbering starts at
    ''' 16, so 11 to 15 belong to no member. Inserting a member before INDEFINITO would shift the
    ''' numbers of all the implicit members that follow it.
    ''' </summary>
    Public Enum E_CATEGORIA_GENERATORE
        '0
        GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
        '1
        GENERATORE_A_BIOMASSA
        '2
        POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
        '3
        POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
        '4
        COGENERAZIONE
        '5
        TELERISCALDAMENTO
        '6
        GENERATORE_A_ENERGIA_ELETTRICA
        '7
        GENERATORE_LEGGE90_SENZAIMPIANTO
        '8
        MINIEOLICO


        GENERATORE_A_BIOMASSA_INTEGRATIVO
        INDEFINITO
        ' named by part 012 (heat accounting)
        CALDAIA_A_BASSA_TEMPERATURA = 16
        CALDAIA_IBRIDA = 17
        CALDAIA_TRADIEVLARIX = 18
        GRUPPO_TERMICO_DA_FINESTRA = 19
        ' named by part 014 (SOSTENIBILITA)
        Utenze_non_termiche = 20
        ' named by part 024 (PDC)
        MacchineFrigorifere = 21
        ' named by 021's UNI/TS 11300 calculation
        SCAMBIATORE_DI_CALORE = 22
        RecuperoTermodinamico = 23
        SCAMBIO_TERMICO_PER_USI_PRODUTTIVI = 24
        ' named by 021 (solar thermal panels, checked beside the generators)
        SOLARE_TERMICO = 25
        ' used by 021 Elementi/Attestato.EsportaXML.vb, Attestato.AggiornaDati.vb, clStampaAsseverazione.PortaleEneaUI.vb
        altro_Gas_Gasolio_Elettrico = 26
        UTA = 27
        SolareFV = 28
        ' named by 021's UNI/TS 11300 calculation (cl11300_2017.GenerazionePrimarioCO2's primary energy and CO2: categories that no
        ' generator of the archive has)
        Caldaia_a_Condensazione_riferita_al_PCI = 29
        Pompa_Elettrica = 30
    End Enum

    ''' <summary> Indices of cmbUbicazioneGeneratore: heated room, unheated closed room, open to the outside. </summary>
    Public Enum E_UBICAZIONE_GENERATORE
        INTERNO = 0
        CENTRALE_TECNOLOGICA = 1
        ESTERNO = 2
        DEFINIRE_LOGICA_INSTALLAZIONE = 3
    End Enum

    ''' <summary>
    ''' Read only by PermessaCategoria. SINGOLO accepts any category, while the two multi-generator
    ''' modes restrict which categories may be combined.
    ''' </summary>
    Public Enum E_TIPOLOGIA_GENERAZIONE
        SINGOLO
        MULTI_CONPRIORITA
        MULTI_SENZAPRIORITA
    End Enum

    ''' <summary>
    ''' Continuo is 0. ReadXml assigns it when the element is absent, and WriteXml leaves it out for
    ''' that reason.
    ''' </summary>
    Public Enum E_TIPO_FUNZIONAMENTO_GU
        Continuo
        Intermittente
    End Enum
    ''' <summary>
    ''' Inf_5m_isolato is 0, the default. WriteXml skips it and ReadXml keeps the current value when
    ''' the tag is absent.
    ''' </summary>
    Public Enum E_TIPO_CIRCUITO_GS
        Inf_5m_isolato
        Inf_5m_non_isolato
        Sup_5m
    End Enum
    ''' <summary>
    ''' This class's XML does not hold the category. It drives the display labels, PermessaCategoria
    ''' and the electric checks below.
    ''' </summary>
    Public Property categoria As E_CATEGORIA_GENERATORE
    Public Property NomeGeneratore As String = ""
    Public Property Descrizione As String = ""


    Public Function Tipologia_Generatore_PerStampa() As String
        ' The base stringaTipoGeneratore returns an empty string, so for a generator named "G1"
        ' the text is " - G1" unless a derived class overrides it.
        Return stringaTipoGeneratore() & " - " & NomeGeneratore
    End Function
    Public Overridable Function stringaTipoGeneratore() As String
        Return ""
    End Function
    Public Property PotCalInf_Combustibile As Double
    Private pggg As String = ""
    Public Property Combustibile As String
        Get
            Return pggg
        End Get
        Set(value As String)
            pggg = value
        End Set
    End Property
    Public Property folderTemp As String = ""
    ''' <summary>
    ''' Selects which of Serve_H, Serve_W and Serve_C are true. It also selects the label text for
    ''' heat pumps and the suffix in Appartenenza_Categoria_Produzione.
    ''' </summary>
    Public Property Servizio As E_SERVIZIO_Centrale_Termica
    Public Property GUID_appartenenza As String = "" 'al sito o all'impianto
    Public Property GUID_XML As String = ""
    Public Property ID_Cened As String = "" '7-2-67
    Public Property IDGruppo_Cened As String = "" '7-2-67
    Public Property Marca As String = "-"
    Public Property Modello As String = "-"
    Public Property Peso As Double
    Public Property Materiale As String = ""
    Public Property AnnoInstallazione As Integer
    Public Property AnnoManutenzione As Integer
    Public Property AnnoCostruzione As Integer
    Public Property OggettoIntervento As Boolean
    Public Property CategoriaSostituito As String
    Public Property PnSostituito As Single
    Public Overridable Property CodiceCatastoRegionaleImpiantiTermici As String = ""
    Public Property Immagine As String = ""
    Public Property boolUtilizzaPerAPE As Boolean = False
    Public Property LatoEsterno As String = ""
    Public Property Emissione As String = ""
    Public Property PercUtilizzo As String = ""
    Public Property Ubicazione As Integer
    ''' <summary>
    ''' Starts as True and is written on every save. A file without the tag leaves the current value
    ''' unchanged.
    ''' </summary>
    Public Property Locked As Boolean = True 'T 17-3-30

    'compatibilita' legge 90 (Veneto)
    Public Property legge90_Veneto_tipoImpianto As Integer

    Public Property boolHoAccumulo_2013 As Boolean = False
    Public Property GUID_ACCUMULO_2013 As String = ""
    Public Property boolHoCircuito_GS_2013 As Boolean = False
    ''' <summary>
    ''' ReadXml replaces both pipe collections with new ones before loading, so old pipes never mix
    ''' with loaded ones.
    ''' </summary>
    Public Property Tubazioni_GS_2013 As New clCollezioneTubazioni
    Public Property Aux_Waux_GS_2013 As Double = 0
    Public Property Fi_GS_2013 As Double = 0
    Public Property TipoCircuito_GS_2013 As E_TIPO_CIRCUITO_GS = 0
    Public Property boolHoCircuito_GU_2013 As Boolean = False
    Public Property Tubazioni_GU_2013 As New clCollezioneTubazioni
    Public Property Aux_Waux_GU_2013 As Double = 0
    Public Property TipoFunzionamento_GU_2013 As E_TIPO_FUNZIONAMENTO_GU

    ''' <summary>
    ''' For the two heat-pump categories the answer comes from clPompaDiCalore.PompaElettrica
    ''' through a cast, which throws if the object is not that type. The electric-generator category
    ''' is always True and every other category is False.
    ''' </summary>
    Public ReadOnly Property GeneratoreElettrico_o_PompaElettrica As Boolean
        Get
            If categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                Return CType(Me, clPompaDiCalore).PompaElettrica
            ElseIf categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same cast as above, but an electric generator gives False here. The two properties differ
    ''' only for GENERATORE_A_ENERGIA_ELETTRICA.
    ''' </summary>
    Public ReadOnly Property PompaElettrica As Boolean
        Get
            If categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                Return CType(Me, clPompaDiCalore).PompaElettrica
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property GeneratoreElettrico As Boolean
        Get
            Return (categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA)
        End Get
    End Property


    'helper functions:
    Public ReadOnly Property Serve_H() As Boolean
        Get
            ' Each flag tests the combined service codes that include its letter. HCW makes all
            ' three true, HW makes Serve_H and Serve_W true, and C makes only Serve_C true.
            Return (Servizio = E_SERVIZIO_Centrale_Termica.H Or Servizio = E_SERVIZIO_Centrale_Termica.HW Or Servizio = E_SERVIZIO_Centrale_Termica.HC Or Servizio = E_SERVIZIO_Centrale_Termica.HCW)
        End Get
    End Property
    Public ReadOnly Property Serve_W() As Boolean
        Get
            Return (Servizio = E_SERVIZIO_Centrale_Termica.W Or Servizio = E_SERVIZIO_Centrale_Termica.HW Or Servizio = E_SERVIZIO_Centrale_Termica.HCW)
        End Get
    End Property
    Public ReadOnly Property Serve_C() As Boolean
        Get
            Return (Servizio = E_SERVIZIO_Centrale_Termica.C Or Servizio = E_SERVIZIO_Centrale_Termica.HC Or Servizio = E_SERVIZIO_Centrale_Termica.HCW)
        End Get
    End Property

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Only plain assignments follow, so the error trap changes nothing in practice. The
    ''' parameterless constructor leaves the three values at their defaults.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, ByVal _GUID_appartenenza As String, ByVal _Servizio As E_SERVIZIO_Centrale_Termica)
        On Error Resume Next
        folderTemp = _folderTemp
        GUID_appartenenza = _GUID_appartenenza
        Servizio = _Servizio
    End Sub
    ''' <summary>
    ''' The body is empty, so the base returns 0.
    ''' </summary>
    Public Overridable Function PotenzaAusiliariElettrici() As Double
    End Function
    ''' <summary>
    ''' The empty base body returns 0 whatever the flags. SetPn below is likewise a no-op in the
    ''' base.
    ''' </summary>
    Public Overridable Function Pn(Optional ByVal PnMINIMO As Boolean = False, _
                                    Optional ByVal PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False) As Double
    End Function
    Public Overridable Sub SetPn(ByVal potenza As Double, Optional ByVal PnMINIMO As Boolean = False, _
                                    Optional ByVal PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)

    End Sub
    Public ReadOnly Property Text As String 'nomi per elenco processi
        Get
            Return NomeGeneratore
        End Get
    End Property

    ''' <summary>
    ''' Both efficiency functions return 0 in the base.
    ''' </summary>
    Public Overridable Function Eta100() As Double
    End Function
    Public Overridable Function Eta30() As Double
    End Function

    ''' <summary>
    ''' The base only stores the GUID and writes nothing to disk.
    ''' </summary>
    Public Overridable Sub SalvaXML(ByVal _GUID_XML As String)
        GUID_XML = _GUID_XML
    End Sub
    ''' <summary>
    ''' The base does nothing with either GUID.
    ''' </summary>
    Public Overridable Sub CaricaDaXML(ByVal _GUID_XML As String, _
                                       ByVal _GUID_Appartenenza As String)

    End Sub
    ''' <summary>
    ''' The GUID plus ".xml" is joined to the folder, so folder "temp" and GUID "g1" give
    ''' "temp\g1.xml" on Windows.
    ''' </summary>
    Public Shared Function NomeFileXMLGeneratore(ByVal _folderTemp As String, ByVal _GUID_XML As String) As String
        On Error Resume Next
        NomeFileXMLGeneratore = IO.Path.Combine(_folderTemp, _GUID_XML & ".xml")
    End Function
    ''' <summary>
    ''' Decides whether a generator of the given category may be added to a plant that already has
    ''' nGeneratoriEsistenti generators. District heating is refused as soon as any generator
    ''' exists. After that the plant's generation mode decides.
    ''' </summary>
    Public Shared Function PermessaCategoria(ByVal GiaPresente_GAS As Boolean, ByVal GiaPresente_BIOMASSA As Boolean, ByVal nGeneratoriEsistenti As Integer, ByVal tipologiaGenerazione As E_TIPOLOGIA_GENERAZIONE, ByVal categoriaGenerazione As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE) As Boolean
        On Error Resume Next

        ' `And` evaluates both sides. The result is the same as short-circuiting because both are
        ' plain comparisons.
        If nGeneratoriEsistenti > 0 And categoriaGenerazione = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then
            '-il teleriscaldamento non può essere aggiunto assieme ad altre tipologie di produzione
            PermessaCategoria = False
            Exit Function
        End If

        Select Case tipologiaGenerazione
            ' A single-generator plant accepts any category once the district-heating check has
            ' passed.
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.SINGOLO
                PermessaCategoria = True
            ' Without priority, only gas and biomass are allowed, and never together. For example,
            ' adding biomass when gas is already present gives False, and adding a heat pump
            ' always gives False.
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_SENZAPRIORITA
                Select Case categoriaGenerazione
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        PermessaCategoria = Not GiaPresente_GAS
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        PermessaCategoria = Not GiaPresente_BIOMASSA
                    Case Else
                        PermessaCategoria = False
                End Select
            ' With priority, every category except district heating is accepted. For district
            ' heating this repeats the first check even when no generator exists yet.
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_CONPRIORITA
                Select Case categoriaGenerazione
                    Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                        PermessaCategoria = False
                    Case Else
                        PermessaCategoria = True
                End Select
        End Select
    End Function

    ''' <summary>
    ''' A value outside the two members leaves the result as Nothing, the default for String.
    ''' </summary>
    Public Shared Function DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU(ByVal TipoFunzionamento As clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU) As String
        On Error Resume Next

        Select Case TipoFunzionamento
            Case clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.Continuo
                DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU = "Funzionamento continuo a portata costante"
            Case clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.Intermittente
                DaEnumAStringa_E_TIPO_FUNZIONAMENTO_GU = "Funzionamento intermittente a portata costante o " & _
                                                         "continuo a portata variabile"

        End Select

    End Function
    ''' <summary>
    ''' Both sides are lower-cased, so the match ignores case but needs the exact wording. Unmatched
    ''' text leaves the result at 0, which is Continuo.
    ''' </summary>
    Public Shared Function DaStringaAEnum_E_TIPO_FUNZIONAMENTO_GU(ByVal stringaCombo As String) As clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU
        On Error Resume Next

        Select Case stringaCombo.ToLower
            Case "Funzionamento continuo a portata costante".ToLower
                DaStringaAEnum_E_TIPO_FUNZIONAMENTO_GU = E_TIPO_FUNZIONAMENTO_GU.Continuo
            Case "Funzionamento intermittente a portata costante o continuo a portata variabile".ToLower

                DaStringaAEnum_E_TIPO_FUNZIONAMENTO_GU = E_TIPO_FUNZIONAMENTO_GU.Intermittente
            Case Else
        End Select

    End Function
    ''' <summary>
    ''' The heat-pump categories read as refrigerating machines when the service is C (cooling
    ''' only). Categories after GENERATORE_LEGGE90_SENZAIMPIANTO have no case and return Nothing.
    ''' </summary>
    Public Shared Function DaEnumAStringa_E_CATEGORIA_GENERATORE(ByVal categoria As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE, ByVal Servizio As E_SERVIZIO_Centrale_Termica) As String
        On Error Resume Next

        Select Case categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Generatore a gas o combustibile fossile"
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Generatore a biomassa"

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                If Servizio = E_SERVIZIO_Centrale_Termica.C Then
                    DaEnumAStringa_E_CATEGORIA_GENERATORE = "Macchina frigorifera a compressione di vapore"
                Else
                    DaEnumAStringa_E_CATEGORIA_GENERATORE = "Pompa di calore a compressione di vapore"
                End If
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                If Servizio = E_SERVIZIO_Centrale_Termica.C Then
                    DaEnumAStringa_E_CATEGORIA_GENERATORE = "Macchina frigorifera ad assorbimento"
                Else
                    DaEnumAStringa_E_CATEGORIA_GENERATORE = "Pompa di calore ad assorbimento a fuoco diretto"
                End If
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Cogenerazione"
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Teleriscaldamento"

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Generatore a energia elettrica"
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                DaEnumAStringa_E_CATEGORIA_GENERATORE = "Generatore senza impianto"

        End Select
    End Function
    ''' <summary>
    ''' Builds "plant name - category + service suffix" for lists and prints. It looks up the owning
    ''' plant through GUID_appartenenza in the building's plant collection.
    ''' </summary>
    Public Function Appartenenza_Categoria_Produzione(ByVal Edificio As Edificio.Edificio, ByVal progettoCorrente As clProgetto) As String
        'ritorna, per es: "palazzina A.2 - sistema di produzione di riscaldamento"
        On Error Resume Next

        Dim Cat As String = DaEnumAStringa_E_CATEGORIA_GENERATORE(Me.categoria, Me.Servizio)
        Dim CentraleTermica As String = Edificio.CentraliTermiche.Find(Me.GUID_appartenenza).Nome

        ' A heat pump serving both heating and cooling (HC or HCW) gets the fixed "reversible heat
        ' pump" label and ignores Cat and the resource suffixes.
        If (Me.categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO OrElse Me.categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) _
            AndAlso (Servizio = E_SERVIZIO_Centrale_Termica.HC OrElse Servizio = E_SERVIZIO_Centrale_Termica.HCW) Then
            Return CentraleTermica & " - Pompa di calore reversibile"
        Else
            ' Each service code appends its own resource string after the category. A service
            ' value without a case leaves the function returning Nothing.
            Select Case Servizio
                Case E_SERVIZIO_Centrale_Termica.H
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_di_risc

                Case E_SERVIZIO_Centrale_Termica.W
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_di_acqu

                Case E_SERVIZIO_Centrale_Termica.HW
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_combina

                Case E_SERVIZIO_Centrale_Termica.C
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_di_raff

                Case E_SERVIZIO_Centrale_Termica.HC
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_ibrido

                Case E_SERVIZIO_Centrale_Termica.HCW
                    Appartenenza_Categoria_Produzione = CentraleTermica & " - " & Cat & My.Resources._sistema_di_produzione_trigen


            End Select
        End If


    End Function

    ''' <summary>
    ''' Returning Nothing is what IXmlSerializable expects when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function




    ''' <summary>
    ''' Close to DaEnumAStringa_E_CATEGORIA_GENERATORE but shorter for gas ("Generatore a gas") and
    ''' cogeneration ("Cogeneratore"). Unknown categories give an empty string instead of Nothing.
    ''' </summary>
    Public ReadOnly Property NomeGenerico As String
        Get
            Select Case categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    NomeGenerico = "Generatore a gas"
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    NomeGenerico = "Generatore a biomassa"

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If Me.Servizio = E_SERVIZIO_Centrale_Termica.C Then
                        NomeGenerico = "Macchina frigorifera a compressione di vapore"
                    Else
                        NomeGenerico = "Pompa di calore a compressione di vapore"
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    If Me.Servizio = E_SERVIZIO_Centrale_Termica.C Then
                        NomeGenerico = "Macchina frigorifera ad assorbimento"
                    Else
                        NomeGenerico = "Pompa di calore ad assorbimento a fuoco diretto"
                    End If
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    NomeGenerico = "Cogeneratore"
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    NomeGenerico = "Teleriscaldamento"

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    NomeGenerico = "Generatore a energia elettrica"
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
                    NomeGenerico = "Generatore senza impianto"

                Case Else
                    NomeGenerico = ""
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Each step reads an element only if the reader is on its short or long name, and otherwise
    ''' falls through. Absent elements either keep the current value or are reset to a default, as
    ''' marked below. On Error Resume Next makes a failed conversion skip just that assignment and
    ''' carry on.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        '   20-4-19:   "Const c_FOLDER_TEMP = "b""
        If reader.Name = c_FOLDER_TEMP OrElse reader.Name = "folderTemp" Then
            reader.ReadElementString()
        End If

        If reader.Name = c_GUID_APPARTENENZA OrElse reader.Name = "GUID_appartenenza" Then
            GUID_appartenenza = reader.ReadElementString()
        End If
        ' The two identification codes are reset to empty when absent, so a reused instance does
        ' not keep stale codes.
        If reader.Name = c_ID_CENED OrElse reader.Name = "ID_Cened" Then
            ID_Cened = reader.ReadElementString()
        Else
            ID_Cened = ""
        End If
        '7-2-67
        If reader.Name = c_IDGruppo_CENED OrElse reader.Name = "IDGruppo_Cened" Then
            IDGruppo_Cened = reader.ReadElementString()
        Else
            IDGruppo_Cened = ""
        End If

        If reader.Name = c_SERVIZIO OrElse reader.Name = "Servizio" Then
            ' The text is parsed with Val, which skips the leading space that Str writes, so " 3"
            ' becomes 3 before the enum conversion.
            Servizio = CInt(Val(reader.ReadElementString()))
        End If

        ' The string is converted implicitly to Boolean, so the "True" written by Str(True) loads
        ' back as True. When the tag is absent the flag is reset to False.
        If reader.Name = c_BOOL_HO_CIRCUITO_GS_2013 OrElse reader.Name = "boolHoCircuito_GS_2013" Then
            boolHoCircuito_GS_2013 = reader.ReadElementString()
        Else
            boolHoCircuito_GS_2013 = False
        End If

        If reader.Name = c_AUX_WAUX_GS_2013 OrElse reader.Name = "Aux_Waux_GS_2013" Then
            Aux_Waux_GS_2013 = Val(reader.ReadElementString())
        End If
        If reader.Name = c_FI_GS_2013 OrElse reader.Name = "Fi_GS_2013" Then
            Fi_GS_2013 = (Val(reader.ReadElementString()))
        End If
        ' The circuit type is read only from its short tag. When absent it keeps its current
        ' value.
        If reader.Name = c_TIPO_CIRCUITO_GS_2013 Then
            TipoCircuito_GS_2013 = CInt(Val(reader.ReadElementString()))
        End If
        ' The collection reads its own elements from the current position, so it must sit between
        ' the GS values and the storage flag, as in WriteXml.
        Tubazioni_GS_2013 = New clCollezioneTubazioni
        Tubazioni_GS_2013.ReadXml(reader)


        If reader.Name = c_BOOL_HO_ACCUMULO_2013 OrElse reader.Name = "boolHoAccumulo_2013" Then
            boolHoAccumulo_2013 = reader.ReadElementString()
        End If
        If reader.Name = c_GUID_ACCUMULO_2013 OrElse reader.Name = "GUID_ACCUMULO_2013" Then
            GUID_ACCUMULO_2013 = reader.ReadElementString()
        End If
        If reader.Name = c_GUID_XML OrElse reader.Name = "GUID_XML" Then
            GUID_XML = reader.ReadElementString()
        End If
        If reader.Name = c_BOOL_HO_CIRCUITO_GU_2013 OrElse reader.Name = "boolHoCircuito_GU_2013" Then
            boolHoCircuito_GU_2013 = reader.ReadElementString()
        End If
        If reader.Name = c_AUX_WAUX_GU_2013 OrElse reader.Name = "Aux_Waux_GU_2013" Then
            Aux_Waux_GU_2013 = (Val(reader.ReadElementString()))
        End If

        ' Same for the distribution pipes, placed between Aux_Waux_GU_2013 and the operating mode.
        Tubazioni_GU_2013 = New clCollezioneTubazioni
        Tubazioni_GU_2013.ReadXml(reader)

        ' Absent means Continuo, the value WriteXml omits.
        If reader.Name = c_TIPO_FUNZIONAMENTO_GU_2013 OrElse reader.Name = "TipoFunzionamento_GU_2013" Then
            TipoFunzionamento_GU_2013 = CInt(Val(reader.ReadElementString()))
        Else
            TipoFunzionamento_GU_2013 = E_TIPO_FUNZIONAMENTO_GU.Continuo
        End If

        If reader.Name = "v" OrElse reader.Name = "Descrizione" Then
            Descrizione = reader.ReadElementString()
        End If
        If reader.Name = "u" OrElse reader.Name = "Marca" Then
            Marca = reader.ReadElementString()
        End If
        If reader.Name = "t" OrElse reader.Name = "Modello" Then
            Modello = reader.ReadElementString()
        End If
        If reader.Name = "s" OrElse reader.Name = "Peso" Then
            Peso = Val(reader.ReadElementString())
        End If
        If reader.Name = "r" OrElse reader.Name = "Materiale" Then
            Materiale = reader.ReadElementString()
        End If
        If reader.Name = "q" OrElse reader.Name = "AnnoInstallazione" Then
            AnnoInstallazione = CInt(Val(reader.ReadElementString()))
        End If
        If reader.Name = "p" OrElse reader.Name = "AnnoManutenzione" Then
            AnnoManutenzione = CInt(Val(reader.ReadElementString()))
        End If
        If reader.Name = "o" OrElse reader.Name = "AnnoCostruzione" Then
            AnnoCostruzione = CInt(Val(reader.ReadElementString()))
        End If
        ' The element is consumed and its value discarded, and WriteXml never writes it.
        If reader.Name = "a" OrElse reader.Name = "AnnoUltimaManutenzione" Then
            'tolto 30-01-13
            reader.ReadElementString()
        End If

        '28-4-22
        If reader.Name = c_OGGETTO_INTERVENTO OrElse reader.Name = "OggettoIntervento" Then
            ' The intervention flag resets to False when absent, and the replaced category resets
            ' to "Altro". The replaced power keeps its current value.
            OggettoIntervento = (reader.ReadElementString())
        Else
            OggettoIntervento = False
        End If
        If reader.Name = c_CAT_INTERVENTO Then
            CategoriaSostituito = reader.ReadElementString()
        Else
            CategoriaSostituito = "Altro"
        End If
        If reader.Name = c_PN_INTERVENTO Then
            PnSostituito = CSng(Val(reader.ReadElementString()))
        End If

        If reader.Name = "m" OrElse reader.Name = "CodiceCatastoRegionaleImpiantiTermici" Then
            CodiceCatastoRegionaleImpiantiTermici = reader.ReadElementString()
        End If
        If reader.Name = "l" OrElse reader.Name = "Immagine" Then
            Immagine = reader.ReadElementString()
        End If
        If reader.Name = "i" OrElse reader.Name = "boolUtilizzaPerAPE" Then
            boolUtilizzaPerAPE = reader.ReadElementString()
        End If

        'compatibilita' legge 90 (Veneto)
        If reader.Name = "h" OrElse reader.Name = "legge90_Veneto_tipoImpianto" Then
            ' Implicit String-to-Integer conversion. A non-numeric value fails, and the error trap
            ' leaves the field unchanged.
            legge90_Veneto_tipoImpianto = reader.ReadElementString()
        End If


        If reader.Name = "g" OrElse reader.Name = "LatoEsterno" Then
            LatoEsterno = reader.ReadElementString()
        End If
        If reader.Name = "f" OrElse reader.Name = "Emissione" Then
            Emissione = reader.ReadElementString()
        End If
        If reader.Name = "e" OrElse reader.Name = "PercUtilizzo" Then
            PercUtilizzo = reader.ReadElementString()
        End If
        If reader.Name = "d" OrElse reader.Name = "Ubicazione" Then
            ' Converted with CInt directly, not Val, which is enough for the CStr text that
            ' WriteXml produces.
            Ubicazione = CInt(reader.ReadElementString())
        End If
        If reader.Name = "c" OrElse reader.Name = "boolLocked" Then
            Locked = reader.ReadElementString()
        End If


    End Sub
    ''' <summary>
    ''' Writes the elements in the exact order ReadXml expects. Fields equal to their defaults (0,
    ''' False, empty string, empty collection) are mostly left out. The owner GUID, the service and
    ''' Locked are written on every save.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next


        writer.WriteElementString(c_GUID_APPARTENENZA, Me.GUID_appartenenza) '26-3-35

        If ID_Cened <> "" Then
            writer.WriteElementString(c_ID_CENED, ID_Cened)
        End If
        '7-2-67
        If IDGruppo_Cened <> "" Then
            writer.WriteElementString(c_IDGruppo_CENED, IDGruppo_Cened)
        End If

        ' Str puts a leading space before non-negative numbers, for example " 3". The Val calls in
        ' ReadXml tolerate it.
        writer.WriteElementString(c_SERVIZIO, Str(Servizio))

        ' Boolean flags are written only when True, as the text "True". A missing tag therefore
        ' means False for a fresh instance.
        If Me.boolHoCircuito_GS_2013 = True Then
            writer.WriteElementString(c_BOOL_HO_CIRCUITO_GS_2013, Str(boolHoCircuito_GS_2013))
        End If

        If Me.Aux_Waux_GS_2013 <> 0 Then
            writer.WriteElementString(c_AUX_WAUX_GS_2013, Str(Aux_Waux_GS_2013))
        End If
        If Me.Fi_GS_2013 <> 0 Then
            writer.WriteElementString(c_FI_GS_2013, Str(Fi_GS_2013))
        End If

        If Me.TipoCircuito_GS_2013 <> 0 Then
            writer.WriteElementString(c_TIPO_CIRCUITO_GS_2013, CStr(TipoCircuito_GS_2013))
        End If

        ' Each pipe collection writes itself only when it has at least one pipe. On load the new
        ' empty collection then stays empty.
        If Me.Tubazioni_GS_2013.Count > 0 Then
            Tubazioni_GS_2013.WriteXml(writer)
        End If

        If boolHoAccumulo_2013 = True Then
            writer.WriteElementString(c_BOOL_HO_ACCUMULO_2013, Str(boolHoAccumulo_2013))
        End If
        If GUID_ACCUMULO_2013 <> "" Then
            writer.WriteElementString(c_GUID_ACCUMULO_2013, CStr(GUID_ACCUMULO_2013))
        End If
        If GUID_XML <> "" Then
            writer.WriteElementString(c_GUID_XML, GUID_XML)
        End If
        If Me.boolHoCircuito_GU_2013 = True Then
            writer.WriteElementString(c_BOOL_HO_CIRCUITO_GU_2013, Str(boolHoCircuito_GU_2013))
        End If

        If Me.Aux_Waux_GU_2013 <> 0 Then
            writer.WriteElementString(c_AUX_WAUX_GU_2013, Str(Aux_Waux_GU_2013))
        End If

        If Me.Tubazioni_GU_2013.Count > 0 Then
            Tubazioni_GU_2013.WriteXml(writer)
        End If

        ' Only Intermittente is written, because Continuo is 0 and is the value ReadXml assumes.
        If Me.TipoFunzionamento_GU_2013 <> 0 Then
            writer.WriteElementString(c_TIPO_FUNZIONAMENTO_GU_2013, Str(TipoFunzionamento_GU_2013))
        End If


        If Descrizione <> "" Then
            writer.WriteElementString(c_DESCRIZIONE, Descrizione)
        End If

        ' Marca and Modello are written whenever they are not Nothing, including their default
        ' "-".
        If Marca IsNot Nothing Then
            writer.WriteElementString(c_MARCA, Marca)
        End If

        If Modello IsNot Nothing Then
            writer.WriteElementString(c_MODELLO, Modello)
        End If

        If Peso <> 0 Then
            writer.WriteElementString(c_PESO, Str(Peso))
        End If

        If Materiale <> "" Then
            writer.WriteElementString(c_MATERIALE, Materiale)
        End If

        ' Comparing an Integer with Nothing compares with 0, so a year of 0 is not written.
        If AnnoInstallazione <> Nothing Then
            writer.WriteElementString(c_ANNO_INSTALLAZIONE, Str(AnnoInstallazione))
        End If
        If AnnoManutenzione <> Nothing Then
            writer.WriteElementString(c_ANNO_MANUTENZIONE, Str(AnnoManutenzione))
        End If
        If AnnoCostruzione <> Nothing Then
            writer.WriteElementString(c_ANNO_COSTRUZIONE, Str(AnnoCostruzione))
        End If

        If Me.OggettoIntervento = True Then
            writer.WriteElementString(c_OGGETTO_INTERVENTO, Str(OggettoIntervento))
        End If
        If Me.CategoriaSostituito <> "" Then
            writer.WriteElementString(c_CAT_INTERVENTO, CStr(CategoriaSostituito))
        End If
        ' Same test on the Single: a power of 0 is not written.
        If Me.PnSostituito <> Nothing Then
            writer.WriteElementString(c_PN_INTERVENTO, Str(PnSostituito))
        End If

        If CodiceCatastoRegionaleImpiantiTermici <> "" Then
            writer.WriteElementString(c_CODICE_CATASTO_REGIONALE_IMPIANTI_TERMICI, CodiceCatastoRegionaleImpiantiTermici)
        End If
        If Immagine <> "" Then
            writer.WriteElementString(c_IMMAGINE, Immagine)
        End If
        If boolUtilizzaPerAPE = True Then
            writer.WriteElementString(c_BOOL_UTILIZZA_PER_APE, Str(boolUtilizzaPerAPE))
        End If

        'compatibilita' legge 90 (Veneto)
        If legge90_Veneto_tipoImpianto <> Nothing Then
            writer.WriteElementString(c_LEGGE_90_VENETO_TIPO_IMPIANTO, CStr(legge90_Veneto_tipoImpianto))
        End If

        If LatoEsterno <> "" Then
            writer.WriteElementString(c_LATO_ESTERNO, LatoEsterno)
        End If
        If Emissione <> "" Then
            writer.WriteElementString(c_EMISSIONE, Emissione)
        End If
        If PercUtilizzo <> "" Then
            writer.WriteElementString(c_PERC_UTILIZZO, PercUtilizzo)
        End If
        ' Ubicazione 0 (INTERNO in E_UBICAZIONE_GENERATORE) is not written. A fresh instance reads
        ' back 0 anyway.
        If Ubicazione <> Nothing Then
            writer.WriteElementString(c_UBICAZIONE, CStr(Ubicazione))
        End If
        ' Always written last, so a loaded file restores False as well as True.
        writer.WriteElementString(c_BOOL_LOCKED, Str(Locked))

    End Sub


End Class

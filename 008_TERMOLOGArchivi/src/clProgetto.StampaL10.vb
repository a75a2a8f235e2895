' Holds project-level settings that are saved as XML attributes and elements with short serialized
' names. These include print toggles for the L10 report, role and mode flags, version data and
' nested objects. IsVersione parses the VersioneTermolog text to tell whether the project's
' version is at least a given one. SoloBonusFiscali and SoloProgettoPDC apply the same block of
' defaults when set to True. The read-only role properties are derived from SuperBonus,
' SoloCERTIFICAZIONE, SoloBonusFiscali and SoloProgettoPDC.
Imports System.IO
Imports TERMOLOG.Archivi.clRelazione_WORD
Imports TERMOLOG.Archivi.ComponentiRiscaldamento

Partial Public Class clProgetto
    ''' <summary>
    ''' XmlSerializer writes and reads each value under the string in its XmlAttribute, not under
    ''' the property name. A property can be renamed freely, but if one of these strings changes,
    ''' existing saved files lose that value on load.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("db52")>
    Public Property L10_stampa_IsolamentoMostraVerificaU As Boolean
    <System.Xml.Serialization.XmlAttribute("db53")>
    Public Property L10_stampa_StruttureOpache As Boolean
    <System.Xml.Serialization.XmlAttribute("db54")>
    Public Property L10_stampa_OpacheStratigrafia As Boolean
    <System.Xml.Serialization.XmlAttribute("db55")>
    Public Property L10_stampa_OpacheVerificaTrasmittanza As Boolean
    <System.Xml.Serialization.XmlAttribute("db56")>
    Public Property L10_stampa_OpacheVerificaTermoigrometrica As Boolean
    <System.Xml.Serialization.XmlAttribute("db57")>
    Public Property L10_stampa_OpacheVerificaInerziaTermica As Boolean
    <System.Xml.Serialization.XmlAttribute("db58")>
    Public Property L10_stampa_Finestre As Boolean
    <System.Xml.Serialization.XmlAttribute("db59")>
    Public Property L10_stampa_PavimentiSuTerreno As Boolean
    <System.Xml.Serialization.XmlAttribute("db60")>
    Public Property L10_stampa_Vetri As Boolean
    <System.Xml.Serialization.XmlAttribute("db61")>
    Public Property L10_stampa_Ponti As Boolean
    <System.Xml.Serialization.XmlAttribute("db62")>
    Public Property L10_stampa_DettagliIsolamentoDistribuzione As Boolean
    <System.Xml.Serialization.XmlAttribute("db63")>
    Public Property L10_stampa_Fotovoltaico As Boolean
    <System.Xml.Serialization.XmlAttribute("db64")>
    Public Property L10_stampa_Termico As Boolean
    <System.Xml.Serialization.XmlAttribute("db65")>
    Public Property L10_stampa_Testo_VALUTENRINN As String
    <System.Xml.Serialization.XmlAttribute("db66")>
    Public Property L10_stampa_Testo_DEROGHE As String
    <System.Xml.Serialization.XmlAttribute("db67")>
    Public Property L10_stampa_N1 As Integer
    <System.Xml.Serialization.XmlAttribute("db68")>
    Public Property L10_stampa_N2 As Integer
    <System.Xml.Serialization.XmlAttribute("db69")>
    Public Property L10_stampa_N3 As Integer
    <System.Xml.Serialization.XmlAttribute("db70")>
    Public Property L10_stampa_N4 As Integer
    <System.Xml.Serialization.XmlAttribute("db71")>
    Public Property L10_stampa_N5 As Integer
    <System.Xml.Serialization.XmlAttribute("db72")>
    Public Property L10_stampa_N6 As Integer
    <System.Xml.Serialization.XmlAttribute("db73")>
    Public Property L10_stampa_N7 As Integer
    <System.Xml.Serialization.XmlAttribute("db74")>
    Public Property L10_stampa_N8 As Integer
    ''' <summary>
    ''' Both the SoloBonusFiscali and SoloProgettoPDC setters reset this to 0 when they are switched
    ''' on.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("db75")>
    Public Property FiloFisso As Integer
    <System.Xml.Serialization.XmlAttribute("db76")>
    Public Property boolRistrutturazione_Rilevante As Boolean
    <System.Xml.Serialization.XmlAttribute("db77")>
    Public Property boolIntervento_Coinvolge_Impianto As Boolean
    <System.Xml.Serialization.XmlAttribute("db78")>
    Public Property boolSostituzione_Generatore As Boolean
    <System.Xml.Serialization.XmlAttribute("db79")>
    Public Property L10_stampa_StruttureOpacheInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db80")>
    Public Property L10_stampa_FinestreInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db81")>
    Public Property L10_stampa_VetriInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db82")>
    Public Property L10_stampa_PontiInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db83")>
    Public Property L10_stampa_PavimentiSuTerrenoInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db84")>
    Public Property L10_stampa_PontiFEM As Boolean
    <System.Xml.Serialization.XmlAttribute("db85")>
    Public Property L10_stampa_PontiFEMInt As Boolean
    <System.Xml.Serialization.XmlAttribute("db86")>
    Public Property codiceEdificioScolastico As String

    <System.Xml.Serialization.XmlAttribute("r1")>
    Public Property NomeProgetto As String
    ''' <summary>
    ''' The explicit accessors go through _GUID, so code that uses the field directly sees the same
    ''' value that is serialized under r2.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("r2")>
    Public Property GUID As String
        Set(value As String)
            _GUID = value
        End Set
        Get
            Return _GUID
        End Get
    End Property
    <System.Xml.Serialization.XmlAttribute("r3")>
    Public Property VersioneTermolog As String


    ''' <summary>
    ''' This property is not serialized. XmlSerializer would skip it anyway because it is read-only,
    ''' so its value comes only from _VersioneTermologProgressivo.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public ReadOnly Property VersioneTermologProgressivo() As Integer
        Get
            Return _VersioneTermologProgressivo
        End Get
    End Property
    ''' <summary>
    ''' Returns True when the project's version is greater than or equal to the given one. It
    ''' compares three parts in order, and the first part that differs decides. VersioneTermolog
    ''' must have at least four space-separated tokens: token 2 is compared with
    ''' ProgressivoProgramma, and token 3 must be dotted, its two pieces compared with AnnoProgramma
    ''' and numeroVersione. Example: "A B 7 12.4" with (7, 12, 5) ties on 7 and on 12, then 4 &lt; 5
    ''' gives False.
    ''' </summary>
    Default Public ReadOnly Property IsVersione(ProgressivoProgramma As Integer, AnnoProgramma As Integer, numeroVersione As Integer) As Boolean
        Get
            ' These locals start at 0, so a token that fails IsNumeric compares as 0, which is
            ' below any positive argument.
            Dim ProgressivoProgramma_Progetto As Integer
            Dim AnnoProgramma_Progetto As Integer
            Dim numeroVersione_Progetto As Integer
            Dim strTmp As String()


            strTmp = VersioneTermolog.Split(" ")
            ' Text with fewer than four tokens returns False for any arguments.
            If (strTmp.Length < 4) Then
                Return False
            End If
            If (IsNumeric(strTmp(2))) Then
                ' The string token is converted to Integer implicitly and is only reached after
                ' the IsNumeric check.
                ProgressivoProgramma_Progetto = strTmp(2)
            End If
            ' When the two values are equal, neither branch returns and the next, lower part is
            ' compared.
            If ProgressivoProgramma_Progetto < ProgressivoProgramma Then
                Return False
            ElseIf ProgressivoProgramma_Progetto > ProgressivoProgramma Then
                Return True
            End If
            '---------
            strTmp = strTmp(3).Split(".")
            ' A token 3 without a dot returns False.
            If (strTmp.Length < 2) Then
                Return False
            End If
            If (IsNumeric(strTmp(0))) Then
                AnnoProgramma_Progetto = strTmp(0)
            End If
            If AnnoProgramma_Progetto < AnnoProgramma Then
                Return False
            ElseIf AnnoProgramma_Progetto > AnnoProgramma Then
                Return True
            End If
            '-----
            If (IsNumeric(strTmp(1))) Then
                numeroVersione_Progetto = strTmp(1)
            End If
            ' Equality on this last part counts as True, which is what makes the whole comparison
            ' "at least".
            If numeroVersione_Progetto < numeroVersione Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Serve a sapere se il file è stato aperto come file Bonus
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("r5")>
    Public Property SoloBonusFiscali As Boolean
        Get
            Return p_SoloBonusFiscali
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored first, so the defaults below only run on a True assignment.
            ' Setting False just clears the flag and leaves the settings that were applied
            ' earlier.
            p_SoloBonusFiscali = value
            If p_SoloBonusFiscali Then

                ' In dynamic hourly mode, Decreto is forced, copied into DecretoUltimoCalcolo and
                ' DecretoUltimaVerifica, and Limiti is set to a fixed label.
                If (Me.IsDinamicoOrario) Then
                    Me.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Me.DecretoUltimoCalcolo = Me.Decreto
                    Me.DecretoUltimaVerifica = Me.Decreto
                    Me.Limiti = "Limiti relativi alla Normativa Naevlarix Legge 90"
                Else
                    ' Otherwise the current Limiti is kept if TestaSeUtilizzoLimitiNormativa
                    ' accepts it for Limiti_90. If not, it is replaced by the first default name
                    ' that NomeLimitiDefaultRispettoDecreto returns for the current Decreto.
                    If (Not LimitiENormative.TestaSeUtilizzoLimitiNormativa(Me.Limiti, LimitiENormative.E_QUALI_LIMITI.Limiti_90)) Then
                        Me.Limiti = LimitiENormative.NomeLimitiDefaultRispettoDecreto(Me.Decreto)(0)
                    End If
                End If
                Me.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Me.Utilizza_DatiClimatici_10349_2013 = True
                Me.boolAnalitico_CapacitaTermica = False
                Me.boolAnalitico_ZoneConfinanti = False
                Me.boolAnalitico_StruttureVersoTerreno = False
                ' The loop writes indices 0 to 11, which is twelve monthly albedo values.
                For pp As Short = 0 To 11
                    Me.Albedo_Mensile(pp) = E_ALBEDO.Ambiente_circostante_generico
                Next
                Me.FiloFisso = 0
            End If
        End Set
    End Property


    ''' <summary>
    ''' Serve a sapere se il file è stato aperto come progetto PDC
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("r50")>
    Public Property SoloProgettoPDC As Boolean
        Get
            Return p_SoloProgettoPDC
        End Get
        Set(ByVal value As Boolean)
            ' This runs the same defaults sequence as SoloBonusFiscali, so any change to one block
            ' should be copied to the other. XmlSerializer assigns through the setter, so the
            ' defaults also run while a file with r50 true is loading.
            p_SoloProgettoPDC = value
            If p_SoloProgettoPDC Then

                If (Me.IsDinamicoOrario) Then
                    Me.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    Me.DecretoUltimoCalcolo = Me.Decreto
                    Me.DecretoUltimaVerifica = Me.Decreto
                    Me.Limiti = "Limiti relativi alla Normativa Naevlarix Legge 90"
                Else
                    If (Not LimitiENormative.TestaSeUtilizzoLimitiNormativa(Me.Limiti, LimitiENormative.E_QUALI_LIMITI.Limiti_90)) Then
                        Me.Limiti = LimitiENormative.NomeLimitiDefaultRispettoDecreto(Me.Decreto)(0)
                    End If
                End If
                Me.TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Me.Utilizza_DatiClimatici_10349_2013 = True
                Me.boolAnalitico_CapacitaTermica = False
                Me.boolAnalitico_ZoneConfinanti = False
                Me.boolAnalitico_StruttureVersoTerreno = False
                For pp As Short = 0 To 11
                    Me.Albedo_Mensile(pp) = E_ALBEDO.Ambiente_circostante_generico
                Next
                Me.FiloFisso = 0
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlAttribute("r6")>
    Public Property UIBonusFiscali As String
    <System.Xml.Serialization.XmlElement("r7")>
    Public Property Wizard As Archivi.Wizard

    ''' <summary>
    ''' Allineamento Web UIS
    ''' </summary>
    <System.Xml.Serialization.XmlArray("r8")>
    <System.Xml.Serialization.XmlArrayItem("r")>
    Public Property Revisioni As TERMOLOG.Archivi.Revisioni.clRevisioni

    <System.Xml.Serialization.XmlAttribute("r9")>
    Public Property Limiti_Legge90 As String
    ''' <summary>
    ''' Limiti is an unserialized alias of Limiti_Legge90, so the value is stored only once, under
    ''' r9.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property Limiti As String
        Get
            Return Me.Limiti_Legge90
        End Get
        Set(value As String)
            Me.Limiti_Legge90 = value
        End Set
    End Property


    ''' <summary>
    ''' solo la diagnosi statica la usa
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property AggiornaElencoStrutture As Boolean
    <System.Xml.Serialization.XmlArray("r10")>
    <System.Xml.Serialization.XmlArrayItem("r")>
    Public Property IstanzeTestiLegge10 As clCollezione_TestiProgetto


    ''' <summary>
    ''' Searches IstanzeTestiLegge10 linearly and returns the first item whose GUID matches. Returns
    ''' Nothing when there is no match.
    ''' </summary>
    Public ReadOnly Property IstanzaTestiLegge10(ByVal GUID As String) As clTestiProgetto
        Get
            For Each item As clTestiProgetto In Me.IstanzeTestiLegge10
                If item.GUID = GUID Then
                    Return item
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Allineamento Web UIS
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("r11")>
    Public Property MetodoDiCalcoloStabile As Boolean
    <System.Xml.Serialization.XmlAttribute("r12")>
    Public Property MetodoDiCalcolo_2013 As clProgetto.METODO_DI_CALCOLO
    <System.Xml.Serialization.XmlAttribute("r13")>
    Public Property AvviatoDIAGNOSI As Boolean
    <System.Xml.Serialization.XmlAttribute("r14")>
    Public Property normalizzaDiagnosiDinamica As Boolean
    <System.Xml.Serialization.XmlAttribute("r17")>
    Public Property StoVerificandoCAM As Boolean
    ''' <summary>
    ''' The New initializer means the property holds an instance from construction onward unless it
    ''' is reassigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("r18")>
    Public Property IstanzaProprieta As New clProprietaProgetto
    <System.Xml.Serialization.XmlAttribute("r19")>
    Public Property NuovaRelazione As Boolean
    <System.Xml.Serialization.XmlAttribute("r21")>
    Public Property EseguiCalcoloProgetto_Estivo As Boolean
    <System.Xml.Serialization.XmlAttribute("r22")>
    Public Property EseguiCalcoloProgetto_Invernale As Boolean
    <System.Xml.Serialization.XmlAttribute("r23")>
    Public Property NrUIBonusFiscali As Integer
    <System.Xml.Serialization.XmlAttribute("r24")>
    Public Property EdificioInZonaCompletamento As Boolean
    <System.Xml.Serialization.XmlAttribute("r25")>
    Public Property EdificioStrumentale As Boolean
    <System.Xml.Serialization.XmlAttribute("r26")>
    Public Property InterventoSuTuttiSerramenti As Boolean
    <System.Xml.Serialization.XmlAttribute("r27")>
    Public Property SoggettoIRPEF As Boolean

    <System.Xml.Serialization.XmlAttribute("r28")>
    Public Property SuperBonus As Boolean 'Import ecobonus 90

    <System.Xml.Serialization.XmlAttribute("r51")>
    Public Property NomeFileOrigine As String
    ''' <summary>
    ''' These three read-only roles are never serialized. At most one of them is True: the certifier
    ''' role needs SoloCERTIFICAZIONE, which the other two exclude, and SuperBonusProgettista and
    ''' Progettista differ only on SuperBonus. All three are False when, for example,
    ''' SoloBonusFiscali is set.
    ''' </summary>
    Public ReadOnly Property SuperBonusCertificatore As Boolean
        Get
            Return Me.SuperBonus AndAlso Me.SoloCERTIFICAZIONE
        End Get
    End Property
    Public ReadOnly Property SuperBonusProgettista As Boolean
        Get
            ' Requires SuperBonus with none of the three "Solo" modes active.
            Return Me.SuperBonus AndAlso Not Me.SoloCERTIFICAZIONE AndAlso Not Me.SoloBonusFiscali AndAlso Not Me.SoloProgettoPDC
        End Get
    End Property
    Public ReadOnly Property Progettista As Boolean
        Get
            ' Requires SuperBonus off and none of the "Solo" modes active.
            Return Not Me.SuperBonus AndAlso Not Me.SoloCERTIFICAZIONE AndAlso Not Me.SoloBonusFiscali AndAlso Not Me.SoloProgettoPDC
        End Get
    End Property

    <System.Xml.Serialization.XmlAttribute("r29")>
    Public Property SuperBonus_Tipo As clProgetto.E_TIPO_SUPERBONUS

    <System.Xml.Serialization.XmlAttribute("r30")>
    Public Property SuperBonus_GUID_Scenario As String
    <System.Xml.Serialization.XmlAttribute("r31")>
    Public Property CodiceCliente As String
    <System.Xml.Serialization.XmlAttribute("r32")>
    Public Property Trial As Boolean 'True se Licenza Trial

    ''' <summary>
    ''' Runtime-only flag that is never written to or read from the XML file.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public Property avviatoDaBIMViewer As Boolean

    <System.Xml.Serialization.XmlAttribute("r33")>
    Public Property SistemiH_Compressi As Boolean
    <System.Xml.Serialization.XmlAttribute("r34")>
    Public Property SistemiW_Compressi As Boolean
    <System.Xml.Serialization.XmlAttribute("r35")>
    Public Property SistemiC_Compressi As Boolean
    <System.Xml.Serialization.XmlAttribute("r36")>
    Public Property DocPreferiti As List(Of String)

    <System.Xml.Serialization.XmlElement("r37")>
    Public Property InterventiProgetto As Archivi.clInterventi

    <System.Xml.Serialization.XmlElement("r38")>
    Public Property AnteOperam As clAnteOperam

    <System.Xml.Serialization.XmlAttribute("r39")>
    Public Property EdificioVincolato As Boolean

    <System.Xml.Serialization.XmlAttribute("r40")>
    Public Property AreaNonMetanizzata As Boolean

    <System.Xml.Serialization.XmlAttribute("r41")>
    Public Property AutoSaveON As Boolean

    <System.Xml.Serialization.XmlAttribute("r42")>
    Public Property SuperBonus_Autorizzazione As Int32

    <System.Xml.Serialization.XmlElement("r43")>
    Public Property Dati_Aggiuntivi_Edificio As Archivi.cl_Dati_Aggiuntivi_Edificio

    <System.Xml.Serialization.XmlAttribute("r44")>
    Public Property AutoSaveSuReteAvvisato As Boolean

    <System.Xml.Serialization.XmlAttribute("r45")>
    Public Property CostiMiTE As Boolean


End Class

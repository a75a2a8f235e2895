' Models a gas or fossil-fuel heat generator whose figures are kept in three parallel field sets,
' one per calculation method (simplified, analytic B2, analytic B3), plus a separate set used when
' the generator is a "prospetto 31" hot-water unit. The private selector _MetodoCalcolo and the
' _prospetto31 flag decide which set the overridden accessors (Pn, Eta30, Eta100, auxiliary power)
' read and which set their Set counterparts write, so both must be settled before values are
' stored or read back. Persistence runs through SalvaXML and CaricaDaXML, which wrap WriteXml and
' ReadXml around one file per generator in the temp folder; the reader walks the elements strictly
' in the order the writer emits them. Three Calcola_ functions derive default efficiencies and
' standby loss from generator type, burner, construction year and rated power with logarithmic
' coefficient tables.
Imports TERMOLOG.Archivi.clStrutturaImpianto_ST
Imports TERMOLOG.Archivi.Elementi.Generatore
Imports TERMOLOG.Archivi.clEdificio_EI
Imports System.Data.OleDb
Imports TERMOLOG.Strumenti.clUtility
Imports TERMOLOG.Archivi.cl_CentraleTermica
Imports System.IO
Imports TERMOLOG.Archivi.EsportazioneExcelComputo.clEsportExcel_Computo

''' <summary>
''' Marked serializable so instances can also be copied or persisted by binary serialization,
''' besides the hand-written XML round trip below; every field declared here is public and is part
''' of that state.
''' </summary>
<Serializable>
Public Class clGeneratore_Gas_CombustibileFossile
    Inherits clGeneratoreBase_XML


#Region "Costruttori"
    ''' <summary>
    ''' Builds a generator with defaults for the simplified, B2 and B3 methods at once, so switching
    ''' method later finds usable starting values. The optional Anno seeds construction,
    ''' installation and maintenance year alike; omitted, all three become 2000, which the Calcola_
    ''' functions then place in their newest year band.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, ByVal _GUID_appartenenza As String, Optional ByVal _ServizioServito As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, Optional Anno As Integer = 2000)
        MyBase.New(_folderTemp, _GUID_appartenenza, _ServizioServito)
        ' From here on any failing assignment is skipped and execution continues with the next
        ' statement, so the constructor does not throw after the base constructor has run; the
        ' same pattern recurs in most methods of this class.
        On Error Resume Next

        'Dichiarazione iniziale di qualsiasi tipo di variabile del generatore
        NomeGeneratore = "Generatore a gas o combustibile fossile"
        ' The category tag is what lets code holding only the base type recognise this generator
        ' kind.
        categoria = E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
        AnnoCostruzione = Anno
        AnnoInstallazione = Anno
        AnnoManutenzione = Anno

        ' Combo index 0; its meaning depends on the method, e.g. in the simplified method it
        ' selects the first entry of stringaTipoGeneratore and is neither warm-air nor condensing.
        cmbTipoGeneratore = 0
        ' Plain "Metano" is also the name ReadXml normalises the longer fuel label to, so new and
        ' loaded objects agree.
        Combustibile = "Metano"
        ' The burner flag picks coefficient rows in Calcola_Eta_gn_Pint, Calcola_Eta_gn_Pn and
        ' Calcola_Fi_gn_l_Po for types 0 and 1.
        RadioBruciatoreAtmosferico = True
        Kgn = 0.75
        RadioCircolazionePermanente = True


        'Semplificato
        cmbF2 = 1
        ' These simplified-method combo indices start at 1, but ReadXml sets any of them to 0 when
        ' its element is missing, and WriteXml omits zeros, so a saved 0 reloads as 0 rather than
        ' as this default.
        cmbF3_F6 = 1
        cmbF4 = 1
        cmbF5 = 1
        cmbF7 = 0

        ' Only True is written to XML; absent flags stay at their field value on load.
        chkF2 = False
        chkGenPrima1996 = False
        chkGenUnaStella = False

        ' Bruciatore_Semp is one of the few values WriteXml always writes, so this default is
        ' always persisted.
        Bruciatore_Semp = E_BRUCIATORE_CENED.ATMOSFERICO


        'Analitico
        f_cor_Pn = 0.0004
        Teta_gn_test_Pn = 70

        f_cor_Pint = 0.0005
        Teta_gn_test_Pint = 50

        ' Index 1 maps to CENED location 3 in Ubicazione_CENED while the method is Analitico_B2.
        cmbUbicazioneGeneratore = 1


        'Analitico B3
        b_gn = 0.3

        ' B3 defaults; most are also written only when nonzero, so setting one of them to 0 and
        ' saving makes the reload fall back to whatever the field holds before ReadXml runs.
        B3_Kbr = 0.8
        B3_Kaf = 0.8
        B3_HUMair = 50
        B3_HUMfl = 100

        ' B3_PchOff, B3_PchOn and B3_PchOnMin also carry identical field initialisers further
        ' down, so the values are the same whether or not this constructor runs to here.
        B3_PchOff = 0.2
        B3_PchOn = 12
        B3_PchOnMin = 15
        B3_PchOff = 0.2

        ' Envelope and flue-gas oxygen defaults for the B3 method, read back only when nonzero
        ' values were saved.
        B3_PgnEnv = 1.72
        B3_O2FlDry = 6
        B3_O2FlDryMin = 6
        B3_TetagnTest = 20
        B3_TetaWTest = 70

    End Sub
#End Region


#Region "Variabili"

    ''' <summary>
    ''' Selector shared by almost every accessor below: each one branches on it to choose the
    ''' simplified, B2 or B3 field set, so changing it changes which stored numbers the rest of the
    ''' program sees without moving any data.
    ''' </summary>
    Private _MetodoCalcolo As clProgetto.METODO_DI_CALCOLO = clProgetto.METODO_DI_CALCOLO.Semplificato
    ''' <summary>
    ''' Public face of _MetodoCalcolo; setting it does not copy or convert values between field
    ''' sets.
    ''' </summary>
    Public Property MetodoCalcolo_GeneratoreDiRelazione As clProgetto.METODO_DI_CALCOLO
        Get
            Return _MetodoCalcolo
        End Get
        Set(value As clProgetto.METODO_DI_CALCOLO)
            _MetodoCalcolo = value
        End Set
    End Property


    ''' <summary>
    ''' When True, Pn, Eta100 and the auxiliary-power functions read the ACS_31 fields instead of
    ''' the method fields. WriteXml does not write this flag and ReadXml discards any "_prospetto31"
    ''' element, so after loading it keeps whatever value the object already had.
    ''' </summary>
    Private _prospetto31 As Boolean = False
    Public Property prospetto31_GeneratoreDiRelazione As Boolean
        Get
            Return _prospetto31
        End Get
        Set(value As Boolean)
            _prospetto31 = value
        End Set
    End Property

    ''' <summary>
    ''' True only under the simplified method for type indices 4, 5 and 6; B2 and B3 return False
    ''' for every index, and a prospetto 31 unit is never treated as warm-air.
    ''' </summary>
    Public ReadOnly Property EunGeneratoreAdAriaCalda As Boolean
        Get
            If _prospetto31 Then Return False
            Select Case _MetodoCalcolo
                Case clProgetto.METODO_DI_CALCOLO.Semplificato
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return False
                        Case 3
                            Return False
                        Case 4
                            Return True
                        Case 5
                            Return True
                        Case 6
                            Return True
                    End Select

                Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return False
                        Case 3
                            Return False
                    End Select

                Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return False
                        Case 3
                            Return False
                    End Select
            End Select
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Condensing types are 3 and 6 in the simplified method and 2 and 3 in both analytic methods.
    ''' An index outside the listed cases leaves the function without a Return, so it yields the
    ''' Boolean default False; settaTemperatureDefault relies on this to choose its temperatures.
    ''' </summary>
    Public ReadOnly Property EunGeneratoreACondensazione As Boolean
        Get
            If _prospetto31 Then Return False
            Select Case _MetodoCalcolo
                Case clProgetto.METODO_DI_CALCOLO.Semplificato
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return False
                        Case 3
                            Return True
                        Case 4
                            Return False
                        Case 5
                            Return False
                        Case 6
                            Return True
                    End Select

                Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return True
                        Case 3
                            Return True
                    End Select

                Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    Select Case cmbTipoGeneratore
                        Case 0
                            Return False
                        Case 1
                            Return False
                        Case 2
                            Return True
                        Case 3
                            Return True
                    End Select
            End Select

        End Get
    End Property
    ''' <summary>
    ''' Translates the method-specific location choice into a CENED location code. The simplified
    ''' method reads the base member Ubicazione, B2 reads cmbUbicazioneGeneratore and B3 reads
    ''' B3_B15; e.g. under B3 with B3_B15 = 0 the result is 3. Unlisted indices fall through and
    ''' return the Integer default 0.
    ''' </summary>
    Public ReadOnly Property Ubicazione_CENED As Integer
        Get
            Select Case _MetodoCalcolo
                Case clProgetto.METODO_DI_CALCOLO.Semplificato
                    Select Case Ubicazione
                        Case 0
                            Return 1
                        Case 1
                            Return 3
                        Case 2
                            Return 2
                    End Select
                Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                    Select Case cmbUbicazioneGeneratore
                        Case 0
                            Return 1
                        Case 1
                            Return 3
                        Case 2
                            Return 4
                    End Select
                Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                    Select Case B3_B15
                        Case 0
                            Return 3
                        Case 1
                            Return 3
                        Case 2
                            Return 2
                        Case 3
                            Return 1
                    End Select
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Type combo index; the same number means different generators under each method and under
    ''' _prospetto31, as stringaTipoGeneratore shows.
    ''' </summary>
    Public cmbTipoGeneratore As Integer

    ''' <summary>
    ''' In the simplified method only, decides whether a request for minimum power reads or writes
    ''' the separate MIN fields or falls back to the nominal ones.
    ''' </summary>
    Public boolGeneratoreModulante As Boolean = False

    ''' <summary>
    ''' Simplified-method powers: nominal, minimum, and the W pair used when the caller asks for the
    ''' heating-generator value in cases with hot-water priority.
    ''' </summary>
    Public Fi_gn_Pn_Semp As Double
    Public Fi_gn_Pn_SempMIN As Double
    Public Fi_gn_Pn_SempW As Double
    Public Fi_gn_Pn_SempMINW As Double

    ''' <summary>
    ''' Simplified auxiliary figures; Wgn_Po_Semp plus Waux_Pn_Semp form the simplified total
    ''' returned by PotenzaAusiliariElettrici.
    ''' </summary>
    Public Wgn_Po_Semp As Double
    Public EtaSen_Semp As Double
    Public Waux_Pn_Semp As Double

    ''' <summary>
    ''' Simplified efficiencies at 30% and 100% load, returned by Eta30 and Eta100 when the method
    ''' is Semplificato.
    ''' </summary>
    Public Eta30_Semp As Double
    Public Eta100_Semp As Double

    ''' <summary>
    ''' B2 nominal-load fields; Fi_gn_Pn is also the rated power used by all three Calcola_
    ''' functions, capped there at 400.
    ''' </summary>
    Public Fi_gn_Pn As Double
    Public Fi_gn_PnW As Double
    Public Eta_gn_Pn As Double
    Public Teta_gn_test_Pn As Double
    Public f_cor_Pn As Double
    ''' <summary>
    ''' Twelve monthly values, index 0 to 11; WriteXml stores them under month numbers 1 to 12 and
    ''' ReadXml subtracts 1 when reading back.
    ''' </summary>
    Public Eta_gn_Pn_cor(11) As Double
    Public Fi_gn_l_Pn_cor(11) As Double

    ''' <summary>
    ''' B2 intermediate-load fields; Eta_gn_Pint doubles as the B2 value of Eta30.
    ''' </summary>
    Public Fi_gn_Pint As Double
    Public Fi_gn_PintW As Double
    Public Eta_gn_Pint As Double
    Public Teta_gn_test_Pint As Double
    Public f_cor_Pint As Double
    Public Eta_gn_Pint_cor(11) As Double
    Public Fi_gn_l_Pint_cor(11) As Double

    ''' <summary>
    ''' Standby loss at zero load for B2, the quantity Calcola_Fi_gn_l_Po estimates.
    ''' </summary>
    Public Fi_gn_l_P0 As Double
    Public cmbUbicazioneGeneratore As Integer


    Public b_gn As Double
    ''' <summary>
    ''' Monthly corrected standby losses, same 0-to-11 indexing as the other monthly arrays.
    ''' </summary>
    Public Fi_gn_l_P0_cor(11) As Double

    Public Teta_a_gn As Double
    ''' <summary>
    ''' Paired with Teta_a_gn; only a True value is saved.
    ''' </summary>
    Public boolTeta_a_gn_Imposto As Boolean = False


    ''' <summary>
    ''' Flame operation mode; saved always, as its numeric value, and read back by direct conversion
    ''' of that text.
    ''' </summary>
    Public Enum E_FUNZIONAMENTO_FIAMMA
        GENERATORE_MONOSTADIO = 0
        GENERATORE_MULTISTADIO = 1
        GENERATORE_MODULANTE = 2
    End Enum
    ''' <summary>
    ''' No method in this class branches on it; it is only carried through XML.
    ''' </summary>
    Public FunzionamentoFiamma As E_FUNZIONAMENTO_FIAMMA

    Public RadioBruciatoreAtmosferico As Boolean

    Public W_aux_P0 As Double
    Public W_aux_Pn As Double
    Public W_aux_Pint As Double
    ''' <summary>
    ''' Saved only when nonzero; the constructor default of 0.75 is restored on reload only if the
    ''' element was written.
    ''' </summary>
    Public Kgn As Double

    ''' <summary>
    ''' Single hot-water (ACS) correction values, stored after the monthly block in the XML.
    ''' </summary>
    Public P_gn_env As Double
    Public Eta_gn_Pn_cor_ACS As Double
    Public Fi_gn_l_Pn_cor_ACS As Double

    Public Eta_gn_Pint_cor_ACS As Double
    Public Fi_gn_l_Pint_cor_ACS As Double

    Public Fi_gn_l_P0_cor_ACS As Double

    ''' <summary>
    ''' Initialised to 48 and written only when nonzero, so 0 cannot survive a save and reload
    ''' unless the field is already 0 before reading.
    ''' </summary>
    Public Teta_w_gn_w As Double = 48

    ''' <summary>
    ''' B3 powers: nominal, minimum and reference, each with a W twin for the hot-water-priority
    ''' case; Pn and SetPn use the first two pairs, Pref_B3 returns B3_FiRef.
    ''' </summary>
    Public B3_FiCn As Double
    Public B3_FiCnMin As Double
    Public B3_FiRef As Double
    Public B3_FiCnW As Double
    Public B3_FiCnMinW As Double
    Public B3_FiRefW As Double

    ''' <summary>
    ''' Same values as the constructor sets, so objects built by serialization paths that skip the
    ''' constructor still start from these.
    ''' </summary>
    Public B3_PchOn As Double = 12
    Public B3_PchOnMin As Double = 15
    Public B3_PchOff As Double = 0.2

    Public B3_PgnEnv As Double
    ''' <summary>
    ''' Integer combo choice related to the envelope loss, saved only when nonzero.
    ''' </summary>
    Public B3_PgnEnvB14 As Integer

    ''' <summary>
    ''' B3 burner and auxiliary fan electrical powers; PotenzaAusiliariElettrici adds B3_Wbr,
    ''' B3_WbrMin and B3_Waf for the B3 method.
    ''' </summary>
    Public B3_Wbr As Double
    Public B3_WbrMin As Double
    Public B3_Kbr As Double
    Public B3_Waf As Double
    Public B3_Kaf As Double

    Public B3_TetaWTest As Double
    Public B3_TetagnTest As Double

    Public B3_DeltaTwfl As Double
    ''' <summary>
    ''' Flue-gas oxygen content at full and at minimum load; both initialised to 6.
    ''' </summary>
    Public B3_O2FlDry As Double = 6

    Public B3_DeltaTwflMin As Double
    Public B3_O2FlDryMin As Double = 6

    ''' <summary>
    ''' B3 combo indices; B3_B15 feeds Ubicazione_CENED under the B3 method. ReadXml assigns them
    ''' straight from element text without Val.
    ''' </summary>
    Public B3_B12 As Integer
    Public B3_B13 As Integer
    Public B3_B15 As Integer
    Public B3_B16 As Integer
    Public B3_B17 As Integer
    Public B3_B18 As Integer

    Public B3_HUMair As Double
    Public B3_HUMfl As Double

    Public B3_RendimentoSistemaElettricoNaevlarix As Double

    ''' <summary>
    ''' Reset to False by ReadXml when its element is absent, matching WriteXml, which writes only
    ''' True.
    ''' </summary>
    Public RadioCircolazionePermanente As Boolean

    ''' <summary>
    ''' Assorted combo indices saved only when nonzero.
    ''' </summary>
    Public cmbTipoGeneratorePerPeso As Integer
    Public cmbTipoGeneratorePerditeCamino As Integer
    Public cmbInstallazioneGeneratore As Integer
    Public cmbUbicazioneCentraleTermica As Integer
    Public cmbEtaGeneratore As Integer
    Public cmbF2 As Integer
    Public cmbF3_F6 As Integer
    Public cmbF4 As Integer
    Public cmbF5 As Integer
    Public cmbF7 As Integer
    Public cmbSaltoTermicoF7 As Integer
    ''' <summary>
    ''' Simplified-method check boxes; chkGenUnaStella swaps the star suffix in
    ''' stringaTipoGeneratore.
    ''' </summary>
    Public chkF2 As Boolean
    Public chkGenPrima1996 As Boolean
    Public chkGenUnaStella As Boolean


    Public Bruciatore_Semp As E_BRUCIATORE_CENED

    ''' <summary>
    ''' B3 efficiencies returned by Eta30 and Eta100 for the B3 method; B3_Eta_Locked is always
    ''' written, even when False.
    ''' </summary>
    Public B3_Eta30 As Double
    Public B3_Eta100 As Double
    Public B3_Eta_Locked As Boolean = True

    Public B3_cmbWbr_min As Integer
    Public B3_cmbO2_Pm As Integer

    ''' <summary>
    ''' Design supply and return temperatures and the mean test temperature; settaTemperatureDefault
    ''' fills all three as a consistent set.
    ''' </summary>
    Public TemperaturaMandataProgetto As Double
    Public TemperaturaRitornoProgetto As Double
    Public TemperaturaMediaProva As Double

    ''' <summary>
    ''' Saved only when nonzero; read back from raw element text.
    ''' </summary>
    Public cmbTipoGen_B3_AriaCalda As Integer

    ''' <summary>
    ''' Heat-pump block; RadioAGas_PompaCalore is always written, the rest only when nonzero.
    ''' </summary>
    Public RadioAGas_PompaCalore As Boolean = True
    Public cmbTipoScambio_PompaCalore As Double
    Public TempEvaporatore_PompaCalore As Double
    Public Pn_PompaCalore As Double
    ''' <summary>
    ''' Twelve COP values saved as separate elements named COP_PompaCalore0 to COP_PompaCalore11.
    ''' </summary>
    Public COP_PompaCalore(11) As Double
    Public PotenzaElettrica_PompaCalore As Double


    ''' <summary>
    ''' Fields used when _prospetto31 is True: they replace the method-specific values in Pn,
    ''' Eta100, Waux, Wgn and both auxiliary-power functions.
    ''' </summary>
    Public cmbVersioneACS_31 As Integer
    ''' <summary>
    ''' Default efficiency that Eta100 returns for a prospetto 31 unit until SetEta100 or ReadXml
    ''' changes it.
    ''' </summary>
    Public etaGnACS_31 As Double = 0.45
    Public Wgn_PoACS_31 As Double
    Public Waux_PnACS_31 As Double
    Public PnACS_31 As Double
    ''' <summary>
    ''' Twelve values not written by WriteXml nor read by ReadXml, so they do not survive the XML
    ''' round trip.
    ''' </summary>
    Public Teta_gn_w_2012(11) As Double



    Public etaS As Double

    ''' <summary>
    ''' The enum numbers are 0, 1, 3 and 4, so they are not combo positions; the two shared
    ''' conversion functions below translate between these values and combo indices 0 to 3.
    ''' </summary>
    Public Enum E_TIPOGENERATORE_PROSPETTO31
        Generatore_a_gas_di_tipo_istantaneo_per_sola_produzione_di_acqua_calda_sanitaria = 0
        Generatore_a_gas_ad_accumulo_per_sola_produzione_di_acqua_calda_sanitaria = 1
        Bollitore_ad_accumulo_a_fuoco_diretto = 3
        Boiler_autonomo_generico_con_impianto_di_riscaldamento_centralizzato_per_l_intero_edificio = 4
    End Enum

    ''' <summary>
    ''' Returns the 30%-load efficiency from the active method's field; the result starts at 0, so
    ''' an unmatched method yields 0. Unlike Eta100 it ignores _prospetto31.
    ''' </summary>
    Public Overrides Function Eta30() As Double
        On Error Resume Next
        Eta30 = 0
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Eta30 = Eta30_Semp
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Eta30 = Eta_gn_Pint
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Eta30 = B3_Eta30
        End Select

    End Function
    ''' <summary>
    ''' Writes to exactly the field Eta30 would read for the current method, so a set followed by a
    ''' get round-trips as long as the method is not changed in between.
    ''' </summary>
    Public Sub SetEta30(ByVal eta As Double)
        On Error Resume Next
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Eta30_Semp = eta
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Eta_gn_Pint = eta
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                B3_Eta30 = eta
        End Select

    End Sub


    ''' <summary>
    ''' Full-load efficiency. A prospetto 31 unit returns etaGnACS_31 first; otherwise the method
    ''' decides, and under B3 the type index matters too: 4 reads the simplified field, 5 to 7 give
    ''' 0, any other index reads B3_Eta100.
    ''' </summary>
    Public Overrides Function Eta100() As Double
        On Error Resume Next
        ' Short-circuit before the method switch, so no method field is consulted for
        ' hot-water-only units.
        If _prospetto31 Then Return etaGnACS_31

        'Rendimento a carico nominale del generatore di calore Pag 37 del libro
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Eta100 = Eta100_Semp
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Eta100 = Eta_gn_Pn
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                ' Type index 4 under B3 borrows Eta100_Semp, so SetEta100 must write the same
                ' field for that index to keep the pair consistent.
                Select Case cmbTipoGeneratore
                    Case 4
                        Eta100 = Eta100_Semp
                    Case 5
                        Eta100 = 0
                    Case 6
                        Eta100 = 0
                    Case 7
                        Eta100 = 0
                    Case Else
                        Eta100 = B3_Eta100
                End Select
        End Select

    End Function
    ''' <summary>
    ''' Mirror of Eta100: prospetto 31 units store into etaGnACS_31 and stop; under B3 indices 5 to
    ''' 7 discard the value, which is why Eta100 returns 0 for them.
    ''' </summary>
    Public Sub SetEta100(ByVal eta As Double)
        On Error Resume Next
        If _prospetto31 Then
            etaGnACS_31 = eta
            Exit Sub
        End If
        'Rendimento a carico nominale del generatore di calore Pag 37 del libro
        Select Case _MetodoCalcolo
            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Eta100_Semp = eta
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Eta_gn_Pn = eta
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Select Case cmbTipoGeneratore
                    Case 4
                        Eta100_Semp = eta
                    Case 5

                    Case 6

                    Case 7

                    Case Else
                        B3_Eta100 = eta
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Total auxiliary electrical power for the active field set. Example under B2: W_aux_P0 = 10,
    ''' W_aux_Pn = 80 and W_aux_Pint = 40 give 130. Any method other than simplified or B2 takes the
    ''' B3 sum.
    ''' </summary>
    Public Overrides Function PotenzaAusiliariElettrici() As Double
        On Error Resume Next

        If _prospetto31 Then Return Wgn_PoACS_31 + Waux_PnACS_31

        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            Return Wgn_Po_Semp + Waux_Pn_Semp
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            Return W_aux_P0 + W_aux_Pn + W_aux_Pint
        Else
            Return B3_Wbr + B3_WbrMin + B3_Waf
        End If


    End Function
    ''' <summary>
    ''' Variant for the energy-register output: same as PotenzaAusiliariElettrici for prospetto 31
    ''' and the simplified method, but B2 returns only the zero-load term and B3 leaves out the
    ''' minimum-load burner power. It has no error trap, so a failure propagates to the caller.
    ''' </summary>
    Function PotenzaAusiliariElettrici_catasto() As Double


        If _prospetto31 Then Return Wgn_PoACS_31 + Waux_PnACS_31

        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            Return Wgn_Po_Semp + Waux_Pn_Semp
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            Return W_aux_P0
        Else
            Return B3_Wbr + B3_Waf
        End If

    End Function
    ''' <summary>
    ''' Auxiliary power at nominal load only; B3 and any other method return 0 here.
    ''' </summary>
    Public Function Waux() As Double
        On Error Resume Next

        If _prospetto31 Then Return Waux_PnACS_31

        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            Return Waux_Pn_Semp
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            Return W_aux_Pn
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Generator standby auxiliary power; only the prospetto 31 and simplified sets have a value,
    ''' both analytic methods return 0.
    ''' </summary>
    Public Function Wgn() As Double
        On Error Resume Next

        If _prospetto31 Then Return Wgn_PoACS_31

        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            Return Wgn_Po_Semp
        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            Return 0
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Returns a power from the active set chosen by two flags: PnMINIMO asks for the minimum
    ''' rather than nominal value, PNdigenRISCperCASI_ConPRIORITAacs asks for the W variant.
    ''' Example, simplified method, non-modulating generator, PnMINIMO True: the minimum request
    ''' falls back to Fi_gn_Pn_Semp. Under B2 the minimum is Fi_gn_Pint; under B3 it is B3_FiCnMin.
    ''' </summary>
    Public Overrides Function Pn(Optional ByVal PnMINIMO As Boolean = False, Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False) As Double
        On Error Resume Next

        ' Starts at 0 so the function has a defined result even if a later step fails under the
        ' error trap.
        Pn = 0
        If _prospetto31 Then Return PnACS_31


        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Return Fi_gn_Pn_SempMINW
                    Else
                        Return Fi_gn_Pn_SempW
                    End If
                Else
                    Return Fi_gn_Pn_SempW
                End If
            Else
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Return Fi_gn_Pn_SempMIN
                    Else
                        Return Fi_gn_Pn_Semp
                    End If
                Else
                    Return Fi_gn_Pn_Semp
                End If
            End If

        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    Return Fi_gn_PintW
                Else
                    Return Fi_gn_PnW
                End If
            Else
                If PnMINIMO Then
                    Return Fi_gn_Pint
                Else
                    Return Fi_gn_Pn
                End If
            End If

        Else

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    Return B3_FiCnMinW
                Else
                    Return B3_FiCnW
                End If
            Else
                If PnMINIMO Then
                    Return B3_FiCnMin
                Else
                    Return B3_FiCn
                End If
            End If

        End If

    End Function
    ''' <summary>
    ''' Mirror of Pn: writes into the field Pn would read for the same flags and method. In the
    ''' simplified method a minimum for a non-modulating generator is written into the nominal
    ''' field, overwriting it, which keeps Pn and SetPn symmetric.
    ''' </summary>
    Public Overrides Sub SetPn(ByVal potenza As Double, Optional ByVal PnMINIMO As Boolean = False, Optional PNdigenRISCperCASI_ConPRIORITAacs As Boolean = False)


        ' Hot-water-only units keep one power, so both flags are ignored here.
        If _prospetto31 Then
            PnACS_31 = potenza
            Exit Sub
        End If


        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Fi_gn_Pn_SempMINW = potenza
                    Else
                        Fi_gn_Pn_SempW = potenza
                    End If
                Else
                    Fi_gn_Pn_SempW = potenza
                End If
            Else
                If PnMINIMO Then
                    If boolGeneratoreModulante Then
                        Fi_gn_Pn_SempMIN = potenza
                    Else
                        Fi_gn_Pn_Semp = potenza
                    End If
                Else
                    Fi_gn_Pn_Semp = potenza
                End If
            End If

        ElseIf _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    Fi_gn_PintW = potenza
                Else
                    Fi_gn_PnW = potenza
                End If
            Else
                If PnMINIMO Then
                    Fi_gn_Pint = potenza
                Else
                    Fi_gn_Pn = potenza
                End If
            End If

        Else

            If PNdigenRISCperCASI_ConPRIORITAacs Then
                If PnMINIMO Then
                    B3_FiCnMinW = potenza
                Else
                    B3_FiCnW = potenza
                End If
            Else
                If PnMINIMO Then
                    B3_FiCnMin = potenza
                Else
                    B3_FiCn = potenza
                End If
            End If

        End If


    End Sub


    ''' <summary>
    ''' Returns the B3 reference power whatever the active method is.
    ''' </summary>
    Public Function Pref_B3()
        On Error Resume Next
        Return B3_FiRef

    End Function
    ''' <summary>
    ''' Intermediate-load power for the B2 method only; every other method returns 0. The flag picks
    ''' the W variant, matching Pn with PnMINIMO set.
    ''' </summary>
    Public Function Pint_B2(Optional PNdigenRISCperCOMB_AUT As Boolean = False) As Double
        On Error Resume Next
        Dim d As Double = 0

        If _MetodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
            If PNdigenRISCperCOMB_AUT Then
                d = Fi_gn_PintW
            Else
                d = Fi_gn_Pint
            End If
        Else
            Return 0
        End If

        d = d * 1

        Return d
    End Function


    ''' <summary>
    ''' Converts the enum value to the combo position: 0 and 1 map to themselves, 3 to 2 and 4 to 3.
    ''' An unmatched value leaves the function without a Return and yields 0.
    ''' </summary>
    Public Shared Function Prospetto31_DAEnumerativo_AcmbTipoGeneratoreIndex(ByVal index As E_TIPOGENERATORE_PROSPETTO31) As Integer
        On Error Resume Next

        Select Case index
            Case E_TIPOGENERATORE_PROSPETTO31.Generatore_a_gas_di_tipo_istantaneo_per_sola_produzione_di_acqua_calda_sanitaria
                Return 0
            Case E_TIPOGENERATORE_PROSPETTO31.Generatore_a_gas_ad_accumulo_per_sola_produzione_di_acqua_calda_sanitaria
                Return 1
            Case E_TIPOGENERATORE_PROSPETTO31.Bollitore_ad_accumulo_a_fuoco_diretto
                Return 2
            Case E_TIPOGENERATORE_PROSPETTO31.Boiler_autonomo_generico_con_impianto_di_riscaldamento_centralizzato_per_l_intero_edificio
                Return 3
        End Select
    End Function
    ''' <summary>
    ''' Inverse of the function above; combo index 2 gives enum value 3. An index outside 0 to 3
    ''' returns the enum default, numeric 0.
    ''' </summary>
    Public Shared Function Prospetto31_DAcmbTipoGeneratoreIndex_AEnumerativo(ByVal indexCombo As Integer) As E_TIPOGENERATORE_PROSPETTO31
        On Error Resume Next

        Select Case indexCombo
            Case 0
                Return E_TIPOGENERATORE_PROSPETTO31.Generatore_a_gas_di_tipo_istantaneo_per_sola_produzione_di_acqua_calda_sanitaria
            Case 1
                Return E_TIPOGENERATORE_PROSPETTO31.Generatore_a_gas_ad_accumulo_per_sola_produzione_di_acqua_calda_sanitaria
            Case 2
                Return E_TIPOGENERATORE_PROSPETTO31.Bollitore_ad_accumulo_a_fuoco_diretto
            Case 3
                Return E_TIPOGENERATORE_PROSPETTO31.Boiler_autonomo_generico_con_impianto_di_riscaldamento_centralizzato_per_l_intero_edificio

        End Select

    End Function

    ''' <summary>
    ''' Lets the base class save first, then writes this generator's own file, named from the temp
    ''' folder and GUID_XML, replacing any earlier content.
    ''' </summary>
    Public Overrides Sub SalvaXML(ByVal GUID_XML As String)
        On Error Resume Next
        MyBase.SalvaXML(GUID_XML)
        Dim fileXML As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)


        ' The StreamWriter creates or truncates the file; the XML writer is closed before the
        ' stream so its buffered output is flushed into it.
        Dim writer As New System.IO.StreamWriter(fileXML)
        Dim xmlWriterX As New System.Xml.XmlTextWriter(writer)
        WriteXml(xmlWriterX)
        xmlWriterX.Close()
        writer.Close()
    End Sub

    ''' <summary>
    ''' Loads this generator from its temp-folder file if it exists; a missing file leaves the
    ''' object untouched.
    ''' </summary>
    Public Overrides Sub CaricaDaXML(ByVal GUID_XML As String, ByVal GUID_Appartenenza As String)
        On Error Resume Next
        Dim fileXML As String = NomeFileXMLGeneratore(folderTemp, GUID_XML)
        Dim fi As New System.IO.FileInfo(fileXML)
        ' A FileInfo is built for any path, so in practice this returns only when the file does
        ' not exist.
        If Not (fi Is Nothing) AndAlso (Not fi.Exists) Then Exit Sub

        Dim reader As New System.IO.StreamReader(fileXML)
        Dim xmlReaderX As New System.Xml.XmlTextReader(reader)
        ' With no resolver, external resources referenced by the document, such as a DTD, are not
        ' fetched while reading.
        xmlReaderX.XmlResolver = Nothing
        ReadXml(xmlReaderX)
        xmlReaderX.Close()
        reader.Close()
        ' Set after ReadXml so the arguments win over the GUID_XML and GUID_EI values stored
        ' inside the file.
        Me.GUID_XML = GUID_XML
        Me.GUID_appartenenza = GUID_Appartenenza

    End Sub

    ''' <summary>
    ''' Builds the display name from resources. For prospetto 31 units the switch keys are 0, 1, 3
    ''' and 4, the enum numbers rather than combo positions. Unmatched indices leave s unset, so
    ''' Nothing is returned.
    ''' </summary>
    Public Overrides Function stringaTipoGeneratore() As String
        On Error Resume Next
        Dim s As String
        If _prospetto31 Then
            Select Case cmbTipoGeneratore
                Case 0
                    s = My.Resources.Generatore_a_gas_di_tipo_istan
                    Return s
                Case 1
                    s = My.Resources.Generatore_a_gas_ad_accumulo_p
                    Return s
                Case 3
                    s = My.Resources.Bollitore_ad_accumulo_a_fuoco_
                    Return s
                Case 4
                    s = My.Resources.Boiler_autonomo_generico_con_i
                    Return s
                Case Else
                    Return s
            End Select
        End If
        Select Case _MetodoCalcolo

            Case clProgetto.METODO_DI_CALCOLO.Semplificato
                Dim partenzaStellina As String = ""


                ' With the one-star check box set, the one-star text replaces the default star
                ' suffix of types 0 to 3; otherwise each type gets its own default suffix.
                If chkGenUnaStella Then partenzaStellina = My.Resources._1_stella

                Select Case cmbTipoGeneratore
                    Case 0
                        ' IIf evaluates both branches before choosing, so both resource strings
                        ' are fetched every time.
                        s = My.Resources.Generatore_di_calore_atmosferi & IIf(partenzaStellina = "", My.Resources._2_stelle, partenzaStellina)
                    Case 1
                        s = My.Resources.Generatore_di_calore_a_camera_ & IIf(partenzaStellina = "", My.Resources._3_stelle, partenzaStellina)
                    Case 2
                        s = My.Resources.Generatore_di_calore_a_gas_o_g & IIf(partenzaStellina = "", My.Resources._2_stelle, partenzaStellina)
                    Case 3
                        s = My.Resources.Generatore_di_calore_a_gas_a_c & IIf(partenzaStellina = "", My.Resources._4_stelle, partenzaStellina)
                    Case 4
                        s = My.Resources.Generatore_di_aria_calda_a_gas
                    Case 5
                        s = My.Resources.Generatore_di_aria_calda_a_gas0
                    Case 6
                        s = My.Resources.Generatore_di_aria_calda_a_gas1

                End Select
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Select Case cmbTipoGeneratore
                    Case 0
                        s = My.Resources.Generatore_standard
                    Case 1
                        s = My.Resources.Generatore_a_bassa_temperatura
                    Case 2
                        s = My.Resources.Generatore_a_condensazione_a_g
                    Case 3
                        s = My.Resources.Generatore_a_condensazione_a_g0
                End Select
            Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
                Select Case cmbTipoGeneratore
                    Case 0
                        s = My.Resources.Generatore_standard_monostadio
                    Case 1
                        s = My.Resources.Generatore_standard_multistadi
                    Case 2
                        s = My.Resources.Generatore_a_condensazione_mon
                    Case 3
                        s = My.Resources.Generatore_a_condensazione_mul
                End Select
        End Select
        Return s
    End Function

    ''' <summary>
    ''' Picks design temperatures from EunGeneratoreACondensazione, so the method and
    ''' cmbTipoGeneratore must be set first. Each mean test value is the average of supply and
    ''' return: (50 + 40) / 2 = 45 and (80 + 60) / 2 = 70.
    ''' </summary>
    Public Sub settaTemperatureDefault()
        If EunGeneratoreACondensazione Then
            TemperaturaMandataProgetto = 50
            TemperaturaRitornoProgetto = 40
            TemperaturaMediaProva = 45
        Else
            TemperaturaMandataProgetto = 80
            TemperaturaRitornoProgetto = 60
            TemperaturaMediaProva = 70
        End If
    End Sub

    ''' <summary>
    ''' Writes a single "Generatore" element: base content first, then this class's fields in a
    ''' fixed order that ReadXml follows. Most numeric fields are skipped when 0, booleans when
    ''' False and strings when empty, so ReadXml must cope with any of them being absent.
    ''' </summary>
    Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("Generatore")
        MyBase.WriteXml(writer)

        ' Str formats with a dot decimal separator and a leading space for non-negative numbers;
        ' Val on the reading side skips the space and parses the dot whatever the culture.
        If cmbTipoGeneratore <> 0 Then writer.WriteElementString("cmbTipoGeneratore", Str(cmbTipoGeneratore))

        If Combustibile <> "" Then writer.WriteElementString("Combustibile", Combustibile)
        If PotCalInf_Combustibile <> 0 Then writer.WriteElementString("PotCalInf_Combustibile", Str(PotCalInf_Combustibile))

        ' A True Boolean is converted implicitly to the text "True", which ReadXml converts back
        ' by implicit assignment.
        If boolGeneratoreModulante Then writer.WriteElementString("boolGeneratoreModulante", boolGeneratoreModulante)
        If Fi_gn_Pn_Semp <> 0 Then writer.WriteElementString("Fi_gn_Pn_Semp", Str(Fi_gn_Pn_Semp))
        If Fi_gn_Pn_SempMIN <> 0 Then writer.WriteElementString("Fi_gn_Pn_SempMIN", Str(Fi_gn_Pn_SempMIN))
        If Fi_gn_Pn_SempW <> 0 Then writer.WriteElementString("Fi_gn_Pn_SempW", Str(Fi_gn_Pn_SempW))
        If Fi_gn_Pn_SempMINW <> 0 Then writer.WriteElementString("Fi_gn_Pn_SempMINW", Str(Fi_gn_Pn_SempMINW))
        If Wgn_Po_Semp <> 0 Then writer.WriteElementString("Wgn_Po_Semp", Str(Wgn_Po_Semp))
        If EtaSen_Semp <> 0 Then writer.WriteElementString("EtaSen_Semp", Str(EtaSen_Semp))
        If Waux_Pn_Semp <> 0 Then writer.WriteElementString("Waux_Pn_Semp", Str(Waux_Pn_Semp))
        If Eta30_Semp <> 0 Then writer.WriteElementString("Eta30_Semp", Str(Eta30_Semp))
        If Eta100_Semp <> 0 Then writer.WriteElementString("Eta100_Semp", Str(Eta100_Semp))

        If cmbF2 <> 0 Then writer.WriteElementString("cmbF2", Str(cmbF2))
        If cmbF3_F6 <> 0 Then writer.WriteElementString("cmbF3_F6", Str(cmbF3_F6))
        If cmbF4 <> 0 Then writer.WriteElementString("cmbF4", Str(cmbF4))
        If cmbF5 <> 0 Then writer.WriteElementString("cmbF5", Str(cmbF5))
        If cmbF7 <> 0 Then writer.WriteElementString("cmbF7", Str(cmbF7))
        If cmbSaltoTermicoF7 <> 0 Then writer.WriteElementString("cmbSaltoTermicoF7", Str(cmbSaltoTermicoF7))
        If chkF2 Then writer.WriteElementString("chkF2", chkF2)
        If chkGenPrima1996 Then writer.WriteElementString("chkGenPrima1996", chkGenPrima1996)
        If chkGenUnaStella Then writer.WriteElementString("chkGenUnaStella", chkGenUnaStella)


        ' Always written, as the enum's numeric value; ReadXml parses it back with Val.
        writer.WriteElementString("Bruciatore_Semp", Bruciatore_Semp)
        If Fi_gn_Pn <> 0 Then writer.WriteElementString("Fi_gn_Pn", Str(Fi_gn_Pn))
        If Fi_gn_PnW <> 0 Then writer.WriteElementString("Fi_gn_PnW", Str(Fi_gn_PnW))
        If Eta_gn_Pn <> 0 Then writer.WriteElementString("Eta_gn_Pn", Str(Eta_gn_Pn))
        If Teta_gn_test_Pn <> 0 Then writer.WriteElementString("Teta_gn_test_Pn", Str(Teta_gn_test_Pn))
        If f_cor_Pn <> 0 Then writer.WriteElementString("f_cor_Pn", Str(f_cor_Pn))

        If Fi_gn_Pint <> 0 Then writer.WriteElementString("Fi_gn_Pint", Str(Fi_gn_Pint))
        If Fi_gn_PintW <> 0 Then writer.WriteElementString("Fi_gn_PintW", Str(Fi_gn_PintW))

        If Eta_gn_Pint <> 0 Then writer.WriteElementString("Eta_gn_Pint", Str(Eta_gn_Pint))
        If Teta_gn_test_Pint <> 0 Then writer.WriteElementString("Teta_gn_test_Pint", Str(Teta_gn_test_Pint))
        If f_cor_Pint <> 0 Then writer.WriteElementString("f_cor_Pint", Str(f_cor_Pint))
        If Fi_gn_l_P0 <> 0 Then writer.WriteElementString("Fi_gn_l_P0", Str(Fi_gn_l_P0))

        If cmbUbicazioneGeneratore <> 0 Then writer.WriteElementString("cmbUbicazioneGeneratore", Str(cmbUbicazioneGeneratore))

        If b_gn <> 0 Then writer.WriteElementString("b_gn", Str(b_gn))
        If Teta_a_gn <> 0 Then writer.WriteElementString("Teta_a_gn", Str(Teta_a_gn))
        If boolTeta_a_gn_Imposto Then writer.WriteElementString("boolTeta_a_gn_Imposto", Str(boolTeta_a_gn_Imposto))
        ' Always written, even for value 0, as the numeric value of the enum.
        writer.WriteElementString("FunzionamentoFiamma", FunzionamentoFiamma)
        If RadioBruciatoreAtmosferico Then writer.WriteElementString("RadioBruciatoreAtmosferico", RadioBruciatoreAtmosferico)

        If W_aux_P0 <> 0 Then writer.WriteElementString("W_aux_P0", Str(W_aux_P0))
        If W_aux_Pn <> 0 Then writer.WriteElementString("W_aux_Pn", Str(W_aux_Pn))
        If W_aux_Pint <> 0 Then writer.WriteElementString("W_aux_Pint", Str(W_aux_Pint))
        If Kgn <> 0 Then writer.WriteElementString("Kgn", Str(Kgn))

        If P_gn_env <> 0 Then writer.WriteElementString("P_gn_env", Str(P_gn_env))

        ' One "m" element per month with its number n from 1 to 12 and only the nonzero arrays;
        ' the reader uses n - 1 as the array index.
        For i As Int16 = 1 To 12
            writer.WriteStartElement("m")
            writer.WriteElementString("n", Str(i))
            If Eta_gn_Pn_cor(i - 1) <> 0 Then writer.WriteElementString("Eta_gn_Pn_cor", Str(Eta_gn_Pn_cor(i - 1)))
            If Fi_gn_l_Pn_cor(i - 1) <> 0 Then writer.WriteElementString("Fi_gn_l_Pn_cor", Str(Fi_gn_l_Pn_cor(i - 1)))
            If Eta_gn_Pint_cor(i - 1) <> 0 Then writer.WriteElementString("Eta_gn_Pint_cor", Str(Eta_gn_Pint_cor(i - 1)))
            If Fi_gn_l_Pint_cor(i - 1) <> 0 Then writer.WriteElementString("Fi_gn_l_Pint_cor", Str(Fi_gn_l_Pint_cor(i - 1)))
            If Fi_gn_l_P0_cor(i - 1) <> 0 Then writer.WriteElementString("Fi_gn_l_P0_cor", Str(Fi_gn_l_P0_cor(i - 1)))


            ' Closes the month element even when no value inside it was written, so all twelve
            ' months always appear.
            writer.WriteEndElement()
        Next
        If Eta_gn_Pn_cor_ACS <> 0 Then writer.WriteElementString("Eta_gn_Pn_cor_ACS", Str(Eta_gn_Pn_cor_ACS))
        If Fi_gn_l_Pn_cor_ACS <> 0 Then writer.WriteElementString("Fi_gn_l_Pn_cor_ACS", Str(Fi_gn_l_Pn_cor_ACS))
        If Eta_gn_Pint_cor_ACS <> 0 Then writer.WriteElementString("Eta_gn_Pint_cor_ACS", Str(Eta_gn_Pint_cor_ACS))
        If Fi_gn_l_Pint_cor_ACS <> 0 Then writer.WriteElementString("Fi_gn_l_Pint_cor_ACS", Str(Fi_gn_l_Pint_cor_ACS))
        If Fi_gn_l_P0_cor_ACS <> 0 Then writer.WriteElementString("Fi_gn_l_P0_cor_ACS", Str(Fi_gn_l_P0_cor_ACS))

        If Teta_w_gn_w <> 0 Then writer.WriteElementString("Teta_w_gn_w", Str(Teta_w_gn_w))

        If B3_FiCn <> 0 Then writer.WriteElementString("B3_FiCn", Str(B3_FiCn))
        If B3_FiCnMin <> 0 Then writer.WriteElementString("B3_FiCnMin", Str(B3_FiCnMin))
        If B3_FiRef <> 0 Then writer.WriteElementString("B3_FiRef", Str(B3_FiRef))
        If B3_FiCnW <> 0 Then writer.WriteElementString("B3_FiCnW", Str(B3_FiCnW))
        If B3_FiCnMinW <> 0 Then writer.WriteElementString("B3_FiCnMinW", Str(B3_FiCnMinW))
        If B3_FiRefW <> 0 Then writer.WriteElementString("B3_FiRefW", Str(B3_FiRefW))

        If B3_PchOn <> 0 Then writer.WriteElementString("B3_PchOn", Str(B3_PchOn))
        If B3_PchOnMin <> 0 Then writer.WriteElementString("B3_PchOnMin", Str(B3_PchOnMin))
        If B3_PchOff <> 0 Then writer.WriteElementString("B3_PchOff", Str(B3_PchOff))


        If B3_PgnEnv <> 0 Then writer.WriteElementString("B3_PgnEnv", Str(B3_PgnEnv))
        If B3_PgnEnvB14 <> 0 Then writer.WriteElementString("B3_PgnEnvB14", Str(B3_PgnEnvB14))

        If B3_Wbr <> 0 Then writer.WriteElementString("B3_Wbr", Str(B3_Wbr))
        If B3_WbrMin <> 0 Then writer.WriteElementString("B3_WbrMin", Str(B3_WbrMin))

        If B3_Kbr <> 0 Then writer.WriteElementString("B3_Kbr", Str(B3_Kbr))
        If B3_Waf <> 0 Then writer.WriteElementString("B3_Waf", Str(B3_Waf))
        If B3_Kaf <> 0 Then writer.WriteElementString("B3_Kaf", Str(B3_Kaf))

        If B3_TetaWTest <> 0 Then writer.WriteElementString("B3_TetaWTest", Str(B3_TetaWTest))
        If B3_TetagnTest <> 0 Then writer.WriteElementString("B3_TetagnTest", Str(B3_TetagnTest))

        If B3_DeltaTwfl <> 0 Then writer.WriteElementString("B3_DeltaTwfl", Str(B3_DeltaTwfl))
        If B3_O2FlDry <> 0 Then writer.WriteElementString("B3_O2FlDry", Str(B3_O2FlDry))

        If B3_DeltaTwflMin <> 0 Then writer.WriteElementString("B3_DeltaTwflMin", Str(B3_DeltaTwflMin))
        If B3_O2FlDryMin <> 0 Then writer.WriteElementString("B3_O2FlDryMin", Str(B3_O2FlDryMin))

        If B3_B12 <> 0 Then writer.WriteElementString("B3_B12", Str(B3_B12))
        If B3_B13 <> 0 Then writer.WriteElementString("B3_B13", Str(B3_B13))
        If B3_B15 <> 0 Then writer.WriteElementString("B3_B15", Str(B3_B15))
        If B3_B16 <> 0 Then writer.WriteElementString("B3_B16", Str(B3_B16))
        If B3_B17 <> 0 Then writer.WriteElementString("B3_B17", Str(B3_B17))

        If B3_HUMfl <> 0 Then writer.WriteElementString("B3_HUMfl", Str(B3_HUMfl))
        If B3_HUMair <> 0 Then writer.WriteElementString("B3_HUMair", Str(B3_HUMair))

        If B3_RendimentoSistemaElettricoNaevlarix <> 0 Then writer.WriteElementString("B3_RendimentoSistemaElettricoNaevlarix", Str(B3_RendimentoSistemaElettricoNaevlarix))
        If RadioCircolazionePermanente Then writer.WriteElementString("RadioCircolazionePermanente", RadioCircolazionePermanente)

        If cmbTipoGeneratorePerPeso <> 0 Then writer.WriteElementString("cmbTipoGeneratorePerPeso", Str(cmbTipoGeneratorePerPeso))
        If cmbTipoGeneratorePerditeCamino <> 0 Then writer.WriteElementString("cmbTipoGeneratorePerditeCamino", Str(cmbTipoGeneratorePerditeCamino))
        If cmbInstallazioneGeneratore <> 0 Then writer.WriteElementString("cmbInstallazioneGeneratore", Str(cmbInstallazioneGeneratore))
        If cmbUbicazioneCentraleTermica <> 0 Then writer.WriteElementString("cmbUbicazioneCentraleTermica", Str(cmbUbicazioneCentraleTermica))
        If cmbEtaGeneratore <> 0 Then writer.WriteElementString("cmbEtaGeneratore", Str(cmbEtaGeneratore))

        If B3_B18 <> 0 Then writer.WriteElementString("B3_B18", Str(B3_B18))
        If B3_cmbWbr_min <> 0 Then writer.WriteElementString("B3_cmbWbr_min", Str(B3_cmbWbr_min))
        If B3_cmbO2_Pm <> 0 Then writer.WriteElementString("B3_cmbO2_Pm", Str(B3_cmbO2_Pm))

        If B3_Eta30 <> 0 Then writer.WriteElementString("B3_Eta30", Str(B3_Eta30))
        If B3_Eta100 <> 0 Then writer.WriteElementString("B3_Eta100", Str(B3_Eta100))
        ' Always written, so a False lock state survives the round trip.
        writer.WriteElementString("B3_Eta_Locked", Str(B3_Eta_Locked))

        If TemperaturaMandataProgetto <> 0 Then writer.WriteElementString("TemperaturaMandataProgetto", Str(TemperaturaMandataProgetto))
        If TemperaturaRitornoProgetto <> 0 Then writer.WriteElementString("TemperaturaRitornoProgetto", Str(TemperaturaRitornoProgetto))
        If TemperaturaMediaProva <> 0 Then writer.WriteElementString("TemperaturaMediaProva", Str(TemperaturaMediaProva))

        ' Always written, even when empty.
        writer.WriteElementString("NomeGeneratore", NomeGeneratore)

        If cmbTipoGen_B3_AriaCalda <> 0 Then writer.WriteElementString("cmbTipoGen_B3_AriaCalda", Str(cmbTipoGen_B3_AriaCalda))

        ' Always written, unlike the other heat-pump fields.
        writer.WriteElementString("RadioAGas_PompaCalore", RadioAGas_PompaCalore)
        If cmbTipoScambio_PompaCalore <> 0 Then writer.WriteElementString("cmbTipoScambio_PompaCalore", Str(cmbTipoScambio_PompaCalore))
        If TempEvaporatore_PompaCalore <> 0 Then writer.WriteElementString("TempEvaporatore_PompaCalore", Str(TempEvaporatore_PompaCalore))
        If Pn_PompaCalore <> 0 Then writer.WriteElementString("Pn_PompaCalore", Str(Pn_PompaCalore))

        For i As Int16 = 0 To 11
            ' The index is part of the element name, so ReadXml looks for each name in order 0 to
            ' 11.
            If COP_PompaCalore(i) <> 0 Then writer.WriteElementString("COP_PompaCalore" & i.ToString, Str(COP_PompaCalore(i)))
        Next

        If PotenzaElettrica_PompaCalore <> 0 Then writer.WriteElementString("PotenzaElettrica_PompaCalore", Str(PotenzaElettrica_PompaCalore))


        ' Always written; ReadXml sets GUID_appartenenza to an empty string if this element is
        ' missing.
        writer.WriteElementString("GUID_EI", GUID_appartenenza) 'AGGIUNTO 21/01/2009
        If cmbVersioneACS_31 <> 0 Then writer.WriteElementString("cmbVersioneACS_31", Str(cmbVersioneACS_31))
        If etaGnACS_31 <> 0 Then writer.WriteElementString("etaGnACS_31", Str(etaGnACS_31))
        If Wgn_PoACS_31 <> 0 Then writer.WriteElementString("Wgn_PoACS_31", Str(Wgn_PoACS_31))
        If Waux_PnACS_31 <> 0 Then writer.WriteElementString("Waux_PnACS_31", Str(Waux_PnACS_31))
        If PnACS_31 <> 0 Then writer.WriteElementString("PnACS_31", Str(PnACS_31))

        If etaS <> 0 Then writer.WriteElementString("etaS", Str(etaS))
        ' Written last before Metodo, always.
        writer.WriteElementString("GUID_XML", GUID_XML)
        ' The method goes last, so the reader sets _MetodoCalcolo only after every field has been
        ' loaded.
        writer.WriteElementString("Metodo", _MetodoCalcolo)

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Forward-only reader: each line checks the name of the current element and consumes it only
    ''' on a match, so elements must appear in the writer's order and any absent one is simply
    ''' passed over. Names this class does not keep are read and dropped so the cursor can move past
    ''' them; with the error trap, a bad value skips that line and reading goes on.
    ''' </summary>
    Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        reader.ReadStartElement("Generatore")
        MyBase.ReadXml(reader)
        If reader.Name = "cmbTipoGeneratore" Then cmbTipoGeneratore = Val(reader.ReadElementString("cmbTipoGeneratore"))
        If reader.Name = "Combustibile" Then Combustibile = reader.ReadElementString("Combustibile")
        ' Normalises the longer methane label to the short name the constructor uses.
        If Combustibile = "Metano (Gas G20)" Then Combustibile = "Metano"
        If reader.Name = "PotCalInf_Combustibile" Then PotCalInf_Combustibile = Val(reader.ReadElementString("PotCalInf_Combustibile"))

        If reader.Name = "boolGeneratoreModulante" Then boolGeneratoreModulante = reader.ReadElementString("boolGeneratoreModulante")
        If reader.Name = "Fi_gn_Pn_Semp" Then Fi_gn_Pn_Semp = Val(reader.ReadElementString("Fi_gn_Pn_Semp"))
        ' When the minimum element is absent, the minimum becomes 30% of the nominal just read: 24
        ' gives 7.2. Since zeros are not written, a saved minimum of 0 also reloads as 30% of
        ' nominal.
        If reader.Name = "Fi_gn_Pn_SempMIN" Then Fi_gn_Pn_SempMIN = Val(reader.ReadElementString("Fi_gn_Pn_SempMIN")) Else Fi_gn_Pn_SempMIN = Fi_gn_Pn_Semp * 0.3
        If reader.Name = "Fi_gn_Pn_SempW" Then Fi_gn_Pn_SempW = Val(reader.ReadElementString("Fi_gn_Pn_SempW"))
        If reader.Name = "Fi_gn_Pn_SempMINW" Then Fi_gn_Pn_SempMINW = Val(reader.ReadElementString("Fi_gn_Pn_SempMINW"))
        If reader.Name = "Wgn_Po_Semp" Then Wgn_Po_Semp = Val(reader.ReadElementString("Wgn_Po_Semp"))
        If reader.Name = "EtaSen_Semp" Then EtaSen_Semp = Val(reader.ReadElementString("EtaSen_Semp"))
        If reader.Name = "Waux_Pn_Semp" Then Waux_Pn_Semp = Val(reader.ReadElementString("Waux_Pn_Semp"))
        If reader.Name = "Eta30_Semp" Then Eta30_Semp = Val(reader.ReadElementString("Eta30_Semp"))
        If reader.Name = "Eta100_Semp" Then Eta100_Semp = Val(reader.ReadElementString("Eta100_Semp"))

        ' Absent means 0 here, not the constructor's 1, which matches WriteXml omitting zero
        ' indices.
        If reader.Name = "cmbF2" Then cmbF2 = Val(reader.ReadElementString("cmbF2")) Else cmbF2 = 0
        If reader.Name = "cmbF3_F6" Then cmbF3_F6 = Val(reader.ReadElementString("cmbF3_F6")) Else cmbF3_F6 = 0
        If reader.Name = "cmbF4" Then cmbF4 = Val(reader.ReadElementString("cmbF4")) Else cmbF4 = 0
        If reader.Name = "cmbF5" Then cmbF5 = Val(reader.ReadElementString("cmbF5")) Else cmbF5 = 0
        If reader.Name = "cmbF7" Then cmbF7 = Val(reader.ReadElementString("cmbF7")) Else cmbF7 = 0
        If reader.Name = "cmbSaltoTermicoF7" Then cmbSaltoTermicoF7 = Val(reader.ReadElementString("cmbSaltoTermicoF7")) Else cmbSaltoTermicoF7 = 0
        If reader.Name = "chkF2" Then chkF2 = reader.ReadElementString("chkF2")
        If reader.Name = "chkGenPrima1996" Then chkGenPrima1996 = reader.ReadElementString("chkGenPrima1996")
        If reader.Name = "chkGenUnaStella" Then chkGenUnaStella = reader.ReadElementString("chkGenUnaStella")

        If reader.Name = "Bruciatore_Semp" Then Bruciatore_Semp = Val(reader.ReadElementString("Bruciatore_Semp"))

        If reader.Name = "Fi_gn_Pn" Then Fi_gn_Pn = Val(reader.ReadElementString("Fi_gn_Pn"))
        If reader.Name = "Fi_gn_PnW" Then Fi_gn_PnW = Val(reader.ReadElementString("Fi_gn_PnW"))

        If reader.Name = "Eta_gn_Pn" Then Eta_gn_Pn = Val(reader.ReadElementString("Eta_gn_Pn"))
        If reader.Name = "Teta_gn_test_Pn" Then Teta_gn_test_Pn = Val(reader.ReadElementString("Teta_gn_test_Pn"))
        If reader.Name = "f_cor_Pn" Then f_cor_Pn = Val(reader.ReadElementString("f_cor_Pn"))

        If reader.Name = "Fi_gn_Pint" Then Fi_gn_Pint = Val(reader.ReadElementString("Fi_gn_Pint"))
        If reader.Name = "Fi_gn_PintW" Then Fi_gn_PintW = Val(reader.ReadElementString("Fi_gn_PintW"))

        If reader.Name = "Eta_gn_Pint" Then Eta_gn_Pint = Val(reader.ReadElementString("Eta_gn_Pint"))
        If reader.Name = "Teta_gn_test_Pint" Then Teta_gn_test_Pint = Val(reader.ReadElementString("Teta_gn_test_Pint"))
        If reader.Name = "f_cor_Pint" Then f_cor_Pint = Val(reader.ReadElementString("f_cor_Pint"))
        If reader.Name = "Fi_gn_l_P0" Then Fi_gn_l_P0 = Val(reader.ReadElementString("Fi_gn_l_P0"))

        ' Same rule: a missing element resets the field to 0 instead of keeping the constructor
        ' default.
        If reader.Name = "cmbUbicazioneGeneratore" Then cmbUbicazioneGeneratore = Val(reader.ReadElementString("cmbUbicazioneGeneratore")) Else cmbUbicazioneGeneratore = 0
        If reader.Name = "b_gn" Then b_gn = Val(reader.ReadElementString("b_gn")) Else b_gn = 0

        If reader.Name = "Teta_a_gn" Then Teta_a_gn = Val(reader.ReadElementString("Teta_a_gn"))
        If reader.Name = "boolTeta_a_gn_Imposto" Then boolTeta_a_gn_Imposto = reader.ReadElementString("boolTeta_a_gn_Imposto")

        If reader.Name = "FunzionamentoFiamma" Then FunzionamentoFiamma = reader.ReadElementString("FunzionamentoFiamma")


        ' Written only when True, so absence resets the flag to False.
        If reader.Name = "RadioBruciatoreAtmosferico" Then RadioBruciatoreAtmosferico = reader.ReadElementString("RadioBruciatoreAtmosferico") Else RadioBruciatoreAtmosferico = False

        If reader.Name = "W_aux_P0" Then W_aux_P0 = Val(reader.ReadElementString("W_aux_P0"))
        If reader.Name = "W_aux_Pn" Then W_aux_Pn = Val(reader.ReadElementString("W_aux_Pn"))
        If reader.Name = "W_aux_Pint" Then W_aux_Pint = Val(reader.ReadElementString("W_aux_Pint"))
        If reader.Name = "Kgn" Then Kgn = Val(reader.ReadElementString("Kgn"))
        ' A value no longer kept by this class; it is consumed so the following elements line up.
        If reader.Name = "RendSistElNaz" Then reader.ReadElementString("RendSistElNaz")

        If reader.Name = "P_gn_env" Then P_gn_env = Val(reader.ReadElementString("P_gn_env"))

        Dim n As Int16
        ' Accepts both the "Mese" and the shorter "m" layout for months, and both "NumeroMese" and
        ' "n" for the month number.
        While reader.Name = "Mese" Or reader.Name = "m"
            reader.ReadStartElement(reader.Name)

            If reader.Name = "NomeMese" Then reader.ReadElementString("NomeMese")
            ' Month numbers 1 to 12 become indices 0 to 11 below; if no number element is present,
            ' n keeps the previous month's value.
            If reader.Name = "NumeroMese" Or reader.Name = "n" Then n = reader.ReadElementString(reader.Name)
            If reader.Name = "ggMese" Then reader.ReadElementString("ggMese")

            If reader.Name = "Eta_gn_Pn_cor" Then Eta_gn_Pn_cor(n - 1) = Val(reader.ReadElementString("Eta_gn_Pn_cor"))
            If reader.Name = "Fi_gn_l_Pn_cor" Then Fi_gn_l_Pn_cor(n - 1) = Val(reader.ReadElementString("Fi_gn_l_Pn_cor"))
            If reader.Name = "Eta_gn_Pint_cor" Then Eta_gn_Pint_cor(n - 1) = Val(reader.ReadElementString("Eta_gn_Pint_cor"))

            If reader.Name = "Fi_gn_l_Pint_cor" Then Fi_gn_l_Pint_cor(n - 1) = Val(reader.ReadElementString("Fi_gn_l_Pint_cor"))
            If reader.Name = "Fi_gn_l_P0_cor" Then Fi_gn_l_P0_cor(n - 1) = Val(reader.ReadElementString("Fi_gn_l_P0_cor"))
            reader.ReadEndElement()
        End While

        If reader.Name = "Eta_gn_Pn_cor_ACS" Then Eta_gn_Pn_cor_ACS = Val(reader.ReadElementString("Eta_gn_Pn_cor_ACS"))
        If reader.Name = "Fi_gn_l_Pn_cor_ACS" Then Fi_gn_l_Pn_cor_ACS = Val(reader.ReadElementString("Fi_gn_l_Pn_cor_ACS"))
        If reader.Name = "Eta_gn_Pint_cor_ACS" Then Eta_gn_Pint_cor_ACS = Val(reader.ReadElementString("Eta_gn_Pint_cor_ACS"))
        If reader.Name = "Fi_gn_l_Pint_cor_ACS" Then Fi_gn_l_Pint_cor_ACS = Val(reader.ReadElementString("Fi_gn_l_Pint_cor_ACS"))
        If reader.Name = "Fi_gn_l_P0_cor_ACS" Then Fi_gn_l_P0_cor_ACS = Val(reader.ReadElementString("Fi_gn_l_P0_cor_ACS"))

        If reader.Name = "Teta_w_gn_w" Then Teta_w_gn_w = Val(reader.ReadElementString("Teta_w_gn_w"))

        If reader.Name = "B3_FiCn" Then B3_FiCn = Val(reader.ReadElementString("B3_FiCn"))
        If reader.Name = "B3_FiCnMin" Then B3_FiCnMin = Val(reader.ReadElementString("B3_FiCnMin"))
        ' When no reference power was saved it defaults to the nominal B3 power read just above,
        ' so this line must stay after B3_FiCn.
        If reader.Name = "B3_FiRef" Then B3_FiRef = Val(reader.ReadElementString("B3_FiRef")) Else B3_FiRef = B3_FiCn

        If reader.Name = "B3_FiCnW" Then B3_FiCnW = Val(reader.ReadElementString("B3_FiCnW"))
        If reader.Name = "B3_FiCnMinW" Then B3_FiCnMinW = Val(reader.ReadElementString("B3_FiCnMinW"))
        ' Same fallback for the W variant, relying on B3_FiCnW read just before.
        If reader.Name = "B3_FiRefW" Then B3_FiRefW = Val(reader.ReadElementString("B3_FiRefW")) Else B3_FiRefW = B3_FiCnW

        If reader.Name = "B3_PchOn" Then B3_PchOn = Val(reader.ReadElementString("B3_PchOn"))
        If reader.Name = "B3_PchOnMin" Then B3_PchOnMin = Val(reader.ReadElementString("B3_PchOnMin"))
        If reader.Name = "B3_PchOff" Then B3_PchOff = Val(reader.ReadElementString("B3_PchOff"))


        If reader.Name = "B3_PgnEnv" Then B3_PgnEnv = Val(reader.ReadElementString("B3_PgnEnv"))
        If reader.Name = "B3_PgnEnvNoto" Then reader.ReadElementString("B3_PgnEnvNoto")
        If reader.Name = "B3_PgnEnvB14" Then B3_PgnEnvB14 = Val(reader.ReadElementString("B3_PgnEnvB14"))

        If reader.Name = "B3_Wbr" Then B3_Wbr = Val(reader.ReadElementString("B3_Wbr"))
        If reader.Name = "B3_WbrMin" Then B3_WbrMin = Val(reader.ReadElementString("B3_WbrMin"))

        If reader.Name = "B3_Kbr" Then B3_Kbr = Val(reader.ReadElementString("B3_Kbr"))
        If reader.Name = "B3_Waf" Then B3_Waf = Val(reader.ReadElementString("B3_Waf"))
        If reader.Name = "B3_Kaf" Then B3_Kaf = Val(reader.ReadElementString("B3_Kaf"))

        If reader.Name = "B3_TetaWTest" Then B3_TetaWTest = Val(reader.ReadElementString("B3_TetaWTest"))
        If reader.Name = "B3_TetagnTest" Then B3_TetagnTest = Val(reader.ReadElementString("B3_TetagnTest"))
        If reader.Name = "B3_TetaCh" Then reader.ReadElementString("B3_TetaCh")
        If reader.Name = "B3_DeltaTwfl" Then B3_DeltaTwfl = Val(reader.ReadElementString("B3_DeltaTwfl"))
        If reader.Name = "B3_O2FlDry" Then B3_O2FlDry = Val(reader.ReadElementString("B3_O2FlDry"))

        If reader.Name = "B3_DeltaTwflMin" Then B3_DeltaTwflMin = Val(reader.ReadElementString("B3_DeltaTwflMin"))
        If reader.Name = "B3_O2FlDryMin" Then B3_O2FlDryMin = Val(reader.ReadElementString("B3_O2FlDryMin"))

        ' Assigned from raw element text through implicit conversion, not Val.
        If reader.Name = "B3_B12" Then B3_B12 = reader.ReadElementString("B3_B12")
        If reader.Name = "B3_B13" Then B3_B13 = reader.ReadElementString("B3_B13")
        If reader.Name = "B3_B15" Then B3_B15 = reader.ReadElementString("B3_B15")
        If reader.Name = "B3_B16" Then B3_B16 = reader.ReadElementString("B3_B16")
        If reader.Name = "B3_B17" Then B3_B17 = reader.ReadElementString("B3_B17")

        If reader.Name = "B3_HUMfl" Then B3_HUMfl = Val(reader.ReadElementString("B3_HUMfl"))
        If reader.Name = "B3_HUMair" Then B3_HUMair = Val(reader.ReadElementString("B3_HUMair"))

        If reader.Name = "B3_RendimentoSistemaElettricoNaevlarix" Then B3_RendimentoSistemaElettricoNaevlarix = Val(reader.ReadElementString("B3_RendimentoSistemaElettricoNaevlarix"))

        ' Second month block holding per-month computed B3 results; every element is read and
        ' dropped, nothing is stored.
        While reader.Name = "Mese" Or reader.Name = "m"
            reader.ReadStartElement(reader.Name)

            If reader.Name = "NomeMese" Then reader.ReadElementString("NomeMese")
            If reader.Name = "NumeroMese" Or reader.Name = "n" Then n = reader.ReadElementString(reader.Name)
            If reader.Name = "ggMese" Then reader.ReadElementString("ggMese")

            If reader.Name = "B3_FC" Then reader.ReadElementString()
            If reader.Name = "B3_PchOn_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PchOnMin_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PchOff_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_PgnEnv_calcolato" Then reader.ReadElementString()
            If reader.Name = "B3_Ton_calcolato" Then reader.ReadElementString()

            If reader.Name = "B3_FC_Comb" Then reader.ReadElementString("B3_FC_Comb")
            If reader.Name = "B3_PchOn_calcolato_Comb" Then reader.ReadElementString("B3_PchOn_calcolato_Comb")
            If reader.Name = "B3_PchOff_calcolato_Comb" Then reader.ReadElementString("B3_PchOff_calcolato_Comb")
            If reader.Name = "B3_PgnEnv_calcolato_Comb" Then reader.ReadElementString("B3_PgnEnv_calcolato_Comb")
            If reader.Name = "B3_Ton_calcolato_Comb" Then reader.ReadElementString("B3_Ton_calcolato_Comb")

            If reader.Name = "B3_R" Then reader.ReadElementString()
            If reader.Name = "B3_Rmin" Then reader.ReadElementString()
            If reader.Name = "B3_Tetafl" Then reader.ReadElementString()
            If reader.Name = "B3_VflDry" Then reader.ReadElementString()
            If reader.Name = "B3_VAirDry" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OAir" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OFl" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OCond" Then reader.ReadElementString()

            If reader.Name = "B3_teta_agn" Then reader.ReadElementString()
            If reader.Name = "B3_Ficn_avg" Then reader.ReadElementString()
            If reader.Name = "B3_Fibr_avg" Then reader.ReadElementString()
            If reader.Name = "B3_Tetafl_avg" Then reader.ReadElementString()
            If reader.Name = "B3_deltaTeta_Fl_Avg" Then reader.ReadElementString()
            If reader.Name = "B3_O2_Fl_Avg" Then reader.ReadElementString()
            If reader.Name = "B3_teta_air" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OAirSat" Then reader.ReadElementString()
            If reader.Name = "B3_MH2OFlSat" Then reader.ReadElementString()
            If reader.Name = "B3_HCond_fl" Then reader.ReadElementString()
            If reader.Name = "B3_Qcond" Then reader.ReadElementString()

            If reader.Name = "B3_R_Comb" Then reader.ReadElementString("B3_R_Comb")
            If reader.Name = "B3_Tetafl_Comb" Then reader.ReadElementString("B3_Tetafl_Comb")
            If reader.Name = "B3_VflDry_Comb" Then reader.ReadElementString("B3_VflDry_Comb")
            If reader.Name = "B3_VAirDry_Comb" Then reader.ReadElementString("B3_VAirDry_Comb")
            If reader.Name = "B3_MH2OAir_Comb" Then reader.ReadElementString("B3_MH2OAir_Comb")
            If reader.Name = "B3_MH2OFl_Comb" Then reader.ReadElementString("B3_MH2OFl_Comb")
            If reader.Name = "B3_MH2OCond_Comb" Then reader.ReadElementString("B3_MH2OCond_Comb")
            reader.ReadEndElement()
        End While


        ' Computed hot-water results and combustion constants follow; all are consumed and
        ' discarded.
        If reader.Name = "B3_FC_ACS" Then reader.ReadElementString("B3_FC_ACS")
        If reader.Name = "B3_PchOn_calcolato_ACS" Then reader.ReadElementString("B3_PchOn_calcolato_ACS")
        If reader.Name = "B3_PchOff_calcolato_ACS" Then reader.ReadElementString("B3_PchOff_calcolato_ACS")
        If reader.Name = "B3_PgnEnv_calcolato_ACS" Then reader.ReadElementString("B3_PgnEnv_calcolato_ACS")
        If reader.Name = "B3_Ton_calcolato_ACS" Then reader.ReadElementString("B3_Ton_calcolato_ACS")

        If reader.Name = "B3_R_ACS" Then reader.ReadElementString("B3_R_ACS")
        If reader.Name = "B3_Tetafl_ACS" Then reader.ReadElementString("B3_Tetafl_ACS")
        If reader.Name = "B3_VflDry_ACS" Then reader.ReadElementString("B3_VflDry_ACS")
        If reader.Name = "B3_VAirDry_ACS" Then reader.ReadElementString("B3_VAirDry_ACS")
        If reader.Name = "B3_MH2OAir_ACS" Then reader.ReadElementString("B3_MH2OAir_ACS")
        If reader.Name = "B3_MH2OFl_ACS" Then reader.ReadElementString("B3_MH2OFl_ACS")
        If reader.Name = "B3_MH2OCond_ACS" Then reader.ReadElementString("B3_MH2OCond_ACS")


        If reader.Name = "B3_VflDry" Then reader.ReadElementString()
        If reader.Name = "B3_VAirDry" Then reader.ReadElementString()
        If reader.Name = "B3_m" Then reader.ReadElementString()
        If reader.Name = "B3_n" Then reader.ReadElementString()
        If reader.Name = "B3_p" Then reader.ReadElementString()
        If reader.Name = "B3_Kgn_env" Then reader.ReadElementString()

        If reader.Name = "B3_Combustibile_VairstDry" Then reader.ReadElementString()
        If reader.Name = "B3_Combustibile_VflstDry" Then reader.ReadElementString()
        If reader.Name = "B3_Combustibile_MH2Ost" Then reader.ReadElementString()

        ' Written only when True, so absence resets the flag to False.
        If reader.Name = "RadioCircolazionePermanente" Then RadioCircolazionePermanente = reader.ReadElementString("RadioCircolazionePermanente") Else RadioCircolazionePermanente = False

        If reader.Name = "cmbTipoGeneratorePerPeso" Then cmbTipoGeneratorePerPeso = Val(reader.ReadElementString("cmbTipoGeneratorePerPeso"))
        If reader.Name = "cmbTipoGeneratorePerditeCamino" Then cmbTipoGeneratorePerditeCamino = Val(reader.ReadElementString("cmbTipoGeneratorePerditeCamino"))
        If reader.Name = "cmbInstallazioneGeneratore" Then cmbInstallazioneGeneratore = Val(reader.ReadElementString("cmbInstallazioneGeneratore"))
        If reader.Name = "cmbUbicazioneCentraleTermica" Then cmbUbicazioneCentraleTermica = Val(reader.ReadElementString("cmbUbicazioneCentraleTermica"))
        If reader.Name = "cmbEtaGeneratore" Then cmbEtaGeneratore = Val(reader.ReadElementString("cmbEtaGeneratore"))


        If reader.Name = "B3_B18" Then B3_B18 = reader.ReadElementString("B3_B18")
        If reader.Name = "B3_cmbWbr_min" Then B3_cmbWbr_min = reader.ReadElementString("B3_cmbWbr_min")
        If reader.Name = "B3_cmbO2_Pm" Then B3_cmbO2_Pm = reader.ReadElementString("B3_cmbO2_Pm")

        ' Three more elements not kept here, consumed so reading can continue.
        If reader.Name = "TipologiaNONInclusa_11300_Parte2" Then reader.ReadElementString("TipologiaNONInclusa_11300_Parte2")
        If reader.Name = "cmbTipoGeneratore_NONInclusa_11300_Parte2" Then reader.ReadElementString("cmbTipoGeneratore_NONInclusa_11300_Parte2")
        If reader.Name = "Etagn_COP_NONInclusa_11300_Parte2" Then reader.ReadElementString("Etagn_COP_NONInclusa_11300_Parte2")

        If reader.Name = "B3_Eta30" Then B3_Eta30 = Val(reader.ReadElementString("B3_Eta30"))
        If reader.Name = "B3_Eta100" Then B3_Eta100 = Val(reader.ReadElementString("B3_Eta100"))
        If reader.Name = "B3_Eta_Locked" Then B3_Eta_Locked = reader.ReadElementString("B3_Eta_Locked")

        If reader.Name = "GUIDImpianto" Then reader.ReadElementString("GUIDImpianto")

        If reader.Name = "TemperaturaMandataProgetto" Then TemperaturaMandataProgetto = Val(reader.ReadElementString("TemperaturaMandataProgetto"))
        If reader.Name = "TemperaturaRitornoProgetto" Then TemperaturaRitornoProgetto = Val(reader.ReadElementString("TemperaturaRitornoProgetto"))
        If reader.Name = "TemperaturaMediaProva" Then TemperaturaMediaProva = Val(reader.ReadElementString("TemperaturaMediaProva"))

        ' Only the name is kept; the descriptive elements after it are skipped.
        If reader.Name = "NomeGeneratore" Then NomeGeneratore = reader.ReadElementString("NomeGeneratore")
        If reader.Name = "Marca" Then reader.ReadElementString("Marca")
        If reader.Name = "Modello" Then reader.ReadElementString("Modello")
        If reader.Name = "Peso" Then reader.ReadElementString("Peso")
        If reader.Name = "Materiale" Then reader.ReadElementString("Materiale")
        If reader.Name = "Descrizione" Then reader.ReadElementString("Descrizione")

        If reader.Name = "FE_Teleriscaldamento" Then reader.ReadElementString("FE_Teleriscaldamento")
        If reader.Name = "cmbTipoPompaCalore_NonInclusa" Then reader.ReadElementString("cmbTipoPompaCalore_NonInclusa")
        If reader.Name = "Immagine" Then reader.ReadElementString("Immagine")

        If reader.Name = "cmbTipoGen_B3_AriaCalda" Then cmbTipoGen_B3_AriaCalda = reader.ReadElementString("cmbTipoGen_B3_AriaCalda")


        If reader.Name = "RadioAGas_PompaCalore" Then RadioAGas_PompaCalore = reader.ReadElementString("RadioAGas_PompaCalore")
        If reader.Name = "cmbTipoScambio_PompaCalore" Then cmbTipoScambio_PompaCalore = Val(reader.ReadElementString("cmbTipoScambio_PompaCalore"))
        If reader.Name = "TempEvaporatore_PompaCalore" Then TempEvaporatore_PompaCalore = Val(reader.ReadElementString("TempEvaporatore_PompaCalore"))
        If reader.Name = "Pn_PompaCalore" Then Pn_PompaCalore = Val(reader.ReadElementString("Pn_PompaCalore"))

        ' Each heat-pump COP is looked for by its indexed name, in the same order WriteXml emits
        ' them.
        For i As Int16 = 0 To 11
            If reader.Name = "COP_PompaCalore" & i.ToString Then COP_PompaCalore(i) = Val(reader.ReadElementString("COP_PompaCalore" & i.ToString))
        Next
        If reader.Name = "PotenzaElettrica_PompaCalore" Then PotenzaElettrica_PompaCalore = Val(reader.ReadElementString("PotenzaElettrica_PompaCalore"))

        ' District-heating, cogeneration and solar elements are not kept by this class and are
        ' read and dropped.
        If reader.Name = "Pn_Tele" Then reader.ReadElementString()
        If reader.Name = "RadioNoto_Tele" Then reader.ReadElementString()
        If reader.Name = "Kss_Tele" Then reader.ReadElementString()
        If reader.Name = "cmbUbicazione_Tele" Then reader.ReadElementString()
        If reader.Name = "TMediaFluido_Tele" Then reader.ReadElementString()
        If reader.Name = "FPT_Tele" Then reader.ReadElementString()

        If reader.Name = "PotEleEro_Coge" Then reader.ReadElementString()
        If reader.Name = "etaE_Coge" Then reader.ReadElementString()
        If reader.Name = "etaT_Coge" Then reader.ReadElementString()


        If reader.Name = "CalcolaPercSolareRISC" Then reader.ReadElementString("CalcolaPercSolareRISC")
        If reader.Name = "PercentualeSolareRISC" Then reader.ReadElementString("PercentualeSolareRISC")

        ' Missing GUID_EI blanks the owner GUID; CaricaDaXML then overwrites it with its argument
        ' in any case.
        If reader.Name = "GUID_EI" Then GUID_appartenenza = reader.ReadElementString("GUID_EI") Else GUID_appartenenza = ""
        If reader.Name = "cmbVersioneACS_31" Then cmbVersioneACS_31 = Val(reader.ReadElementString("cmbVersioneACS_31"))
        If reader.Name = "etaGnACS_31" Then etaGnACS_31 = Val(reader.ReadElementString("etaGnACS_31"))
        If reader.Name = "Wgn_PoACS_31" Then Wgn_PoACS_31 = Val(reader.ReadElementString("Wgn_PoACS_31"))
        If reader.Name = "Waux_PnACS_31" Then Waux_PnACS_31 = Val(reader.ReadElementString("Waux_PnACS_31"))
        If reader.Name = "PnACS_31" Then PnACS_31 = Val(reader.ReadElementString("PnACS_31"))

        If reader.Name = "Aux_FluidoTermovettoreAria" Then reader.ReadElementString()
        If reader.Name = "Aux_Tipo" Then reader.ReadElementString()
        If reader.Name = "Aux_Tempo" Then reader.ReadElementString()
        If reader.Name = "Aux_Wauxd" Then reader.ReadElementString()

        If reader.Name = "etaS" Then etaS = Val(reader.ReadElementString("etaS"))
        If reader.Name = "GUID_XML" Then GUID_XML = reader.ReadElementString("GUID_XML")

        ' The flag is read and dropped, so _prospetto31 is never restored from XML.
        If reader.Name = "_prospetto31" Then reader.ReadElementString("_prospetto31")

        ' The stored method text is converted straight to the enum; set last so all field sets are
        ' already in place.
        If reader.Name = "Metodo" Then _MetodoCalcolo = reader.ReadElementString("Metodo")
        ' Closes the "Generatore" element opened by ReadStartElement.
        reader.ReadEndElement()


    End Sub

    ''' <summary>
    ''' Estimates intermediate-load efficiency as (A + B * log10(P)) / 100, with P the B2 nominal
    ''' power capped at 400. Example outside Lombardia, type 0: A = 80, B = 3, P = 24, log10 24 ≈
    ''' 1.380, giving 84.14% or 0.8414. An index outside 0 to 3 leaves A and B at 0, so a positive
    ''' power gives 0.
    ''' </summary>
    Public Function Calcola_Eta_gn_Pint(ByVal Lombardia As Boolean) As Double
        On Error Resume Next

        Dim Eta_gn_Pn_percentuale As Double
        Dim f_cor As Double

        Dim A As Double
        Dim B As Double


        ' With the Lombardia flag set, A depends on type, burner flag and construction-year band;
        ' B is fixed per type.
        If Lombardia Then

            Select Case cmbTipoGeneratore

                Case 0

                    If RadioBruciatoreAtmosferico Then

                        ' Three year bands for the atmospheric type 0 burner: before 1978, 1978 to
                        ' 1994, and later.
                        If AnnoCostruzione < 1978 Then
                            A = 76
                            B = 3
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                                A = 78
                                B = 3
                            Else
                                A = 81.5
                                B = 3
                            End If
                        End If

                    Else

                        ' Non-atmospheric type 0 splits 1978 to 1994 into two bands, 1978 to 1986
                        ' and 1987 to 1994.
                        If AnnoCostruzione < 1978 Then
                            A = 75
                            B = 3
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1986 Then
                                A = 77.5
                                B = 3
                            Else
                                If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                                    A = 80
                                    B = 3
                                Else
                                    A = 81.5
                                    B = 3
                                End If
                            End If
                        End If

                    End If


                Case 1

                    If RadioBruciatoreAtmosferico Then

                        ' Here years before 1978 fall into the "else" row together with those
                        ' after 1994, both getting A = 89.
                        If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                            A = 86
                            B = 1.5
                        Else
                            A = 89
                            B = 1.5
                        End If
                    Else

                        ' Every year before 1987 shares one row; 1987 to 1994 and after 1994 have
                        ' their own.
                        If AnnoCostruzione < 1987 Then
                            A = 82
                            B = 1.5
                        Else
                            If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                                A = 86
                                B = 1.5
                            Else
                                If AnnoCostruzione > 1994 Then
                                    A = 89
                                    B = 1.5
                                End If
                            End If
                        End If

                    End If

                ' Condensing types 2 and 3 share four bands: before 1987, 1987 to 1994, 1995 to
                ' 1999, and 2000 onward.
                Case 2, 3

                    If AnnoCostruzione < 1987 Then
                        A = 95
                        B = 1
                    Else
                        If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                            A = 97.5
                            B = 1
                        Else
                            If AnnoCostruzione > 1994 And AnnoCostruzione <= 1999 Then
                                A = 98
                                B = 1
                            Else
                                A = 103
                                B = 1
                            End If
                        End If
                    End If

            End Select

        Else

            ' Without the Lombardia flag, one fixed A and B pair per type, with no year or burner
            ' dependence.
            Select Case cmbTipoGeneratore

                Case 0
                    A = 80
                    B = 3
                Case 1
                    A = 87.5
                    B = 1.5
                Case 2, 3
                    A = 97
                    B = 1
            End Select

        End If


        ' Powers above 400 are capped: 500 becomes 400, so log10 gives about 2.602 instead of
        ' 2.699.
        f_cor = Fi_gn_Pn
        If f_cor > 400 Then f_cor = 400

        ' Example: A = 95, B = 1 and P = 100 give 95 + 1 × 2 = 97%.
        Eta_gn_Pn_percentuale = A + B * Math.Log10(f_cor)

        Calcola_Eta_gn_Pint = Eta_gn_Pn_percentuale / 100

        ' A power of 0 gives log10 = -Infinity and a negative power gives NaN; both end as 0
        ' instead of spreading into later calculations.
        If Double.IsNaN(Calcola_Eta_gn_Pint) Then Calcola_Eta_gn_Pint = 0
        If Double.IsInfinity(Calcola_Eta_gn_Pint) Then Calcola_Eta_gn_Pint = 0


    End Function
    ''' <summary>
    ''' Same formula as Calcola_Eta_gn_Pint with the nominal-load coefficient table. Example outside
    ''' Lombardia, type 2, P = 100: 91 + 1 × 2 = 93%, returned as 0.93.
    ''' </summary>
    Public Function Calcola_Eta_gn_Pn(ByVal Lombardia As Boolean) As Double
        On Error Resume Next

        Dim Eta_gn_Pn_percentuale As Double
        Dim f_cor As Double

        Dim A As Double
        Dim B As Double


        ' Lombardia coefficients depend on type, burner flag and year band, with the same band
        ' edges as the intermediate-load table.
        If Lombardia Then

            Select Case cmbTipoGeneratore

                Case 0

                    If RadioBruciatoreAtmosferico Then


                        If AnnoCostruzione < 1978 Then
                            A = 79.5
                            B = 2
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                                A = 82.5
                                B = 2
                            Else
                                A = 85
                                B = 2
                            End If
                        End If

                    Else

                        If AnnoCostruzione < 1978 Then
                            A = 80
                            B = 2
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1986 Then
                                A = 82
                                B = 2
                            Else
                                If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                                    A = 84
                                    B = 2
                                Else
                                    A = 85
                                    B = 2
                                End If
                            End If
                        End If

                    End If


                Case 1

                    If RadioBruciatoreAtmosferico Then

                        ' Years before 1978 land in the "else" row with those after 1994, giving A
                        ' = 88.5.
                        If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                            A = 85.5
                            B = 1.5
                        Else
                            A = 88.5
                            B = 1.5
                        End If
                    Else

                        ' Before 1987, 1987 to 1994, and after 1994, each with its own A.
                        If AnnoCostruzione < 1987 Then
                            A = 84
                            B = 1.5
                        Else
                            If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                                A = 86
                                B = 1.5
                            Else
                                If AnnoCostruzione > 1994 Then
                                    A = 88.5
                                    B = 1.5
                                End If
                            End If
                        End If

                    End If

                ' Types 2 and 3 share four year bands ending with 2000 onward.
                Case 2, 3

                    If AnnoCostruzione < 1987 Then
                        A = 89
                        B = 1
                    Else
                        If AnnoCostruzione >= 1987 And AnnoCostruzione <= 1994 Then
                            A = 91
                            B = 1
                        Else
                            If AnnoCostruzione > 1994 And AnnoCostruzione <= 1999 Then
                                A = 92
                                B = 1
                            Else
                                A = 94
                                B = 1
                            End If
                        End If
                    End If

            End Select

        Else

            ' Fixed coefficients per type when the Lombardia flag is off.
            Select Case cmbTipoGeneratore

                Case 0
                    A = 84
                    B = 2
                Case 1
                    A = 87.5
                    B = 1.5
                Case 2, 3
                    A = 91
                    B = 1
            End Select

        End If


        ' Same 400 cap as the other estimates.
        f_cor = Fi_gn_Pn
        If f_cor > 400 Then f_cor = 400

        Eta_gn_Pn_percentuale = A + B * Math.Log10(f_cor)

        Calcola_Eta_gn_Pn = Eta_gn_Pn_percentuale / 100

        ' Zero or negative power turns into 0 here instead of an infinite or undefined efficiency.
        If Double.IsNaN(Calcola_Eta_gn_Pn) Then Calcola_Eta_gn_Pn = 0
        If Double.IsInfinity(Calcola_Eta_gn_Pn) Then Calcola_Eta_gn_Pn = 0


    End Function
    ''' <summary>
    ''' Estimates zero-load standby loss as P * (A / 100) * P^B with B negative, i.e. A / 100 * P^(1
    ''' + B), in the same units as Fi_gn_Pn. Example outside Lombardia, type 0, P = 24: 24^-0.4 ≈
    ''' 0.2805, so 24 × 0.085 × 0.2805 ≈ 0.572. An index outside 0 to 3 gives A = 0 and a result of
    ''' 0.
    ''' </summary>
    Public Function Calcola_Fi_gn_l_Po(ByVal lombardia As Boolean) As Double
        On Error Resume Next

        Dim f_cor As Double

        Dim A As Double
        Dim B As Double


        ' The Lombardia rows use year bands, but type 1 and the condensing types split at 1994
        ' with "<", so 1994 itself goes into the newer row.
        If lombardia Then

            Select Case cmbTipoGeneratore

                Case 0

                    If RadioBruciatoreAtmosferico Then

                        If AnnoCostruzione < 1978 Then
                            A = 8
                            B = -0.27
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                                A = 7
                                B = -0.3
                            Else
                                A = 8.5
                                B = -0.4
                            End If
                        End If

                    Else

                        If AnnoCostruzione < 1978 Then
                            A = 9
                            B = -0.28
                        Else
                            If AnnoCostruzione >= 1978 And AnnoCostruzione <= 1994 Then
                                A = 7.5
                                B = -0.31
                            Else
                                A = 8.5
                                B = -0.4
                            End If
                        End If
                    End If

                ' Type 1: the burner flag and a single 1994 boundary choose among four coefficient
                ' pairs.
                Case 1

                    If RadioBruciatoreAtmosferico Then

                        If AnnoCostruzione < 1994 Then
                            A = 7.5
                            B = -0.3
                        Else
                            A = 6.5
                            B = -0.35
                        End If
                    Else

                        If AnnoCostruzione < 1994 Then
                            A = 8
                            B = -0.33
                        Else
                            A = 5
                            B = -0.35
                        End If
                    End If

                ' Condensing types 2 and 3 share the same two rows whatever the burner flag.
                Case 2, 3

                    If AnnoCostruzione < 1994 Then
                        A = 8
                        B = -0.33
                    Else
                        A = 4.8
                        B = -0.35
                    End If

            End Select

        Else

            ' Without the Lombardia flag only type 1 looks at the burner flag; B is -0.35 for
            ' every type except 0.
            Select Case cmbTipoGeneratore

                Case 0
                    A = 8.5
                    B = -0.4

                Case 1
                    If RadioBruciatoreAtmosferico = True Then
                        A = 6.5
                        B = -0.35
                    Else
                        A = 5
                        B = -0.35
                    End If

                Case 2, 3
                    A = 4.8
                    B = -0.35
            End Select
        End If


        ' Caps the power at 400 before it is used in both factors, so e.g. 600 is treated as 400.
        If Fi_gn_Pn > 400 Then
            f_cor = 400
        Else
            f_cor = Fi_gn_Pn
        End If

        ' The power appears twice: once as a multiplier and once raised to B, hence the effective
        ' exponent 1 + B.
        Calcola_Fi_gn_l_Po = f_cor * (A / 100) * (f_cor ^ B)

        ' With P = 0 the term 0^B is infinite and the product undefined, so the result is reset to
        ' 0; the same holds for an infinite result.
        If Double.IsNaN(Calcola_Fi_gn_l_Po) Then Calcola_Fi_gn_l_Po = 0
        If Double.IsInfinity(Calcola_Fi_gn_l_Po) Then Calcola_Fi_gn_l_Po = 0


    End Function

#End Region

End Class

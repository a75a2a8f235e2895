' Part of the heated-zone class: it holds the zone's stored inputs and derives values from them on
' each read. Most derived values are lookups keyed on shared state, namely Classificazione and
' UmDeum_TipoAttivita for vapour and fG factors, and TipoStrutturaConsip for the structure
' factors. Others are arithmetic on stored fields: temperature differences from the heating and
' cooling setpoints, the shower heat-recovery coefficient, and the areal thermal capacity, which
' is taken either from progettoCorrente/outINV results or from a typed-in value. The ventilation
' properties walk collLocali and each room's ventilation service to classify or sum flows linked
' to one ZNR serra ID.
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Database

Namespace Edificio
Partial Public Class clZonaRiscaldata_11300
    Implements ICloneable


    ''' <summary>
    ''' Fonte dati: 9614/2023 APP B Tabella B.5
    ''' </summary>
    ReadOnly Property function_UmDeum_GWv_per() As Double
        Get
            ' Two-level lookup: the outer Select picks the classification group and the inner one
            ' picks the activity. An activity value from a different group matches no inner case
            ' and drops through to the final Return 0. For example, E_4_3 with
            ' E_4_3_Sale_da_ballo_discoteche_Danza_moderata gives 230, but E_4_3 with
            ' E_5_In_cammino gives 0.
            Select Case Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_2,
                     clProgetto.E_CLASSIFICAZIONE.E_3, clProgetto.E_CLASSIFICAZIONE.E_7
                    ' Umidificazione  Fonte dati: 
                    ' Come indicato in B.4.2, se non sono stati effettuati appositi rilievi nell’unità immobiliare in esame, si può intendere il vapor acqueo
                    ' dissipato nei diversi spazi come conseguente a una molteplicità di attività svolte e diversificate nelle varie unità ambientali, 
                    ' sulla base di quanto indicato rispettivamente nelle tabelle B.4 e B.5 ambedue riportate nell’appendice B, quest'ultima relativa a paragrafo UNI EN 16798-1.
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_leggera
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 65
                        Case E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_media
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 80
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_Seduto_a_riposo
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 45
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_Seduto_a_riposo
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 115
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Attività_atletica
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 450
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Danza_moderata
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 230
                        Case E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_movimento
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 100
                        Case E_UMDEUM_TIPO_ATTIVITA.E_5_In_piedi_lavoro_leggero
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 80
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_Attività_atletica
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 450
                        Case E_UMDEUM_TIPO_ATTIVITA.E_6_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                    End Select
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    Select Case UmDeum_TipoAttivita
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_cammino
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 265
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_medio
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 200
                        Case E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_pesante
                            '[W]   UNI EN 16798-1 - TABELLA B.5
                            Return 410
                    End Select
            End Select

            ' Reached for any classification without a branch here (E_6_3 is one) or for an
            ' activity not in its group, so callers receive zero watts rather than an error.
            Return 0
        End Get

    End Property

    ''' <summary>
    ''' ''' ' La funzione fG L è definita da 9614/2023 - Appendice F  
    ''' Fonte dati: 9614/2023 APP 
    ''' </summary>
    ReadOnly Property function_fG_per() As Double
        Get
            ' Only E_1_1, E_1_2 and E_3 give 1; every other listed classification gives 1 / 3,
            ' evaluated as Double division (about 0.3333), not as integer division.
            Select Case Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2
                    '[-]   
                    Return 1
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                    '[-]   
                    Return 1
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2, clProgetto.E_CLASSIFICAZIONE.E_4_3
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    '[-]   
                    Return 1 / 3
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    '[-]   
                    Return 1 / 3
            End Select

            ' A classification outside the listed cases yields 0.
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Plain auto-properties holding stored inputs; nothing here validates or cross-checks them.
    ''' </summary>
    Public Property boolGeometriaGrafica() As Boolean
    Public Property VolumeNetto() As Double
    Public Property VolumeLordo() As Double
    Public Property SupUtile() As Double
    Public Property SupLorda() As Double
    Public Property HMediaNetta() As Double
    Public Property HMediaLorda() As Double
    Public Property Chiusa() As Boolean
    Public Property StrutturaPortante() As Int32
    Public Property OggettoCertificazione() As Int32
    Public Property cmbIntonaco_11300() As Int32
    Public Property cmbIsolamento_11300() As Int32
    Public Property cmbParetiEsterne_11300() As Int32
    Public Property cmbPavimenti_11300() As Int32
    Public Property cmbNPiani_11300() As Int32
    Public Property boolACSassente() As Boolean
    Public Property VentilazioneGenerale() As String
    Public Property TempIntRiscaldamento() As Double
    Public Property TempIntRaffrescamento() As Double


    ''' <summary>
    ''' Default property, so it can be read with indexer syntax on the zone object. Example: heating
    ''' setpoint 20 and monthly mean 5 gives 15. Cooling setpoint 26 and monthly mean 28 gives -2,
    ''' because the sign is not clamped.
    ''' </summary>
    Default ReadOnly Property DeltaTeta_Mensile(boolRISC As Boolean, Comune_Temperatura_MediaMensile_CALCOLO As Double) As Double
        Get
            If boolRISC Then
                Return TempIntRiscaldamento - Comune_Temperatura_MediaMensile_CALCOLO
            Else
                Return TempIntRaffrescamento - Comune_Temperatura_MediaMensile_CALCOLO
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses only the heating setpoint, whatever the season. Example: 20 against a design
    ''' temperature of -5 gives 25.
    ''' </summary>
    ReadOnly Property DeltaTeta_Media(TempEsternaProgetto As Double) As Double
        Get
            Return TempIntRiscaldamento - TempEsternaProgetto
        End Get
    End Property

    Public Property Umidita_Estiva() As Double
    Public Property Umidita_Invernale() As Double
    Public Property boolUmidificazione_Presente() As Boolean
    Public Property boolDeumidificazione_Presente() As Boolean

    Public Property boolUmDeum_Dettagliata() As Boolean
    Public Property UmDeum_PortataMassica() As Double
    ''' <summary>
    ''' Drives the inner Select of function_UmDeum_GWv_per, so it must belong to the same group as
    ''' Classificazione to produce a non-zero value.
    ''' </summary>
    Public Property UmDeum_TipoAttivita() As E_UMDEUM_TIPO_ATTIVITA

    Public Property boolRaffrescamentoPresente() As Boolean
    Public Property boolIlluminazionePresente() As Boolean
    Public Property boolIlluminazionePresente_DiZona() As Boolean

    Public Property boolVentilazione_DiZona() As Boolean

    Public Property VentilazionePercentuale() As Boolean

    'UNI TS 11300-2 2014 - Appendice G) Determinazione dei rendimenti di produzione dell’acqua calda sanitaria 
    Public Property MEMO_TipoAttivitaACS_2013() As String
    ''' <summary>
    ''' These five values are the inputs passed to Calcola_CoefficienteDiRecupero through
    ''' CoefficienteDiRecupero.
    ''' </summary>
    Public Property RecuperoCaloreDocce() As Boolean
    Public Property EffScambiatore() As Double
    Public Property NrDocceRcupero() As Int32
    Public Property NrDocceSenzaRcupero() As Int32
    Public Property NrVasche() As Int32

    Public Property QwSpecificato() As Boolean

    ''' <summary>
    ''' Recomputed on every read from the current field values; nothing is cached.
    ''' </summary>
    ReadOnly Property CoefficienteDiRecupero() As Double
        Get
            Return Calcola_CoefficienteDiRecupero(RecuperoCaloreDocce, EffScambiatore, NrDocceRcupero, NrDocceSenzaRcupero, NrVasche)
        End Get
    End Property


    ''' <summary>
    '''   9614/2023 Eq.(G.1)
    ''' </summary>
    Public Shared Function Calcola_CoefficienteDiRecupero(recupero As Boolean, efficienza As Double, docceRecupero As Int32, docceNoRecupero As Int32, vasche As Int32) As Double
        ' With recovery off the coefficient is 0 whatever the counts are. With recovery on and all
        ' three counts zero, the Double expression becomes 0/0 and returns NaN rather than
        ' throwing.
        If Not recupero Then
            Return 0
        End If
        ' Showers are weighted by 0.4 against each bath in the denominator, and the recovered
        ' showers carry the same weight in the numerator.
        Const frDock As Double = 0.4
        ' Example: efficiency 0.6, 2 showers with recovery, 1 without, 1 bath. The numerator is
        ' 0.6*0.85*0.4*2 = 0.408 and the denominator is 0.4*3+1 = 2.2, which gives about 0.1855.
        ' The Int32 counts are promoted to Double before dividing.
        Return efficienza * 0.85 * frDock * docceRecupero / (frDock * (docceRecupero + docceNoRecupero) + vasche)
    End Function
    Public Property DIAGNOSI_RiduciQhr() As Boolean

    Public Property QInt_2012_e_DIAGNOSI() As Single


    ''' <summary>
    ''' Used only when the project's analytical thermal-capacity flag is off.
    ''' </summary>
    Public Property CmTabellare_INPUT_kJ_m2K() As Double
    ''' <summary>
    ''' [kJ/(m²K)]  - [J/(m2K) * 1/1000]
    ''' 9614-1/2023 [J/(m² K)] - espresso in [kJ/(m2K)]
    ''' [J/(m2K)] = [J/m2K] = [W/m2K]= [kJ/m2K]
    ''' </summary>
    Public ReadOnly Property capacita_termica_areica_kJ_m2K() As Double
        Get
            ' Analytical path: the J/K capacity is divided by the dispersing area and then by 1000
            ' to give kJ/(m²K). Example: 3,000,000 J/K over 200 m² gives 15000 J/(m²K), which is
            ' 15 kJ/(m²K). The result uses whatever outINV holds at the moment of reading.
            If progettoCorrente.boolAnalitico_CapacitaTermica Then
                Return outINV.Cm_J_K / outINV.sommaAreaDisperdente_perCM / 1000
            Else
                Return CmTabellare_INPUT_kJ_m2K
            End If

        End Get
    End Property
    Public Property Teta_w_avg_w As Double

#Region "DATI UNI TS 11300-1:2014 - DESTINAZIONE D'USO: TERZIARIO"
    ''' <summary>
    ''' Defaults to 40 when the object is created.
    ''' </summary>
    Public Property tetaEr As Double = 40
    Public Property _tetaO As Double
    ''' <summary>
    ''' Shared and takes the project explicitly, so it reads the municipality's annual mean
    ''' temperature and neither uses nor sets _tetaO.
    ''' </summary>
    Public Shared Function tetaO(progettoCorrente As clProgetto) As Double
        Return progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013
    End Function

    'OBBLIGO SOLO PER EDIFICI AD USO CATASTALE CONTO TERZI
    Public Property Qh_w_kWh_2012_e_DIAGNOSI() As Single

    'dati 13790
    Public Property cmbClasseSchermatura() As Int32
    Public Property cmbTipoCostruzione() As Int32
    Public Property cmbMassaEdificio() As Int32
    Public Property cmbCadutaTempAttenuazione() As Int32
    Public Property cmbTempoRipresa() As Int32
    Public Property fRH() As Double
#End Region


    ''' <summary>
    ''' Maps indices 0 to 6 onto the structure classes in order from lightest to heaviest. Any other
    ''' index, including a negative one, falls back to MoltoLeggera, the same result as index 0.
    ''' </summary>
    Public Shared ReadOnly Property DaIndexAStrutturaConsip(index As Integer) As E_STRUTTURA_CONSIP
        Get
            '0.50    Molto leggero
            '0.75    Leggero
            '1.00    Medio leggero
            '1.25    Medio
            '1.50    Medio pesante
            '1.75    Pesante
            '2.00    Molto pesante
            Select Case index
                Case 0
                    Return E_STRUTTURA_CONSIP.MoltoLeggera
                Case 1
                    Return E_STRUTTURA_CONSIP.Leggera
                Case 2
                    Return E_STRUTTURA_CONSIP.Leggera_Media
                Case 3
                    Return E_STRUTTURA_CONSIP.Media
                Case 4
                    Return E_STRUTTURA_CONSIP.Media_Pesante
                Case 5
                    Return E_STRUTTURA_CONSIP.Pesante
                Case 6
                    Return E_STRUTTURA_CONSIP.MoltoPesante
            End Select
            Return E_STRUTTURA_CONSIP.MoltoLeggera
        End Get
    End Property

    ''' <summary>
    ''' Inverse of DaIndexAStrutturaConsip, so indices 0 to 6 round-trip unchanged. An enum value
    ''' without a case returns 0, indistinguishable from MoltoLeggera.
    ''' </summary>
    Public Shared ReadOnly Property DaStrutturaConsipAIndex(StrutturaConsip As E_STRUTTURA_CONSIP) As Integer
        Get
            '0.50    Molto leggero
            '0.75    Leggero
            '1.00    Medio leggero
            '1.25    Medio
            '1.50    Medio pesante
            '1.75    Pesante
            '2.00    Molto pesante
            Select Case StrutturaConsip
                Case E_STRUTTURA_CONSIP.MoltoLeggera
                    Return 0
                Case E_STRUTTURA_CONSIP.Leggera
                    Return 1
                Case E_STRUTTURA_CONSIP.Leggera_Media
                    Return 2
                Case E_STRUTTURA_CONSIP.Media
                    Return 3
                Case E_STRUTTURA_CONSIP.Media_Pesante
                    Return 4
                Case E_STRUTTURA_CONSIP.Pesante
                    Return 5
                Case E_STRUTTURA_CONSIP.MoltoPesante
                    Return 6
            End Select
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Read by both FattoreStrutturaConsip and FattoreStrutturaConsip2.
    ''' </summary>
    Public Property TipoStrutturaConsip() As E_STRUTTURA_CONSIP


    ''' <summary>
    ''' Collapses the seven classes into five values. Leggera and Leggera_Media share 110000, and
    ''' Media and Media_Pesante share 165000.
    ''' </summary>
    ReadOnly Property FattoreStrutturaConsip() As Integer
        Get
            Select Case TipoStrutturaConsip
                Case E_STRUTTURA_CONSIP.MoltoLeggera
                    Return 80000
                Case E_STRUTTURA_CONSIP.Leggera, E_STRUTTURA_CONSIP.Leggera_Media
                    Return 110000
                Case E_STRUTTURA_CONSIP.Media, E_STRUTTURA_CONSIP.Media_Pesante
                    Return 165000
                Case E_STRUTTURA_CONSIP.Pesante
                    Return 260000
                Case E_STRUTTURA_CONSIP.MoltoPesante
                    Return 370000
            End Select

            ' An enum value without a case yields 0.
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Gives each class its own value. The two intermediate classes sit at the midpoints of their
    ''' neighbours: (110000+165000)/2 = 137500 and (165000+260000)/2 = 212500.
    ''' </summary>
    ReadOnly Property FattoreStrutturaConsip2() As Integer
        Get
            Select Case TipoStrutturaConsip
                Case E_STRUTTURA_CONSIP.MoltoLeggera
                    Return 80000
                Case E_STRUTTURA_CONSIP.Leggera
                    Return 110000
                Case E_STRUTTURA_CONSIP.Leggera_Media
                    Return 137500
                Case E_STRUTTURA_CONSIP.Media
                    Return 165000
                Case E_STRUTTURA_CONSIP.Media_Pesante
                    Return 212500
                Case E_STRUTTURA_CONSIP.Pesante
                    Return 260000
                Case E_STRUTTURA_CONSIP.MoltoPesante
                    Return 370000
            End Select

            ' An enum value without a case yields 0.
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' These two inputs are combined only in ORErgConsip.
    ''' </summary>
    Public Property hSettConsip() As Integer
    Public Property nGiorniConsip() As Integer
    ReadOnly Property ORErgConsip() As Single
        Get
            ' Single division of hours per week by days. Example: 60 hours over 5 days gives 12.
            ' With zero days, floating-point rules give Infinity (or NaN when the hours are also
            ' 0) instead of an exception.
            Return CSng(hSettConsip) / CSng(nGiorniConsip)
        End Get
    End Property

    Public Property boolSI_H_ConPriorita() As Boolean
    Public Property boolSI_C_ConPriorita() As Boolean

    Public Property boolRamificazioni_H_ConPriorita() As Boolean
    Public Property boolRamificazioni_C_ConPriorita() As Boolean

    Public Property cmbPermeabilitaInvolucro_2013() As Int32
    Public Property cmbEsposizione_2013() As Int32
    Public Property n50() As Single

    ReadOnly Property Ventilazione2013_TutteNaturali() As Boolean
        Get
            ' Returns False at the first room whose ventilation services are not natural. An empty
            ' collLocali returns True.
            For Each loc_11300 As clLocale_11300 In collLocali
                If Not loc_11300.collVentilazione_Servizi.Naturale Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    ReadOnly Property Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare_TutteNaturali(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione,
                                                                                                            ByVal IDZNR_Serra As Integer) As Boolean

        Get
            ' Scans every room's service of the requested kind. Only indirect flows of type
            ' ZNR_SERRA whose ID equals IDZNR_Serra are inspected.
            Dim boolReturn As Boolean = False
            For Each loc_11300 As clLocale_11300 In collLocali
                Dim servizio_ventilazione_Locale As clLocale_Ventilazione_Servizio = loc_11300.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)
                If servizio_ventilazione_Locale.boolHoPortateIndirette Then
                    For Each portata_indiretta_servizio As clLocale_Ventilazione_PortataIndiretta In servizio_ventilazione_Locale.collPortateIndirette
                        If portata_indiretta_servizio.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA Then
                            If portata_indiretta_servizio.ID = IDZNR_Serra Then
                                ' A matching indirect flow on a mechanically ventilated service
                                ' makes the whole answer False immediately. The remaining rooms
                                ' are not examined.
                                If servizio_ventilazione_Locale.boolVentilazioneMeccanica Then
                                    boolReturn = False
                                    Return boolReturn
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            ' Also reached when no room has any indirect flow toward this ID, so "all natural" is
            ' True even when nothing points at the serra.
            boolReturn = True

            Return boolReturn
        End Get
    End Property


    ReadOnly Property Ventilazione2013_Caso_A_B_C_Servizio(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione,
                                                           ByVal IDZNR_Serra As Integer) As E_CASO_VENTILAZIONE
        Get
            ' Priority order: a direct flow through the serra wins and gives B. Otherwise indirect
            ' flows toward it that are all natural give A, and anything else gives C. The operator
            ' is And, not AndAlso, so both indirect checks are evaluated even when the first is
            ' False.
            If Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(QualeServizio, IDZNR_Serra) Then
                Return E_CASO_VENTILAZIONE.B
            ElseIf Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(QualeServizio, IDZNR_Serra) And Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare_TutteNaturali(QualeServizio, IDZNR_Serra) Then
                Return E_CASO_VENTILAZIONE.A
            Else
                Return E_CASO_VENTILAZIONE.C
            End If
        End Get
    End Property

    ReadOnly Property Ventilazione2013_Servizio_qvekmn_effettivo_bve1_PortateDirette_AttraversoQuestaZNR_SerraSolare(ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione,
                                                                                                                    ByVal IDZNR_Serra As Integer) As Double
        Get
            ' Sums the effective qvekmn_effettivo_bve1 of each room's direct flow for the
            ' requested service. It returns 0 when no room qualifies.
            Dim tot As Double = 0
            For Each loc_11300 As clLocale_11300 In collLocali
                Dim servizio_ventilazione_Locale As clLocale_Ventilazione_Servizio = loc_11300.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)
                ' A room counts only when all four conditions hold: the ventilation is mechanical,
                ' it has a direct flow, boolFlussoEspulsoAmbienteNon is set, and the direct flow's
                ' IDZNR_Serra equals the requested ID.
                If servizio_ventilazione_Locale.boolVentilazioneMeccanica Then
                    If servizio_ventilazione_Locale.boolHoPortataDiretta Then
                        If servizio_ventilazione_Locale.PortataDiretta.boolFlussoEspulsoAmbienteNon Then
                            If servizio_ventilazione_Locale.PortataDiretta.IDZNR_Serra = IDZNR_Serra Then
                                tot += servizio_ventilazione_Locale.PortataDiretta.outVENT.qvekmn_effettivo_bve1
                            End If
                        End If
                    End If
                End If
            Next
            Return tot
        End Get
    End Property


End Class



End Namespace

Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

''' <summary>
''' Most Select tables below list the same intervention values in the same order; comments name them
''' by a distinctive part of the enum name (Nuova_costruzione, Ampliamento/Recupero ...collegato or
''' ...nuovo_impianto, primo_livello, secondo_livello, involucro, ristrutturazione_di_impianto,
''' sostituzione_del_solo_generatore, Certificazione, Contabilizzazione, the Diagnosi values). A
''' value missing from a Select yields False, either through an explicit Case Else or because a
''' Boolean property that reaches End Get without a Return gives its default, False, so a new enum
''' value must be added wherever it needs True.
''' </summary>
Public Module md_VerificheDiLegge

#Region " C.A.M. "
    ''' <summary>
    ''' Can give True only while StoVerificandoCAM is set and DataDIA_CAM2022 is not; then the eight
    ''' building-work values (Nuova_costruzione, both Ampliamento, both Recupero, primo_livello,
    ''' secondo_livello, involucro) give True. When StoVerificandoCAM is False, control skips the
    ''' whole If and reaches End Get, so the result is False for every intervention type.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Cip_CAM As Boolean
        Get
            If ClGlobal.prog.StoVerificandoCAM Then
                ' With DataDIA_CAM2022 set this check is always off, whatever the intervention;
                ' compare the CAM properties further down, which return False in the opposite
                ' case, when that flag is not set.
                If ClGlobal.prog.DataDIA_CAM2022 Then
                    Return False
                Else
                    ' Plant-only work, Certificazione, Contabilizzazione and all Diagnosi values
                    ' give False, so only the building-work values can make this True.
                    Select Case ClGlobal.prog.TipoIntervento_Legge90

                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                        Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                    End Select
                End If
            End If
        End Get
    End Property
#End Region

#Region " REGOLAMENTO EDILIZIO del COMUNE DI MILANO "
    ''' <summary>
    ''' Three gates must all pass before the intervention table is read: the Comune must be
    ''' "milano", the project must be IsLombardia or IsNaevlarix, and the classification must not be
    ''' E_8. The table then matches the CAM Cip one: the eight building-work values give True, the
    ''' others False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano As Boolean
        Get
            ' ToLower makes the match ignore letter case only; no trimming is done, so a Comune
            ' stored as "Milano " with a trailing blank fails here and returns False.
            If ClGlobal.prog.Comune.ToLower <> "milano" Then Return False
            ' Either regional flag is enough; with both False the property returns False even when
            ' the Comune name matches.
            If Not ClGlobal.prog.IsLombardia AndAlso Not ClGlobal.prog.IsNaevlarix Then Return False
            If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False

            ' A value not listed in this Select reaches End Get and gives the Boolean default,
            ' False.
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False

            End Select
        End Get
    End Property
#End Region

#Region " LEGGE 90 "
    ''' <summary>
    ''' The order of the early exits sets precedence: SuperBonus wins over everything, then a
    ''' running CAM check hands the whole decision to RICHIEDE_VERIFICA_CAM_Finestre_ggl_sh, then
    ''' the Emilia-Romagna rules, then two cases common to all regions, and only at the end the
    ''' CosaVerifico argument. Example: a plant-only retrofit outside Emilia gives True only when
    ''' CosaVerifico is RegolamentoEdilizio_ComuneDiMilano.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Serramenti(CosaVerifico As ElencoStrutturePerVerifica.E_COSA_VERIFICO) As Boolean
        Get
            ' Tested before the CAM check, so a SuperBonus project gives True even while
            ' StoVerificandoCAM is set.
            If ClGlobal.prog.SuperBonus Then Return True
            ' During a CAM check the CAM table is the whole answer; CosaVerifico is not consulted
            ' on this path.
            If ClGlobal.prog.StoVerificandoCAM Then Return RICHIEDE_VERIFICA_CAM_Finestre_ggl_sh
            If ClGlobal.prog.IsEmiliaRomagna Then
                ' SuperBonus is already known to be False at this point from the first test, so
                ' any certification-only Emilia project returns True here.
                If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then Return True
                ' Emilia adds the six Nuova_costruzione, Ampliamento, Recupero and primo_livello
                ' values; any other value falls out of this Select and continues into the common
                ' Select below rather than returning False.
                Select Case ClGlobal.prog.TipoIntervento_Legge90

                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                End Select
            End If

            ' Applies in every region: secondo_livello and involucro always need the check,
            ' including in Emilia where the Select above did not list them.
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
            End Select

            ' Last resort for values not caught above; every CosaVerifico other than
            ' RegolamentoEdilizio_ComuneDiMilano reaches End Get and gets False.
            If CosaVerifico = ElencoStrutturePerVerifica.E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano Then Return True
        End Get
    End Property

#Region " flusso termico spanalmento solare estivo "
    ''' <summary>
    ''' Routes to one of the two variants below. The DLgs199 variant is used only when
    ''' DataDIA_DLgs199 is set and the project is not IsLombardia, so Lombardia projects keep the
    ''' DLgs28 rules whatever their date. The LIMITE_ dispatchers further down choose with
    ''' IsVerificatoMotoreCENED2 instead of IsLombardia, so this requirement and the corresponding
    ''' limits are selected by different conditions.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW As Boolean, QrGL As Double, PHVpotenzaEffettiva As Double, PHVsLorda As Double, guid_certificazione As String) As Boolean
        Get
            If ClGlobal.prog.DataDIA_DLgs199 AndAlso Not ClGlobal.prog.IsLombardia Then
                ' guid_certificazione is only passed on this branch; the DLgs28 variant has no
                ' per-certification filtering of PHV systems.
                Return RICHIEDE_VERIFICA_Legge90_DLgs199_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW, QrGL, PHVpotenzaEffettiva, PHVsLorda, guid_certificazione)
            Else
                Return RICHIEDE_VERIFICA_Legge90_DLgs28_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW, QrGL, PHVpotenzaEffettiva, PHVsLorda)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns False at once when RICHIEDE_VERIFICA_Legge90_DLgs28 is False. Otherwise True means
    ''' at least one of three conditions: QrGL below LIMITE_Legge90_QrGL_Minima (tested only without
    ''' usoTeleriscaldamentoHW), a required PHV power of 0, or PHVpotenzaEffettiva below the
    ''' required power. False needs both targets met.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs28_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW As Boolean, QrGL As Double, PHVpotenzaEffettiva As Double, PHVsLorda As Double) As Boolean
        Get
            If Not RICHIEDE_VERIFICA_Legge90_DLgs28 Then Return False

            ' With usoTeleriscaldamentoHW set the QrGL minimum is not tested at all and the answer
            ' depends on the PHV test alone.
            If Not usoTeleriscaldamentoHW Then
                Dim QrHWCMinimoRichiesto As Double = LIMITE_Legge90_QrGL_Minima
                If QrGL < QrHWCMinimoRichiesto Then Return True
            End If

            ' Example: not public, not CAM, not historic centre, annoDataDIA outside the 65
            ' window: PHVsLorda 500 gives 500 / 50 = 10; PHVpotenzaEffettiva 8 then returns True
            ' and 12 returns False, provided the QrGL test above passed.
            Dim PotenzaRichiesta As Double = LIMITE_Legge90_DLgs28_PotenzaMinima_PHV(PHVsLorda)
            ' A zero requirement, for instance PHVsLorda 0, is taken as a shortfall and returns
            ' True rather than being counted as met.
            If PotenzaRichiesta = 0 Then Return True
            If PHVpotenzaEffettiva < PotenzaRichiesta Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Same three-step test as the DLgs28 variant, gated by RICHIEDE_VERIFICA_Legge90_DLgs199 and
    ''' using LIMITE_DLgs199_QrGL_Minima and LIMITE_DLgs199_PotenzaMinima_PHV, the latter filtering
    ''' units by guid_certificazione in Emilia-Romagna.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs199_EpiLimiteCorrettoFonteRinnovabile(usoTeleriscaldamentoHW As Boolean, QrGL As Double, PHVpotenzaEffettiva As Double, PHVsLorda As Double, guid_certificazione As String) As Boolean
        Get
            If Not RICHIEDE_VERIFICA_Legge90_DLgs199 Then Return False
            If Not usoTeleriscaldamentoHW Then
                Dim QrHWCMinimoRichiesto As Double = LIMITE_DLgs199_QrGL_Minima
                ' Example: outside the Trento and Emilia decrees a non-public building has a
                ' minimum of 60, so QrGL 55 returns True here without looking at PHV.
                If QrGL < QrHWCMinimoRichiesto Then Return True
            End If
            Dim PotenzaRichiesta As Double = LIMITE_DLgs199_PotenzaMinima_PHV(PHVsLorda, guid_certificazione)
            ' In the Emilia branch LIMITE_DLgs199_PotenzaMinima_PHV returns 0 whenever PHVsLorda
            ' is 0, and that zero lands here and returns True.
            If PotenzaRichiesta = 0 Then Return True
            If PHVpotenzaEffettiva < PotenzaRichiesta Then Return True
            Return False
        End Get
    End Property
#End Region

#Region " inerzia termica "
    ''' <summary>
    ''' Combines four tests: intervention type, classification, the irradiance test in
    ''' VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica_VERIFICATO and the
    ''' climate-zone index. Passing checkSoloTipoIntervento True stops after the intervention-type
    ''' step and skips the classification, irradiance and zone steps.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_InerziaTermica(Optional checkSoloTipoIntervento As Boolean = False) As Boolean
        Get
            ' A running CAM check never uses this rule; the Sfasamento and Massa_Superficiale
            ' requirement properties switch to RICHIEDE_VERIFICA_CAM_InerziaTermica in that case.
            If ClGlobal.prog.StoVerificandoCAM Then Return False
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
            If checkSoloTipoIntervento Then Return True
            ' Cases with no body (E_1_1 to E_5 and E_7) do nothing and let execution go on to the
            ' irradiance and zone tests; E_6_1, E_6_2, E_6_3 and E_8 return False.
            Select Case ClGlobal.prog.Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1 : Return False
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2 : Return False
                Case clProgetto.E_CLASSIFICAZIONE.E_6_3 : Return False
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                Case clProgetto.E_CLASSIFICAZIONE.E_8 : Return False
            End Select
            ' The irradiance must reach LIMITE_Legge90_Irradianza_Solare_Massima_Estiva unless the
            ' commune is in Piemonte, where the helper always answers True.
            If Not VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica_VERIFICATO() Then Return False
            ' A zone index of 5 or more returns False; lower indices reach the final True.
            If ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE >= 5 Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Here the irradiance test runs first and is skipped entirely when checkSoloTipoIntervento is
    ''' True; no CAM, classification or climate-zone test is applied. Unlike the Legge90 table, the
    ''' Ampliamento and Recupero values tied to an existing plant (collegato) give False, while the
    ''' nuovo_impianto ones give True.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_InerziaTermica(Optional checkSoloTipoIntervento As Boolean = False) As Boolean
        Get
            ' With checkSoloTipoIntervento False, a commune below the irradiance limit (outside
            ' Piemonte) gives False whatever the intervention.
            If Not checkSoloTipoIntervento AndAlso Not VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica_VERIFICATO() Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Gated only by DataDIA_CAM2022 and the intervention type: Nuova_costruzione and primo_livello
    ''' give True, every other listed value False. It does not test StoVerificandoCAM itself; the
    ''' two requirement properties that call it do so only while that flag is set.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CAM_InerziaTermica() As Boolean
        Get
            If Not ClGlobal.prog.DataDIA_CAM2022 Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " LIGHT_C "
    ''' <summary>
    ''' With DataDIA_CAM2022 set only Nuova_costruzione gives True; all other listed values give
    ''' False and an unlisted value reaches End Get with the default False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CAM_Lux() As Boolean
        Get
            If Not ClGlobal.prog.DataDIA_CAM2022 Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " MAC_2 "
    ''' <summary>
    ''' Under DataDIA_CAM2022 the six Nuova_costruzione, Ampliamento, Recupero and primo_livello
    ''' values give True; secondo_livello and every lighter intervention give False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CAM_Rai() As Boolean
        Get
            If Not ClGlobal.prog.DataDIA_CAM2022 Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " V.M.C. "
    ''' <summary>
    ''' Two early exits in this order: a project with EdificioNonDotatoDiImpianto_VENT_2013 never
    ''' needs the check, even under CAM2022; then DataDIA_CAM2022 must be set. After that only
    ''' Nuova_costruzione and primo_livello give True. The thresholds for this check come from
    ''' LIMITE_CAM_VMCn50.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CAM_VMCn50() As Boolean
        Get
            If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then Return False

            If Not ClGlobal.prog.DataDIA_CAM2022 Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " muffa "
    ''' <summary>
    ''' The E_8 exclusion applies only in Emilia-Romagna; elsewhere an E_8 building with an
    ''' involucro intervention still gives True. The Case Else makes any unlisted intervention
    ''' explicitly False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Muffa() As Boolean
        Get
            If ClGlobal.prog.IsEmiliaRomagna Then
                If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False
            End If

            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " DLgs 199/2021 "
    ''' <summary>
    ''' Base gate for the DLgs199 checks, read by the DLgs199 EpiLimite gate, by
    ''' RICHIEDE_VERIFICA_Legge90_DLgs199_QrW and by LIMITE_DLgs199_QrW_Minima. SoloBonusFiscali is
    ''' tested before EdificioEnergiaQuasiZero, so it wins; EdificioEnergiaQuasiZero then forces
    ''' True for any intervention. DataDIA_DLgs199 is not tested here; the date choice is left to
    ''' the callers.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs199() As Boolean
        Get
            If ClGlobal.prog.SoloBonusFiscali Then Return False
            If ClGlobal.prog.EdificioEnergiaQuasiZero Then Return True

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                ' For the six Ampliamento, Recupero and renovation values the answer is the
                ' project's boolRistrutturazione_Rilevante flag; involucro, plant work,
                ' certification and diagnosi values are not listed and reach End Get with False.
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolRistrutturazione_Rilevante
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Widens the base DLgs199 gate for QrW: anything needing the base check needs this one, and
    ''' regional cases for Emilia-Romagna and Piemonte are added on top.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs199_QrW() As Boolean
        Get
            ' The base gate already returns False for SoloBonusFiscali, so the next test only
            ' stops the regional additions below for such projects.
            If RICHIEDE_VERIFICA_Legge90_DLgs199 Then Return True
            If ClGlobal.prog.SoloBonusFiscali Then Return False
            'La richiesta di verifica del Qrhw per Piemonte e Emilia Romagna ricalca quella per gli involucri perché uso SMALL OPEN SPACE e SMALL CLOSED SPACE
            If ClGlobal.prog.IsEmiliaRomagna Then
                ' In Emilia, ristrutturazione_di_impianto and sostituzione_del_solo_generatore
                ' always need QrW; secondo_livello and involucro need it only with
                ' boolIntervento_Coinvolge_Impianto. Other values fall out of this Select and
                ' continue to the Piemonte test.
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                End Select
            End If
            ' Piemonte: both renovation levels give True; ristrutturazione_di_impianto gives True
            ' except for E_8 buildings. Example: an E_8 building with ristrutturazione_di_impianto
            ' gives Not True = False.
            If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        Return Not ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8
                End Select
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns False as soon as DataDIA_DLgs199 is set, leaving those projects to the DLgs199
    ''' rules; SoloBonusFiscali also gives False. Unlike the DLgs199 gate, EdificioEnergiaQuasiZero
    ''' does not force True here, and every unlisted-for-True value is spelled out as False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs28() As Boolean
        Get
            If ClGlobal.prog.DataDIA_DLgs199 Then Return False
            If ClGlobal.prog.SoloBonusFiscali Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                ' Written as an If, but the result is the same as returning
                ' boolRistrutturazione_Rilevante, like the neighbouring cases.
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                    If ClGlobal.prog.boolRistrutturazione_Rilevante Then Return True
                    Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' No date, SoloBonusFiscali or EdificioEnergiaQuasiZero gate. The table differs from the
    ''' Legge90 one: Ampliamento with nuovo_impianto and primo_livello give True outright, Recupero
    ''' with nuovo_impianto gives False, and the two collegato values and secondo_livello follow
    ''' boolRistrutturazione_Rilevante.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_DLgs28 As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolRistrutturazione_Rilevante
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Mirrors RICHIEDE_VERIFICA_Legge90_DLgs199_QrW but builds on the DLgs28 gate. Its Emilia
    ''' table has no sostituzione_del_solo_generatore case, so that value gives False in Emilia
    ''' under these rules while the DLgs199 version gives True.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DLgs28_QrW() As Boolean
        Get
            If RICHIEDE_VERIFICA_Legge90_DLgs28 Then Return True
            If ClGlobal.prog.SoloBonusFiscali Then Return False
            'La richiesta di verifica del Qrhw per Piemonte e Emilia Romagna ricalca quella per gli involucri perché uso SMALL OPEN SPACE e SMALL CLOSED SPACE
            If ClGlobal.prog.IsEmiliaRomagna Then
                ' Unlisted values fall through to the Piemonte test and then to False.
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto
                End Select
            End If
            ' Piemonte cases match the DLgs199 version exactly, including the E_8 exclusion for
            ' ristrutturazione_di_impianto.
            If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        Return True
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        Return Not ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8
                End Select
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Only IsTrento projects can get True; there Nuova_costruzione, Ampliamento and Recupero with
    ''' nuovo_impianto, and primo_livello give True. The matching threshold is
    ''' LIMITE_Legge90_DGP162_EPclasse.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_DGP162() As Boolean
        Get
            If Not ClGlobal.prog.IsTrento Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " TRASMITTANZA "
    ''' <summary>
    ''' SuperBonusCertificatore gives True before the region is looked at; Emilia-Romagna then
    ''' delegates entirely to its private table, which also includes the Nuova_costruzione,
    ''' Ampliamento, Recupero and primo_livello values. Elsewhere only secondo_livello and involucro
    ''' need the per-structure transmittance check.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture() As Boolean
        Get
            If ClGlobal.prog.SuperBonusCertificatore Then Return True
            If ClGlobal.prog.IsEmiliaRomagna Then Return RICHIEDE_VERIFICA_Emilia_Trasmittanza_Strutture
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Private and read only by RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture; the eight
    ''' building-work values give True, the plant, certification and diagnosi values False.
    ''' </summary>
    Private ReadOnly Property RICHIEDE_VERIFICA_Emilia_Trasmittanza_Strutture() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The region is tested through istanzaComune.IDRegione rather than a project flag such as
    ''' IsEmiliaRomagna; the True set is the same eight building-work values as the Emilia table.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Piemonte_Trasmittanza_Strutture() As Boolean
        Get
            If ClGlobal.prog.istanzaComune.IDRegione <> Comune.E_ID_REGIONE.Piemonte Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " TRASMITTANZA CENED+ 2 "
    ''' <summary>
    ''' Same answer as the non-Emilia branch of RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture,
    ''' but with no SuperBonusCertificatore or region test in front.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_Trasmittanza_Strutture As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " COPERTURE ZNR "
    ''' <summary>
    ''' Piemonte only (through istanzaComune.IDRegione); within it, only secondo_livello and
    ''' involucro give True.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_CopertureZNR() As Boolean
        Get
            If ClGlobal.prog.istanzaComune.IDRegione <> Comune.E_ID_REGIONE.Piemonte Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " POMPE DI CALORE "
    ''' <summary>
    ''' SoloBonusFiscali gives False first. Nuova_costruzione, Ampliamento, Recupero and
    ''' primo_livello give False; secondo_livello needs the check when the plant is involved or the
    ''' generator replaced, involucro only with boolSostituzione_Generatore, and
    ''' sostituzione_del_solo_generatore always. The limits compared against come from
    ''' LIMITE_Legge90_COP_PompeCaloreH and LIMITE_Legge90_EER_PompeCaloreC.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_COP_GUE_PompeCaloreH_EER_PompeCaloreC() As Boolean
        Get
            If ClGlobal.prog.SoloBonusFiscali Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Differs from the Legge90 version in two ways: there is no SoloBonusFiscali gate, and
    ''' secondo_livello gives True without looking at boolIntervento_Coinvolge_Impianto or
    ''' boolSostituzione_Generatore.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_COP_GUE_PompeCaloreH_EER_PompeCaloreC() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " FINESTRE ggl+sh "
    ''' <summary>
    ''' Order of exits: a running CAM check delegates to the CAM table before the E_8 test, so an
    ''' E_8 building can still need the check during CAM; then E_8 gives False; then
    ''' SuperBonusCertificatore gives True; then Emilia uses its own table; elsewhere only
    ''' secondo_livello and involucro give True.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Finestre_ggl_sh() As Boolean
        Get
            If ClGlobal.prog.StoVerificandoCAM Then Return RICHIEDE_VERIFICA_CAM_Finestre_ggl_sh
            If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False
            If ClGlobal.prog.SuperBonusCertificatore Then Return True
            If ClGlobal.prog.IsEmiliaRomagna Then Return RICHIEDE_VERIFICA_Emilia_Finestre_ggl_sh

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Private and read only by RICHIEDE_VERIFICA_Legge90_Finestre_ggl_sh; the eight building-work
    ''' values give True.
    ''' </summary>
    Private ReadOnly Property RICHIEDE_VERIFICA_Emilia_Finestre_ggl_sh() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Same result as the non-Emilia branch of the Legge90 rule, with no CAM, E_8,
    ''' SuperBonusCertificatore or region test.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_Finestre_ggl_sh() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Private; read by RICHIEDE_VERIFICA_Legge90_Serramenti and
    ''' RICHIEDE_VERIFICA_Legge90_Finestre_ggl_sh whenever StoVerificandoCAM is set. Unlike the CAM
    ''' tables above it does not test DataDIA_CAM2022, so the answer depends on the intervention
    ''' type alone.
    ''' </summary>
    Private ReadOnly Property RICHIEDE_VERIFICA_CAM_Finestre_ggl_sh() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " TRASMITTANZA PARTIZIONI INTERNE "
    ''' <summary>
    ''' E_8 and a running CAM check both return False before SuperBonusCertificatore is tested, so
    ''' an E_8 SuperBonus certifier project gets False. Certificazione, Contabilizzazione, Diagnosi
    ''' and Diagnosi_dinamica give True here while the three CONSIP values give False;
    ''' secondo_livello and involucro need the check only in Emilia-Romagna.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne() As Boolean
        Get
            If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False
            If ClGlobal.prog.StoVerificandoCAM Then Return False
            If ClGlobal.prog.SuperBonusCertificatore Then Return True

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Only the E_8 exclusion applies before the table; the six Nuova_costruzione, Ampliamento,
    ''' Recupero and primo_livello values give True and every other listed value False, including
    ''' the certification and diagnosi values that the Legge90 rule accepts.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_Trasmittanza_PartizioniInterne() As Boolean
        Get
            If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " condensa interstiziale e superficiale "
    ''' <summary>
    ''' The E_8 exclusion applies only in Emilia-Romagna; everywhere the eight building-work values
    ''' give True and the Case Else makes any unlisted value False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Condensa_Interstiziale_Superficiale As Boolean
        Get
            If ClGlobal.prog.IsEmiliaRomagna Then
                If ClGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 Then Return False
            End If

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns exactly the Legge90 answer, including its Emilia-only E_8 exclusion, so any change
    ''' to that rule changes this one too.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_Condensa_Interstiziale_Superficiale As Boolean
        Get
            Return RICHIEDE_VERIFICA_Legge90_Condensa_Interstiziale_Superficiale
        End Get
    End Property
#End Region

#Region " rendimento impianti "
    ''' <summary>
    ''' True only when RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC is True and the type is
    ''' secondo_livello or involucro with boolSostituzione_Generatore, or
    ''' sostituzione_del_solo_generatore. Example: Nuova_costruzione passes the EtagH gate but is
    ''' not listed in this Select, so it reaches End Get and gives False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_RendimentiImpianti As Boolean
        Get
            If Not RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Base gate for the plant-efficiency checks, required by
    ''' RICHIEDE_VERIFICA_Legge90_RendimentiImpianti. The collegato Ampliamento and Recupero values
    ''' need it only in Emilia-Romagna; secondo_livello and involucro need it when the plant is
    ''' involved or the generator replaced, and never during a CAM check.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_EtagH_EtagW_EtagC As Boolean
        Get
            If ClGlobal.prog.SoloBonusFiscali Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                ' Example: boolIntervento_Coinvolge_Impianto False, boolSostituzione_Generatore
                ' True, StoVerificandoCAM False gives (False OrElse True) AndAlso True = True; the
                ' same flags with StoVerificandoCAM True give False.
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return (ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore) AndAlso Not ClGlobal.prog.StoVerificandoCAM
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return (ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore) AndAlso Not ClGlobal.prog.StoVerificandoCAM
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Same as the Legge90 table read with IsEmiliaRomagna taken as False and without the
    ''' SoloBonusFiscali gate; the secondo_livello and involucro cases still give False during a CAM
    ''' check.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_EtagH_EtagW_EtagC As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return (ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore) AndAlso Not ClGlobal.prog.StoVerificandoCAM
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return (ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore) AndAlso Not ClGlobal.prog.StoVerificandoCAM
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " efficienza depurazione fumi "
    ''' <summary>
    ''' Emilia-Romagna only. Unlike the EtagH gate, the secondo_livello and involucro cases do not
    ''' look at StoVerificandoCAM, and there is no SoloBonusFiscali test.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Efficienza_nu_ngn() As Boolean
        Get
            If Not ClGlobal.prog.IsEmiliaRomagna Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
#End Region

#Region " EnergiaPrimariaTotale "
    ''' <summary>
    ''' SoloBonusFiscali gives False; the collegato Ampliamento and Recupero values need the check
    ''' only in Emilia-Romagna; secondo_livello and every lighter intervention never do.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_EpHnd_EpCnd_EpglTOT() As Boolean
        Get
            If ClGlobal.prog.SoloBonusFiscali Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return ClGlobal.prog.IsEmiliaRomagna
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Same table as the Legge90 one with IsEmiliaRomagna taken as False and no SoloBonusFiscali
    ''' gate.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_EpHnd_EpCnd_EpglTOT() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " prestazione energetica invernale per unità areica (Hi'T)> "
    ''' <summary>
    ''' The six building-work values up to primo_livello give True; secondo_livello gives True
    ''' unless StoVerificandoCAM is set; involucro and every lighter intervention give False.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_HprimoT() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return Not ClGlobal.prog.StoVerificandoCAM
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns exactly the Legge90 answer, so editing that table changes this one too.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_HprimoT() As Boolean
        Get
            Return RICHIEDE_VERIFICA_Legge90_HprimoT
        End Get
    End Property

    ''' <summary>
    ''' Nuova_costruzione and primo_livello give True without touching the database. Otherwise opens
    ''' the database named by Programma.Nome_dbRelazioneCorrente(folderTemp) and returns True as
    ''' soon as any of Struttura, Precalcolate, Finestre, PontiTermici or Pavimenti holds a row with
    ''' OggettoIntervento = 1, and False when none does. Any exception while opening or querying is
    ''' logged and reported as False.
    ''' </summary>
    Public ReadOnly Property ControllaValutazioneHPrimoT(folderTemp As String) As Boolean
        Get
            If ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione OrElse ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Then
                Return True
            End If

            Dim conn As SqlServerCe.SqlCeConnection = Nothing
            Dim rsStruttura As SqlServerCe.SqlCeDataReader = Nothing

            Try
                clHelperDBSqlCE.ApriConnessione(conn, Programma.Nome_dbRelazioneCorrente(folderTemp), False)
                ' One command object serves all five queries by changing CommandText; each reader
                ' is closed before the next query is run on the same command.
                Using CMD As SqlServerCe.SqlCeCommand = conn.CreateCommand

                    'VERIFICA STRUTTURE
                    CMD.CommandText = "SELECT * FROM Struttura WHERE OggettoIntervento=1"
                    ' Only the first Read matters: one matching row is enough and no column is
                    ' ever read.
                    rsStruttura = CMD.ExecuteReader
                    If rsStruttura.Read Then
                        ' Returning here leaves the reader open; the Finally block below closes it
                        ' and the connection, and the Using block disposes the command.
                        Return True
                    End If
                    rsStruttura.Close()

                    'VERIFICA PRECALCOLATE
                    CMD.CommandText = "SELECT * FROM Precalcolate WHERE OggettoIntervento=1"
                    rsStruttura = CMD.ExecuteReader
                    If rsStruttura.Read Then
                        Return True
                    End If
                    rsStruttura.Close()

                    'VERIFICA FINESTRE
                    CMD.CommandText = "SELECT * FROM Finestre WHERE OggettoIntervento=1"
                    rsStruttura = CMD.ExecuteReader
                    If rsStruttura.Read Then
                        Return True
                    End If
                    rsStruttura.Close()

                    'VERIFICA PONTI TERMICI
                    CMD.CommandText = "SELECT * FROM PontiTermici WHERE OggettoIntervento=1"
                    rsStruttura = CMD.ExecuteReader
                    If rsStruttura.Read Then
                        Return True
                    End If
                    rsStruttura.Close()

                    'VERIFICA PAVIMENTI CONTROTERRA
                    CMD.CommandText = "SELECT * FROM Pavimenti WHERE OggettoIntervento=1"
                    rsStruttura = CMD.ExecuteReader
                    If rsStruttura.Read Then
                        Return True
                    End If
                    rsStruttura.Close()

                End Using
                ' Reached only when none of the five tables had a matching row.
                Return False
            Catch ex As Exception
                ' The exception is logged and swallowed, so the caller sees the same False as when
                ' no table had a matching row.
                LogWriter.Log.WriteException(ex)
                Return False
            Finally
                ' The reader can be Nothing if opening or the first ExecuteReader failed, or
                ' already closed on the normal path, hence both tests before Close.
                If Not rsStruttura Is Nothing AndAlso Not rsStruttura.IsClosed Then rsStruttura.Close()
                clHelperDBSqlCE.ChiudiDB(conn)
                conn = Nothing
            End Try
        End Get
    End Property

#End Region

#Region " ASol.EST. / ASup.UTILE "
    ''' <summary>
    ''' The six building-work values up to primo_livello give True; secondo_livello and lighter
    ''' interventions give False, as does any unlisted value through Case Else.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns exactly the Legge90 answer.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_ASolEst_ASupUtile() As Boolean
        Get
            Return RICHIEDE_VERIFICA_Legge90_ASolEst_ASupUtile
        End Get
    End Property
#End Region

#End Region

#Region " LIMITI LEGGE 90 "
    ''' <summary>
    ''' Fixed at 0.35 for every project; nothing in the project state changes it.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Finestre_ggl_sh As Double
        Get
            Return 0.35
        End Get
    End Property

#Region " LIMITI Rendimenti "
    ''' <summary>
    ''' Builds the COP limit in two steps: a base value from PompaElettrica, FonteEnergia and
    ''' FluidoPompa, then a 5 % cut when the pump serves heating and its TipoFunzionamento is not
    ''' SOLO_RISCALDAMENTO. Pumps with Serve_H False get 2.6 whatever their source, because every
    ''' later assignment is guarded by Serve_H, and the cut is skipped for them.
    ''' </summary>
    Public ReadOnly Property LIMITE_Detrazioni_COP_PompeCaloreH(Pompa As clPompaDiCalore, PN_richiesta As Double) As Double
        Get
            ' Stays 0 for a heating pump whose source and fluid pair has no entry, for example an
            ' air source with a FluidoPompa other than x_aria or x_acqua.
            Dim LimiteCOP As Double = 0
            Dim Serve_H As Boolean = Pompa.Serve_H
            If Pompa.PompaElettrica Then
                If Not Serve_H Then
                    LimiteCOP = 2.6
                End If
                Select Case Pompa.FonteEnergia
                    Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : If Serve_H Then LimiteCOP = 3.9
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua
                                ' PN_richiesta exactly 35 belongs to the first band: 35 gives 4.1,
                                ' 35.1 gives 3.8.
                                If PN_richiesta <= 35 Then
                                    If Serve_H Then LimiteCOP = 4.1
                                Else
                                    If Serve_H Then LimiteCOP = 3.8
                                End If
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato, clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                        ' Ground sources use one value, 4.3, for every fluid.
                        If Serve_H Then LimiteCOP = 4.3
                    Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, clPompaDiCalore.E_FonteEnergia.AcquaRisulta, clPompaDiCalore.E_FonteEnergia.Liquamiurbani
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : If Serve_H Then LimiteCOP = 4.7
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : If Serve_H Then LimiteCOP = 5.1
                        End Select
                End Select
            Else
                ' Non-electric pumps share the 2.6 value for non-heating use but have much lower
                ' heating values below, none of which depends on PN_richiesta.
                If Not Serve_H Then
                    LimiteCOP = 2.6
                End If
                Select Case Pompa.FonteEnergia
                    Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : If Serve_H Then LimiteCOP = 1.46
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : If Serve_H Then LimiteCOP = 1.38
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato, clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : If Serve_H Then LimiteCOP = 1.59
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : If Serve_H Then LimiteCOP = 1.47
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, clPompaDiCalore.E_FonteEnergia.AcquaRisulta, clPompaDiCalore.E_FonteEnergia.Liquamiurbani
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : If Serve_H Then LimiteCOP = 1.6
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : If Serve_H Then LimiteCOP = 1.56
                        End Select
                End Select
            End If
            ' Example: electric, AriaEsterna, x_acqua, PN_richiesta 30, Serve_H True and a mode
            ' other than SOLO_RISCALDAMENTO: 4.1 * 95 / 100 = 3.895. A non-heating pump keeps 2.6
            ' because the outer Serve_H test fails.
            If Serve_H Then If Not Pompa.TipoFunzionamento = clProprietaProgetto.E_TIPO_FUNZIONAMENTO.SOLO_RISCALDAMENTO Then LimiteCOP = LimiteCOP * 95 / 100
            Return LimiteCOP
        End Get
    End Property
    ''' <summary>
    ''' Picks the heating COP limit from categoria, boolEndotermico, FonteEnergia and FluidoPompa,
    ''' with no 5 % adjustment. Any other categoria, or a source and fluid pair not listed, returns
    ''' 0, the initial value of the Double.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_COP_PompeCaloreH(Pompa As clPompaDiCalore, PN_richiesta As Double) As Double
        Get
            Dim LimiteCOP As Double
            ' And binds tighter than Or, so the condition reads: absorption direct-fired, or
            ' (vapour compression And boolEndotermico). Or and And here are not short-circuit, so
            ' every operand is evaluated.
            If Pompa.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or _
               Pompa.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE And Pompa.boolEndotermico Then
                Select Case Pompa.FonteEnergia
                    Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 1.38
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : LimiteCOP = 1.3
                            Case Else
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato, clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 1.45
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : LimiteCOP = 1.4
                            Case Else
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, clPompaDiCalore.E_FonteEnergia.AcquaRisulta, clPompaDiCalore.E_FonteEnergia.Liquamiurbani
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 1.5
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : LimiteCOP = 1.45
                        End Select
                End Select
            ElseIf Pompa.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE And Not Pompa.boolEndotermico Then
                Select Case Pompa.FonteEnergia
                    Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 3.5
                            ' Example: PN_richiesta 35 gives 3.8 and 40 gives 3.5; the boundary
                            ' value takes the higher limit.
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : If PN_richiesta <= 35 Then LimiteCOP = 3.8 Else LimiteCOP = 3.5
                            Case Else
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato, clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 4
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : LimiteCOP = 4
                            Case Else
                        End Select
                    Case clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago, clPompaDiCalore.E_FonteEnergia.AcquaRisulta, clPompaDiCalore.E_FonteEnergia.Liquamiurbani
                        Select Case Pompa.FluidoPompa
                            Case clPompaDiCalore.E_FluidoPompa.x_aria : LimiteCOP = 4.2
                            Case clPompaDiCalore.E_FluidoPompa.x_acqua : LimiteCOP = 4.2
                        End Select
                End Select
            End If
            Return LimiteCOP
        End Get
    End Property
    ''' <summary>
    ''' Absorption direct-fired pumps get 0.6; vapour-compression pumps are graded by the first
    ''' RAFF_ flag that is True, tested in the order ARIA_ARIA, ARIA_ACQUA, ACQUA_ARIA, ACQUA_ACQUA.
    ''' Any other categoria, or a compression pump with none of these flags set, returns 0.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_EER_PompeCaloreC(Pompa As clPompaDiCalore) As Double
        Get
            Dim LimiteEER As Double
            Select Case Pompa.categoria
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    LimiteEER = 0.6
                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    If Pompa.RAFF_bool_ARIA_ARIA Then
                        LimiteEER = 3
                    ElseIf Pompa.RAFF_bool_ARIA_ACQUA Then
                        ' Uses the pump's own Pn(False, False) rather than a power supplied by the
                        ' caller: above 35 gives 3, 35 or below gives 3.5.
                        If Pompa.Pn(False, False) > 35 Then LimiteEER = 3 Else LimiteEER = 3.5
                    ElseIf Pompa.RAFF_bool_ACQUA_ARIA Then
                        LimiteEER = 4
                    ElseIf Pompa.RAFF_bool_ACQUA_ACQUA Then
                        LimiteEER = 4.2
                    End If
            End Select
            Return LimiteEER
        End Get
    End Property
    ''' <summary>
    ''' Chooses between the two private curves below. The one-argument call in the Else branch binds
    ''' to the private overload, because Visual Basic overload resolution prefers a candidate that
    ''' needs no omitted optional argument, so this property does not call itself.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Caldaie_Eta100(Pn As Double, Optional perDetrazioni As Boolean = False) As Double
        Get
            If perDetrazioni Then Return LIMITE_Detrazioni_Caldaie_Eta100(Pn) Else Return LIMITE_Legge90_Caldaie_Eta100(Pn)

        End Get
    End Property
    ''' <summary>
    ''' Pn is capped at 400 before the logarithm. Example: Pn 100 gives (85 + 3 * 2) / 100 = 0.91;
    ''' Pn 1000 is capped to 400, log10 400 ≈ 2.602, giving about 0.928. Math.Log10(0) is negative
    ''' infinity, so Pn 0 gives negative infinity and a negative Pn gives NaN.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Caldaie_Eta30(Pn As Double) As Double
        Get
            If Pn > 400 Then Pn = 400
            Return (85 + 3 * Math.Log10(Pn)) / 100
        End Get
    End Property
    ''' <summary>
    ''' Same cap at 400; Pn 100 gives (90 + 2 * 2) / 100 = 0.94.
    ''' </summary>
    Private ReadOnly Property LIMITE_Legge90_Caldaie_Eta100(Pn As Double) As Double
        Get
            If Pn > 400 Then Pn = 400
            Return (90 + 2 * Math.Log10(Pn)) / 100
        End Get
    End Property
    ''' <summary>
    ''' Three points above the Legge90 curve at every power: Pn 100 gives (93 + 4) / 100 = 0.97.
    ''' </summary>
    Private ReadOnly Property LIMITE_Detrazioni_Caldaie_Eta100(Pn As Double) As Double
        Get
            If Pn > 400 Then Pn = 400
            Return (93 + 2 * Math.Log10(Pn)) / 100
        End Get
    End Property
#Region " PCBTolleranza "
    ''' <summary>
    ''' The only member here that tests ClGlobal.prog for Nothing; with no project loaded it returns
    ''' 230, and during a CAM check 250.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Massa_Superficiale() As Double
        Get
            If ClGlobal.prog IsNot Nothing Then If ClGlobal.prog.StoVerificandoCAM Then Return 250
            Return 230
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Compared with &gt;= in
    ''' VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica_VERIFICATO, so a commune at
    ''' exactly 290 passes.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Irradianza_Solare_Massima_Estiva() As Double
        Get
            Return 290
        End Get
    End Property
#End Region

#Region " REQUISITI per il RICATOLOGO dell EFFICIENZA ENERGETICA della REGIONE PUGLIA "

#Region " GENERATORE "
    ''' <summary>
    ''' The two Caldaie efficiency checks share one requirement rule; editing
    ''' RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100 changes both.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Caldaie_Eta30() As Boolean
        Get
            Return RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100
        End Get
    End Property
    ''' <summary>
    ''' SoloBonusFiscali gives False. All building-work values up to primo_livello give False;
    ''' secondo_livello needs the check when the plant is involved or the generator replaced,
    ''' involucro only with boolSostituzione_Generatore, and sostituzione_del_solo_generatore
    ''' always.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100() As Boolean
        Get
            If ClGlobal.prog.SoloBonusFiscali Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return ClGlobal.prog.boolIntervento_Coinvolge_Impianto OrElse ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same as the Legge90 rule except that there is no SoloBonusFiscali gate and secondo_livello
    ''' gives True without looking at the plant flags.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_CENED2_Caldaie_Eta100() As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro : Return ClGlobal.prog.boolSostituzione_Generatore
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore : Return True
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica : Return False
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2, clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3 : Return False
                Case Else : Return False
            End Select
        End Get
    End Property
#End Region

#Region " TRASMITTANZA TERMICA "
    ''' <summary>
    ''' Piemonte always passes; elsewhere the commune's Irradianza_H_MAX_2013 must be at least
    ''' LIMITE_Legge90_Irradianza_Solare_Massima_Estiva. On Error Resume Next means a runtime error
    ''' in either test is not raised to callers such as RICHIEDE_VERIFICA_Legge90_InerziaTermica;
    ''' execution continues with the following statement instead.
    ''' </summary>
    Private Function VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica_VERIFICATO() As Boolean
        On Error Resume Next

        If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then Return True

        If ClGlobal.prog.istanzaComune.Irradianza_H_MAX_2013 >= LIMITE_Legge90_Irradianza_Solare_Massima_Estiva Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' During a CAM check the CAM table replaces the Legge90 rule; otherwise the Legge90 rule runs
    ''' with checkSoloTipoIntervento False, so the classification, irradiance and climate-zone steps
    ''' take part.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica() As Boolean
        Get
            If ClGlobal.prog.StoVerificandoCAM Then Return RICHIEDE_VERIFICA_CAM_InerziaTermica
            Return RICHIEDE_VERIFICA_Legge90_InerziaTermica()
        End Get
    End Property

    ''' <summary>
    ''' Gives the same answer as the Sfasamento requirement above; the threshold it goes with is
    ''' LIMITE_Legge90_Massa_Superficiale, which also switches value during a CAM check.
    ''' </summary>
    Public ReadOnly Property RICHIEDE_VERIFICA_Legge90_Massa_Superficiale() As Boolean
        Get
            If ClGlobal.prog.StoVerificandoCAM Then Return RICHIEDE_VERIFICA_CAM_InerziaTermica
            Return RICHIEDE_VERIFICA_Legge90_InerziaTermica()
        End Get
    End Property

    ''' <summary>
    ''' primoLivello selects 0.33 or 0.25; manutenzione raises the chosen value by 30 %, so 0.33
    ''' becomes 0.429 and 0.25 becomes 0.325.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Piemonte_U_Opache(primoLivello As Boolean, manutenzione As Boolean) As Double
        Get
            Dim LimiteTrasmittanza As Double = 0
            If primoLivello Then LimiteTrasmittanza = 0.33 Else LimiteTrasmittanza = 0.25
            If manutenzione Then LimiteTrasmittanza += LimiteTrasmittanza * 0.3
            Return LimiteTrasmittanza
        End Get
    End Property
    ''' <summary>
    ''' primoLivello selects 0.3 or 0.23; with manutenzione these become 0.39 and 0.299.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Piemonte_U_Pavimento(primoLivello As Boolean, manutenzione As Boolean) As Double
        Get
            Dim LimiteTrasmittanza As Double = 0
            If primoLivello Then LimiteTrasmittanza = 0.3 Else LimiteTrasmittanza = 0.23
            If manutenzione Then LimiteTrasmittanza += LimiteTrasmittanza * 0.3
            Return LimiteTrasmittanza
        End Get
    End Property
    ''' <summary>
    ''' Same values as the floor limit: 0.3 or 0.23, raised to 0.39 or 0.299 with manutenzione.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Piemonte_U_Copertura(primoLivello As Boolean, manutenzione As Boolean) As Double
        Get
            Dim LimiteTrasmittanza As Double = 0
            If primoLivello Then LimiteTrasmittanza = 0.3 Else LimiteTrasmittanza = 0.23
            If manutenzione Then LimiteTrasmittanza += LimiteTrasmittanza * 0.3
            Return LimiteTrasmittanza
        End Get
    End Property
    ''' <summary>
    ''' primoLivello selects 2 or 1.7; with manutenzione these become 2.6 and 2.21.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_Piemonte_U_Serramenti(primoLivello As Boolean, manutenzione As Boolean) As Double
        Get
            Dim LimiteTrasmittanza As Double = 0
            If primoLivello Then LimiteTrasmittanza = 2 Else LimiteTrasmittanza = 1.7
            If manutenzione Then LimiteTrasmittanza += LimiteTrasmittanza * 0.3
            Return LimiteTrasmittanza
        End Get
    End Property
#End Region

#Region " DGP_162_2021 PROVINCIA DI TRENTO "
    ''' <summary>
    ''' From the cut-off DataDIA in the code onward, Nuova_costruzione gets the lower values, 50
    ''' when residenziale and 14 otherwise; every other intervention, and any earlier DataDIA, gets
    ''' 60 or 17. The comparison is &gt;=, so the cut-off day itself takes the lower values.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_DGP162_EPclasse(residenziale As Boolean) As Integer
        Get
            If ClGlobal.prog.DataDIA >= New Date(2022, 10, 1) AndAlso ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then
                If residenziale Then Return 50 Else Return 14
            Else
                If residenziale Then Return 60 Else Return 17
            End If
        End Get
    End Property
#End Region

#Region " DLgs199 22/2021 "
    ''' <summary>
    ''' DLgs199 limits apply when DataDIA_DLgs199 is set and IsVerificatoMotoreCENED2 is False;
    ''' every other project, including CENED2-verified ones, uses the Legge90 limit.
    ''' </summary>
    Public ReadOnly Property LIMITE_QrGL_Minima As Double
        'QUI è CAMBIATO A PARTIRE DA 2023 IL VALORE DEL QrGL minimo
        Get
            If ClGlobal.prog.DataDIA_DLgs199 AndAlso Not ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                Return LIMITE_DLgs199_QrGL_Minima
            Else
                Return LIMITE_Legge90_QrGL_Minima
            End If
        End Get
    End Property
    ''' <summary>
    ''' Keyed on DecretoUltimaVerifica: the Trento decree is always 65; Emilia-Romagna rises in
    ''' three steps with DataDIA, 60, 70 and then 80, halved for EdificioInCentroStorico and
    ''' multiplied by 1.1 for EdificioPubblico; every other decree gives 65 for public buildings and
    ''' 60 otherwise.
    ''' </summary>
    Public ReadOnly Property LIMITE_DLgs199_QrGL_Minima() As Double
        Get
            Select Case ClGlobal.prog.DecretoUltimaVerifica
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO : Return 65
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    Dim QrGLmin As Single
                    If ClGlobal.prog.DataDIA <= New Date(2023, 12, 31) Then
                        QrGLmin = 60
                    ElseIf ClGlobal.prog.DataDIA <= New Date(2025, 12, 31) Then
                        QrGLmin = 70
                    Else
                        QrGLmin = 80
                    End If
                    ' Example: the 70 step for a public historic-centre building gives 70 / 2 *
                    ' 1.1 = 38.5.
                    If ClGlobal.prog.EdificioInCentroStorico Then QrGLmin /= 2
                    If ClGlobal.prog.EdificioPubblico Then QrGLmin *= 1.1
                    Return QrGLmin
                Case Else
                    ' IIf returns Object, which is converted to Double on return.
                    Return IIf(ClGlobal.prog.EdificioPubblico, 65, 60)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns the private QrHWC minimum unchanged; the two names give the same value.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_QrGL_Minima() As Double
        Get
            Return LIMITE_Legge90_QrHWC_Minima
        End Get
    End Property
    ''' <summary>
    ''' The result is a base value times three factors: 1.1 for EdificioPubblico, 1.1 while
    ''' StoVerificandoCAM is set, and 0.5 for EdificioInCentroStorico in Emilia-Romagna or Lombardia
    ''' only. EdificioEnergiaQuasiZero fixes the base at 50 whatever the decree. Example: base 50,
    ''' public, CAM, historic centre in Lombardia gives 50 * 1.1 * 0.5 * 1.1 = 30.25.
    ''' </summary>
    Private ReadOnly Property LIMITE_Legge90_QrHWC_Minima() As Double
        Get
            Dim FattorePubblico As Double = IIf(ClGlobal.prog.EdificioPubblico, 1.1, 1)
            Dim FattoreCentroStorico As Double = 1
            Dim FattoreRiscaldamentoDuranteProgramma As Double = IIf(ClGlobal.prog.StoVerificandoCAM, 1.1, 1)
            Dim LimiteQrHC As Double
            If ClGlobal.prog.EdificioEnergiaQuasiZero Then
                LimiteQrHC = 50
            Else
                ' The base 35 applies only inside each decree's annoDataDIA window (start year
                ' included, end year excluded; the Trento, Naevlarix and Iso52016 windows run one
                ' year longer than the Emilia and Valle d'Aosta ones); Lombardia is always 50. A
                ' decree not listed leaves LimiteQrHC at 0, so the product and the minimum are 0.
                Select Case ClGlobal.prog.DecretoUltimaVerifica
                    Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                        ' And evaluates both comparisons but gives the same result as AndAlso for
                        ' these Boolean operands.
                        If ClGlobal.prog.annoDataDIA >= 2014 And ClGlobal.prog.annoDataDIA < 2017 Then
                            LimiteQrHC = 35
                        Else
                            LimiteQrHC = 50
                        End If
                    Case clProgetto.eDECRETO.Legge90_LOMBARDIA : LimiteQrHC = 50
                    Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                        If ClGlobal.prog.annoDataDIA >= 2014 And ClGlobal.prog.annoDataDIA < 2017 Then
                            LimiteQrHC = 35
                        Else
                            LimiteQrHC = 50
                        End If
                    Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                        If ClGlobal.prog.annoDataDIA >= 2014 And ClGlobal.prog.annoDataDIA < 2018 Then
                            LimiteQrHC = 35
                        Else
                            LimiteQrHC = 50
                        End If
                    Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX, clProgetto.eDECRETO.Iso52016
                        If ClGlobal.prog.annoDataDIA >= 2014 And ClGlobal.prog.annoDataDIA < 2018 Then
                            LimiteQrHC = 35
                        Else
                            LimiteQrHC = 50
                        End If
                End Select
            End If
            If ClGlobal.prog.IsEmiliaRomagna OrElse ClGlobal.prog.IsLombardia Then If ClGlobal.prog.EdificioInCentroStorico Then FattoreCentroStorico = 0.5
            Return LimiteQrHC * FattorePubblico * FattoreCentroStorico * FattoreRiscaldamentoDuranteProgramma
        End Get
    End Property
#End Region

#Region " QrW minimo "
    ''' <summary>
    ''' Same dispatch condition as LIMITE_QrGL_Minima: DataDIA_DLgs199 set and
    ''' IsVerificatoMotoreCENED2 False selects the DLgs199 limit.
    ''' </summary>
    Public ReadOnly Property LIMITE_QrW_Minima As Double
        Get
            If ClGlobal.prog.DataDIA_DLgs199 AndAlso Not ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                Return LIMITE_DLgs199_QrW_Minima
            Else
                Return LIMITE_Legge90_QrW_Minima
            End If
        End Get
    End Property
    ''' <summary>
    ''' Like the DLgs199 QrGL limit, with two differences: Emilia returns a flat 50 when
    ''' RICHIEDE_VERIFICA_Legge90_DLgs199 is False, and outside the Trento and Emilia decrees a
    ''' Piemonte primo_livello or secondo_livello gets 60 even for a public building, where the
    ''' general rule would give 65.
    ''' </summary>
    Public ReadOnly Property LIMITE_DLgs199_QrW_Minima() As Double
        Get
            Select Case ClGlobal.prog.DecretoUltimaVerifica
                Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO : Return 65
                Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    If Not RICHIEDE_VERIFICA_Legge90_DLgs199 Then
                        Return 50
                    Else
                        Dim QrGLmin As Single
                        If ClGlobal.prog.DataDIA <= New Date(2023, 12, 31) Then
                            QrGLmin = 60
                        ElseIf ClGlobal.prog.DataDIA <= New Date(2025, 12, 31) Then
                            QrGLmin = 70
                        Else
                            QrGLmin = 80
                        End If
                        If ClGlobal.prog.EdificioInCentroStorico Then QrGLmin /= 2
                        If ClGlobal.prog.EdificioPubblico Then QrGLmin *= 1.1
                        Return QrGLmin
                    End If
                Case Else
                    If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then
                        Select Case ClGlobal.prog.TipoIntervento_Legge90
                            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                                Return 60
                        End Select
                    End If
                    Return IIf(ClGlobal.prog.EdificioPubblico, 65, 60)
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Piemonte starts from 60 and returns it unscaled for both renovation levels and
    ''' ristrutturazione_di_impianto; any other Piemonte intervention, and every other region with
    ''' base 50, get the public, CAM and historic-centre factors. Example: a public building outside
    ''' Piemonte during a CAM check gives 50 * 1.1 * 1 * 1.1, about 60.5.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_QrW_Minima() As Double
        Get
            Dim FattorePubblico As Double = IIf(ClGlobal.prog.EdificioPubblico, 1.1, 1)
            Dim FattoreCentroStorico As Double = 1
            Dim FattoreRiscaldamentoDuranteProgramma As Double = IIf(ClGlobal.prog.StoVerificandoCAM, 1.1, 1)

            Dim LimiteQrW As Double
            If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Piemonte Then
                LimiteQrW = 60
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                        Return LimiteQrW
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                        Return LimiteQrW
                End Select
            Else
                LimiteQrW = 50
            End If
            ' The 0.5 factor needs EdificioInCentroStorico together with Emilia-Romagna or
            ' Lombardia; a Piemonte historic-centre building keeps factor 1.
            If ClGlobal.prog.EdificioInCentroStorico Then If ClGlobal.prog.IsEmiliaRomagna OrElse ClGlobal.prog.IsLombardia Then FattoreCentroStorico = 0.5
            Return LimiteQrW * FattorePubblico * FattoreCentroStorico * FattoreRiscaldamentoDuranteProgramma
        End Get
    End Property
#End Region

#Region " PHVpotenza "
    ''' <summary>
    ''' Same dispatch condition as the Qr limits; guid_certificazione is used only on the DLgs199
    ''' branch.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_PotenzaMinima_PHV(PHVsLorda As Double, guid_certificazione As String) As Double
        Get
            If ClGlobal.prog.DataDIA_DLgs199 AndAlso Not ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                Return LIMITE_DLgs199_PotenzaMinima_PHV(PHVsLorda, guid_certificazione)
            Else
                Return LIMITE_Legge90_DLgs28_PotenzaMinima_PHV(PHVsLorda)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Outside Emilia the minimum is a share of PHVsLorda. In Emilia it is the larger of a share of
    ''' PHVsLorda and a per-unit sum over ClGlobal.edificio.UnitàImmobiliari, optionally restricted
    ''' to units served by selected cl_SolareFotovoltaico items. Example outside Emilia: PHVsLorda
    ''' 200 at the default share gives 5.
    ''' </summary>
    Public ReadOnly Property LIMITE_DLgs199_PotenzaMinima_PHV(PHVsLorda As Double, guid_certificazione As String) As Double
        Get
            ' Default share of PHVsLorda outside Emilia: 0.025, or 0.027 for EdificioPubblico.
            Dim PercentualeSuSupLorda As Single = IIf(ClGlobal.prog.EdificioPubblico, 0.027, 0.025)
            If ClGlobal.prog.IsEmiliaRomagna Then

                Dim lstGUIDUiServite As New List(Of String)
                ' Collects the GUIDs of units served by each active cl_SolareFotovoltaico item
                ' whose default indexer returns True for guid_certificazione; items whose Stato is
                ' not "STATODIFATTO" are skipped. Duplicate GUIDs do not affect the Contains test
                ' below.
                For Each impiantoFV As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                    With impiantoFV
                        If .Stato <> "STATODIFATTO" Then Continue For
                        If impiantoFV(guid_certificazione) Then lstGUIDUiServite.AddRange(.UIServite(ClGlobal.edificio.UnitàImmobiliari))
                    End With
                Next

                ' Emilia replaces the default share: 0.05, halved for EdificioInCentroStorico,
                ' then times 1.1 for EdificioPubblico, e.g. 0.05 / 2 * 1.1 = 0.0275.
                PercentualeSuSupLorda = 0.05
                If ClGlobal.prog.EdificioInCentroStorico Then PercentualeSuSupLorda /= 2
                If ClGlobal.prog.EdificioPubblico Then PercentualeSuSupLorda *= 1.1
                Dim sommaUnitaImmobiliariResidenziali As Single = 0
                For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    ' A unit is skipped only when a guid_certificazione is given, heating is not
                    ' CENTRALIZZATO_Riscaldamento, and no selected item serves that unit; with
                    ' centralised heating or a Nothing guid_certificazione every unit counts.
                    If Not IsNothing(guid_certificazione) AndAlso Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso Not lstGUIDUiServite.Contains(ClGlobal.edificio.UnitàImmobiliari(i).GUID) Then Continue For
                    Dim UiClasse As clProgetto.E_CLASSIFICAZIONE = ClGlobal.edificio.UnitàImmobiliari(i).function_DestinazioneUso(ClGlobal.prog)
                    Select Case UiClasse
                        ' Each E_1_1 or E_1_2 unit adds 1; any other unit adds 0.5 % of the unit's
                        ' default-indexer value for ClGlobal.prog.
                        Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2
                            sommaUnitaImmobiliariResidenziali += 1
                        Case Else
                            sommaUnitaImmobiliariResidenziali += ClGlobal.edificio.UnitàImmobiliari(i)(ClGlobal.prog) * 0.5 / 100
                    End Select
                Next
                ' Tested after the unit loop, so the loop always runs; a zero PHVsLorda returns 0,
                ' which RICHIEDE_VERIFICA_Legge90_DLgs199_EpiLimiteCorrettoFonteRinnovabile treats
                ' as a shortfall.
                If PHVsLorda = 0 Then Return 0
                ' Example: PHVsLorda 400 at 0.05 gives 20; three E_1_1 units plus one other unit
                ' whose value is 200 sum to 3 + 1 = 4, so the result is Max(20, 4) = 20.
                Return Math.Max(PHVsLorda * PercentualeSuSupLorda, sommaUnitaImmobiliariResidenziali)

            Else
                ' Only Nuova_costruzione without boolRistrutturazione_Rilevante doubles the share,
                ' to 0.05 or 0.055 for EdificioPubblico; every other case keeps 0.025 or 0.027.
                ' Example: PHVsLorda 200 gives 5, or 10 for such a new build.
                Select Case ClGlobal.prog.TipoIntervento_Legge90
                    Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione : If Not ClGlobal.prog.boolRistrutturazione_Rilevante Then PercentualeSuSupLorda = IIf(ClGlobal.prog.EdificioPubblico = True, 0.055, 0.05)
                End Select
                Return PHVsLorda * PercentualeSuSupLorda
            End If
        End Get
    End Property
    ''' <summary>
    ''' Divides PHVsLorda, after 1.1 for EdificioPubblico, 1.1 for StoVerificandoCAM and 0.5 for
    ''' EdificioInCentroStorico (in every region here, unlike the Qr limits), by 65 inside the
    ''' annoDataDIA window and by 50 otherwise; Lombardia always uses 50. Example: a public building
    ''' with PHVsLorda 500 gives 500 * 1.1 / 50 = 11; inside the window a plain building gives 500 /
    ''' 65 ≈ 7.69.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_DLgs28_PotenzaMinima_PHV(PHVsLorda As Double) As Double
        Get
            Dim FattorePubblico As Double = IIf(ClGlobal.prog.EdificioPubblico, 1.1, 1)
            Dim FattoreRiscaldamentoDuranteProgramma As Double = IIf(ClGlobal.prog.StoVerificandoCAM, 1.1, 1)
            Dim FattoreCentroStorico As Double = IIf(ClGlobal.prog.EdificioInCentroStorico, 0.5, 1)

            Dim AnnoMinimo As Double
            If ClGlobal.prog.annoDataDIA >= 2014 And ClGlobal.prog.annoDataDIA < 2017 Then
                AnnoMinimo = 65
            Else
                AnnoMinimo = 50
            End If
            ' Set after the window test, so it overrides the 65 for Lombardia projects.
            If ClGlobal.prog.IsLombardia Then AnnoMinimo = 50

            Return PHVsLorda * FattorePubblico * FattoreRiscaldamentoDuranteProgramma * FattoreCentroStorico / AnnoMinimo
        End Get
    End Property
#End Region

#Region " EpiLimite CorrettoFonteRinnovabile "
    ''' <summary>
    ''' Same dispatch condition as LIMITE_QrGL_Minima. The DLgs199 branch ignores QrGL,
    ''' PHVpotenzaEffettiva, PHVsLorda and EpLimite and reads only the certification output; the
    ''' DLgs28 branch ignores RisultatiCertificazioneDlgs199.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_EpLimiteCorrettoFonteRinnovabile(QrGL As Double, PHVpotenzaEffettiva As Double, PHVsLorda As Double, EpLimite As Double, RisultatiCertificazioneDlgs199 As clCertificazione_OUTPUT) As Double
        Get
            If ClGlobal.prog.DataDIA_DLgs199 AndAlso Not ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                ' The Object from the DLgs199 property is converted to Double here; a Nothing
                ' certification output arrives as 0.
                Return LIMITE_Legge90_DLgs199_EpLimiteCorrettoFonteRinnovabile(RisultatiCertificazioneDlgs199)
            Else
                Return LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile(QrGL, PHVpotenzaEffettiva, PHVsLorda, EpLimite)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Computes EpLimite * (0.5 + (Qr ratio + PHV ratio) / 4), where the PHV ratio is capped at 1
    ''' and the Qr ratio is not. Examples: both ratios 1 leave EpLimite unchanged; QrGL at half its
    ''' minimum with no PHV gives 0.5 + 0.5 / 4 = 0.625 of EpLimite; QrGL at twice its minimum with
    ''' full PHV gives 1.25.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_DLgs28_EpLimiteCorrettoFonteRinnovabile(QrGL As Double, PHVpotenzaEffettiva As Double, PHVsLorda As Double, EpLimite As Double) As Double
        Get
            ' Double division: a zero minimum yields an infinite or NaN ratio rather than an
            ' exception.
            Dim mili_Qrhw_R_edifici As Double = QrGL / LIMITE_Legge90_QrGL_Minima
            Dim mili_potenza_fotovoltaico As Double
            ' A zero PHV requirement contributes 0 instead of being divided by; the requirement is
            ' computed again, with the same argument, for the division.
            If LIMITE_Legge90_DLgs28_PotenzaMinima_PHV(PHVsLorda) = 0 Then
                mili_potenza_fotovoltaico = 0
            Else
                mili_potenza_fotovoltaico = PHVpotenzaEffettiva / LIMITE_Legge90_DLgs28_PotenzaMinima_PHV(PHVsLorda)
            End If

            ' The cap means installing more PHV than required raises the limit by at most 0.25 of
            ' EpLimite.
            If mili_potenza_fotovoltaico > 1 Then mili_potenza_fotovoltaico = 1

            Return EpLimite * (0.5 + (mili_Qrhw_R_edifici + mili_potenza_fotovoltaico) / 4)

        End Get
    End Property
    ''' <summary>
    ''' Sums Ep_H_nren, Ep_W_nren and Ep_C_nren from the certification output; Nothing gives 0.
    ''' Declared As Object, so the 0 is a boxed Integer and the sum keeps the type of the three Ep
    ''' properties until a caller converts it.
    ''' </summary>
    Public ReadOnly Property LIMITE_Legge90_DLgs199_EpLimiteCorrettoFonteRinnovabile(RisultatiCertificazioneDlgs199 As clCertificazione_OUTPUT) As Object
        Get
            If RisultatiCertificazioneDlgs199 Is Nothing Then Return 0
            Return RisultatiCertificazioneDlgs199.Ep_H_nren + RisultatiCertificazioneDlgs199.Ep_W_nren + RisultatiCertificazioneDlgs199.Ep_C_nren
        End Get
    End Property
#End Region

#End Region

#End Region

#Region " C.A.M. "
    ''' <summary>
    ''' Without DataDIA_CAM2022 every project gets 2. With it, Nuova_costruzione gets 2 whatever the
    ''' classification argument; other interventions get 3 for E_7 and 2 otherwise. The
    ''' classification is the caller's argument, not the project's Classificazione.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_FattoreLuceDiurna(classificazione As clProgetto.E_CLASSIFICAZIONE) As Single
        Get
            If Not ClGlobal.prog.DataDIA_CAM2022 Then Return 2
            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    Return 2
                Case Else
                    Select Case classificazione
                        Case clProgetto.E_CLASSIFICAZIONE.E_7
                            Return 3
                        Case Else
                            Return 2
                    End Select
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Only E_7 with ambiente 0 to 3 has its own values: 750 for 0 and 500 for 1 to 3. Any other
    ''' ambiente, such as a negative value or 4, and every other classification fall through to 300.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_IlluminamentoNaturaleSuperiore(classificazione As clProgetto.E_CLASSIFICAZIONE, ambiente As Integer) As Single
        Get
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case ambiente
                        Case 0
                            Return 750
                        Case 1
                            Return 500
                        Case 2
                            Return 500
                        Case 3
                            Return 500
                    End Select
            End Select
            Return 300
        End Get
    End Property
    ''' <summary>
    ''' Pairs with the upper limit above: E_7 ambiente 0 gives 500, ambiente 1 to 3 give 300,
    ''' everything else 100, so each lower value stays below its upper value (500 &lt; 750, 300 &lt;
    ''' 500, 100 &lt; 300).
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_IlluminamentoNaturaleInferiore(classificazione As clProgetto.E_CLASSIFICAZIONE, ambiente As Integer) As Single
        Get
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case ambiente
                        Case 0
                            Return 500
                        Case 1
                            Return 300
                        Case 2
                            Return 300
                        Case 3
                            Return 300
                    End Select
            End Select
            Return 100
        End Get
    End Property

    ''' <summary>
    ''' Fixed at 12.5 for every project.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_RapportoAeroIlluminante As Single
        Get
            Return 12.5
        End Get
    End Property

    ''' <summary>
    ''' Nuova_costruzione gives 2 when minimo is True and 1 otherwise; every other intervention
    ''' gives 3.5 or 3. IIf returns Object, narrowed to Single on return. DataDIA_CAM2022 is not
    ''' tested here; RICHIEDE_VERIFICA_CAM_VMCn50 does that.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_VMCn50(minimo As Boolean) As Single
        Get

            Select Case ClGlobal.prog.TipoIntervento_Legge90

                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    Return IIf(minimo, 2, 1)
                Case Else
                    Return IIf(minimo, 3.5, 3)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' nonStrutturali picks one pair of values and DataDIA_CAM2022 picks within it: 0 or 15 for
    ''' non-structural elements, 70 or 50 otherwise.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_Disassemblabilità(nonStrutturali As Boolean) As Single
        Get
            If nonStrutturali Then
                If ClGlobal.prog.DataDIA_CAM2022 Then
                    Return 0
                Else
                    Return 15
                End If
            Else
                If ClGlobal.prog.DataDIA_CAM2022 Then
                    Return 70
                Else
                    Return 50
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Depends only on the argument: 5 for non-structural, 15 otherwise; no project state is read.
    ''' </summary>
    Public ReadOnly Property LIMITE_CAM_MateriaRiciclata(nonStrutturali As Boolean) As Single
        Get
            If nonStrutturali Then
                Return 5
            Else
                Return 15
            End If
        End Get
    End Property

#End Region

#Region " STRUTTURA "
    ''' <summary>
    ''' For VerificheDiLegge, an Emilia-Romagna certification-only project without SuperBonus gives
    ''' True for every structure; otherwise the caller's checkTrasmittanza is passed through. For
    ''' RegolamentoEdilizio_ComuneDiMilano, only a verso of ESTERNO or
    ''' ZONA_NON_RISCALDATA_o_SERRA_SOLARE passes checkTrasmittanza through; any other verso, and
    ''' any other CosaVerifico value, gives False.
    ''' </summary>
    Public ReadOnly Property STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, checkTrasmittanza As Boolean, CosaVerifico As ElencoStrutturePerVerifica.E_COSA_VERIFICO) As Boolean
        Get
            Select Case CosaVerifico
                Case ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge
                    If ClGlobal.prog.IsEmiliaRomagna Then
                        If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then Return True
                    End If
                    Return checkTrasmittanza

                Case ElencoStrutturePerVerifica.E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano
                    Dim VERSO_DaMaiuscolaAminuscola As String = struttura.verso
                    ' An empty or Nothing verso counts as ESTERNO, so a structure without a verso
                    ' is treated like an external one.
                    If String.IsNullOrEmpty(VERSO_DaMaiuscolaAminuscola) Then VERSO_DaMaiuscolaAminuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
                    ' Both the stored verso and the enum strings are lowered before comparing, so
                    ' they may differ in letter case.
                    Dim VERSO_daMinuscola As String = VERSO_DaMaiuscolaAminuscola.ToLower

                    If VERSO_daMinuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower() Then Return checkTrasmittanza
                    If VERSO_daMinuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then Return checkTrasmittanza
            End Select
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Transparent elements (E_ELEMENTOTRASPARENTE) never need the check; for any other structure
    ''' the caller's checkSfasamento decides.
    ''' </summary>
    Public ReadOnly Property STRUTTURA_RICHIEDE_VERIFICA_Sfasamento(struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, checkSfasamento As Boolean, CosaVerifico As ElencoStrutturePerVerifica.E_COSA_VERIFICO) As Boolean
        Get
            Return checkSfasamento AndAlso Not struttura.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
        End Get
    End Property
    ''' <summary>
    ''' Structures facing a heated neighbouring building, a room inside the zone, or running from an
    ''' unheated zone to the outside never need the check. For Ampliamento or Recupero with
    ''' nuovo_impianto, checkCip must come with insufflaggio 2 or 3; for every other intervention
    ''' checkCip alone decides.
    ''' </summary>
    Public ReadOnly Property STRUTTURA_RICHIEDE_VERIFICA_Cip(struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, checkCip As Boolean, insufflaggio As Integer) As Boolean
        Get
            Dim VERSO_DaMaiuscolaAminuscola As String = struttura.verso
            ' An empty verso becomes ESTERNO, which is not among the excluded directions, so such
            ' a structure goes on to the intervention test.
            If String.IsNullOrEmpty(VERSO_DaMaiuscolaAminuscola) Then VERSO_DaMaiuscolaAminuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
            Dim VERSO_daMinuscola As String = VERSO_DaMaiuscolaAminuscola.ToLower

            If VERSO_daMinuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO).ToLower OrElse VERSO_daMinuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then Return False
            If VERSO_daMinuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower Then Return False

            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico, _
                     clProgetto.E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    ' Example: checkCip True with insufflaggio 1 gives False for these two
                    ' interventions, but True for any other intervention.
                    Return checkCip AndAlso (insufflaggio = 2 OrElse insufflaggio = 3)
            End Select
            Return checkCip
        End Get
    End Property
    ''' <summary>
    ''' Only FINESTRA structures facing ESTERNO qualify, with an empty verso counted as ESTERNO. For
    ''' those, an Emilia-Romagna certification-only project without SuperBonus gives True; otherwise
    ''' the caller's checkTrasmittanza decides, so this check reuses the transmittance flag rather
    ''' than a flag of its own.
    ''' </summary>
    Public ReadOnly Property STRUTTURA_RICHIEDE_VERIFICA_ggl_sh(struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, checkTrasmittanza As Boolean) As Boolean
        Get
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Return False
            Dim VERSO_DaMaiuscolaAminuscola As String = struttura.verso
            If String.IsNullOrEmpty(VERSO_DaMaiuscolaAminuscola) Then VERSO_DaMaiuscolaAminuscola = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
            If VERSO_DaMaiuscolaAminuscola.ToLower <> ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then Return False

            If ClGlobal.prog.IsEmiliaRomagna Then
                If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then Return True
            End If
            Return checkTrasmittanza
        End Get
    End Property
#End Region

End Module

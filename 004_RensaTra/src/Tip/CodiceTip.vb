' Collects the string keys for the program's tips as public constants, so callers name a key
' instead of repeating its literal. Each value is a numeric prefix, an underscore and a
' descriptive suffix. Constant names begin with the area they belong to, such as RELAZIONE_,
' ZONE_, GENERATORI_ or VERIFICHE_. Because these are members of a Module inside a namespace,
' callers can write Tip.NAME without naming CodiceTip. The module holds no state and needs no call
' order. The values are compile-time constants, so code in another assembly keeps the literal it
' was built with until it is rebuilt.
Namespace Tip
    ''' <summary>
    ''' ELENCO DEI TIP UTILIZZATI ALL'INTERNO DEL SOFTWARE
    ''' </summary>
    Public Module CodiceTip

        ''' <summary>
        ''' Value format, traced on this entry: "000001_txtComune" is the six-digit prefix 000001,
        ''' an underscore at index 6, then the suffix txtComune. Most entries below follow this
        ''' shape; the last two are the exception.
        ''' </summary>
        Public Const RELAZIONE_txtComune As String = "000001_txtComune"
        Public Const RELAZIONE_ChkristrRilevante As String = "000002_ChkristrRilevante"
        Public Const RELAZIONE_ChkCoinvolgeImpianto As String = "000003_ChkCoinvolgeImpianto"
        ''' <summary>
        ''' This constant and the next share prefix 000004 and differ only by the _CERX ending, so
        ''' the whole string, not the number, tells the two keys apart.
        ''' </summary>
        Public Const RELAZIONE_chkEdificioEnergiaQuasiZero As String = "000004_chkEdificioEnergiaQuasiZero"
        Public Const RELAZIONE_chkEdificioEnergiaQuasiZero_Cerx As String = "000004_chkEdificioEnergiaQuasiZero_CERX"
        Public Const RELAZIONE_DTDataDIA As String = "000005_DTDataDIA"
        Public Const RELAZIONE_cmbMotivazioneRilascio As String = "000006_cmbMotivazioneRilascio"
        Public Const RELAZIONE_lblCaratteristicheCostruttive_APE_Legge90 As String = "000007_lblCaratteristicheCostruttive_APE_Legge90"
        Public Const RELAZIONE_cmbDecreto As String = "000008_cmbDecreto"
        Public Const RELAZIONE_cmbLimiti As String = "000009_cmbLimiti"
        ''' <summary>
        ''' The value carries the word Capacita, which the constant name omits. Names and values are
        ''' not derived from one another, so code has to pass the constant rather than rebuild the
        ''' string from its name. The _RL variant on the next line reuses prefix 000010.
        ''' </summary>
        Public Const RELAZIONE_PictureBoxMetodoCalcolo As String = "000010_PictureBoxMetodoCalcoloCapacita"
        Public Const RELAZIONE_PictureBoxMetodoCalcolo_RL As String = "000010_PictureBoxMetodoCalcoloCapacita_RL"
        Public Const RELAZIONE_PictureBoxMetodoCalcoloZNR As String = "000011_PictureBoxMetodoCalcoloZNR"
        Public Const RELAZIONE_PictureBoxMetodoCalcoloZNR_RL As String = "000011_PictureBoxMetodoCalcoloZNR_RL"
        ''' <summary>
        ''' From here the value suffixes keep the PictureBox wording while the constant names drop
        ''' it; for example, RELAZIONE_Albedo holds 000012_PictureBoxAlbedo.
        ''' </summary>
        Public Const RELAZIONE_Albedo As String = "000012_PictureBoxAlbedo"
        Public Const RELAZIONE_FiloRiferimentoStrutture As String = "000013_PictureBoxFiloRiferimentoStrutture"
        Public Const RELAZIONE_FiloRiferimentoStrutture_RL As String = "000013_PictureBoxFiloRiferimentoStrutture_RL"
        Public Const RELAZIONE_CalcoloProgetto As String = "000014_PictureBoxCalcoloProgetto"
        Public Const RELAZIONE_ServizioEnergia As String = "000015_PictureBoxServizioEnergia"
        Public Const RELAZIONE_ComprendeGeneratore As String = "000016_PictureBoxComprendeGeneratore"
        ''' <summary>
        ''' Prefix 000017 appears again in ZONE_VentilazioneSuggerisci further down with a different
        ''' suffix, so searching the module for a number can return more than one key.
        ''' </summary>
        Public Const RELAZIONE_AnaliticoTerreno As String = "000017_RELAZIONE_AnaliticoTerreno"
        ''' <summary>
        ''' Prefix numbers are not kept in ascending order here: 000105 sits between 000017 and
        ''' 000139. CONTABILIZZAZIONE_TipoAppartamento also uses 000105 with another suffix.
        ''' </summary>
        Public Const WIZARD_apesmart As String = "000105_APESmart"
        Public Const RELAZIONE_Pubblico As String = "000139_ChkEdifPropPubbl"
        Public Const RELAZIONE_UsoPubblico As String = "000140_ChkEdifUsoPubblico"
        Public Const WIZARD_RiscEsistente As String = "000152_WIZARD_ClimatizzazioneImpiantoRiscEsistente"
        Public Const WIZARD_ACSEsistente As String = "000153_WIZARD_ClimatizzazioneImpiantoACSEsistente"
        Public Const WIZARD_RaffEsistente As String = "000154_WIZARD_ClimatizzazioneImpiantoRaffEsistente"
        ''' <summary>
        ''' These four keys carry BONUS in their values and use the consecutive prefixes 000163 to
        ''' 000166, although their constant names start with RELAZIONE_.
        ''' </summary>
        Public Const RELAZIONE_ZonaCompletamento As String = "000163_BONUS_zonaCompletamento"
        Public Const RELAZIONE_CentroStorico As String = "000164_BONUS_centroStorico"
        Public Const RELAZIONE_InterventoSerramenti As String = "000165_BONUS_interventoSerramenti"
        Public Const RELAZIONE_ImmobileStrumentale As String = "000166_BONUS_immStrumentale"
        Public Const RELAZIONE_Vincolato As String = "000178_Relazione_Vincolato"
        ''' <summary>
        ''' Prefix 000179 is also used by INV_DistribuzioneTabellare; the suffixes differ, so the
        ''' two values stay distinct.
        ''' </summary>
        Public Const RELAZIONE_Metanizzato As String = "000179_Relazione_Metanizzato"
        Public Const RELAZIONE_BONUS_verbale As String = "000204_BONUS_verbale"
        Public Const RELAZIONE_BONUS_reddito As String = "000205_BONUS_reddito"
        Public Const RELAZIONE_BONUS_sal As String = "000206_BONUS_sal"
        ''' <summary>
        ''' Name and value share no word here (ChkStazioneProvincia versus Dati_climatici_CENED).
        ''' 000210 is the highest six-digit prefix in the module, so a larger number collides with
        ''' none of the prefixes listed.
        ''' </summary>
        Public Const RELAZIONE_ChkStazioneProvincia As String = "000210_Dati_climatici_CENED"
        ''' <summary>
        ''' IMPIANTI_Area, IMPIANTI_Volume and IMPIANTI_PotenzaLocali all use prefix 000019, with
        ''' ZONE_ keys placed between them. Their suffixes area, volume and potenza keep the three
        ''' values distinct.
        ''' </summary>
        Public Const IMPIANTI_Area As String = "000019_Impianti_area"
        Public Const IMPIANTI_Volume As String = "000019_Impianti_volume"
        ''' <summary>
        ''' The ZONE_ keys start here at 000017, but the block also holds values numbered as high as
        ''' 000203. The name group, not a number range, marks which area a key belongs to.
        ''' </summary>
        Public Const ZONE_VentilazioneSuggerisci As String = "000017_Zone_ventilazionesuggerisci"
        Public Const ZONE_VentilazioneMassima As String = "000018_Zone_ventilazionemassima"
        Public Const IMPIANTI_PotenzaLocali As String = "000019_Impianti_potenza"
        Public Const ZONE_UIcategoriacatastale As String = "000020_Zone_Uicategoriacatastale"
        Public Const ZONE_UIsubalterno As String = "000021_Zone_Uisubalterno"
        Public Const ZONE_UIpctHelpMillesimiUI As String = "000022_Zone_Uimillesimi"
        Public Const ZONE_UIPictureBoxInfissiFinestre As String = "000023_Zone_Uicaratteristiche"
        Public Const ZONE_UIPictureBoxEdificio As String = "000024_Zone_Uiedificio"
        Public Const ZONE_UIpctHelpMillesimiTrasporto As String = "000025_Zone_Uimillesimiascensore"
        ''' <summary>
        ''' Value suffixes do not always follow the control name: txtSupUtile_Zona holds
        ''' Zone_Suputile, and on the next line txtVNetto_Zona holds Zone_Volumenetto.
        ''' </summary>
        Public Const ZONE_txtSupUtile_Zona As String = "000026_Zone_Suputile"
        Public Const ZONE_txtVNetto_Zona As String = "000027_Zone_Volumenetto"
        Public Const ZONE_cmbNPiani_11300 As String = "000028_Zone_capacitanpiani"
        Public Const ZONE_RicavaDimensioniGrafica As String = "000029_Zone_ricavagrafico"
        ''' <summary>
        ''' The lines from here through ZONE_tipContemporaneita use the unbroken run 000030 to
        ''' 000044: fifteen constants for fifteen numbers.
        ''' </summary>
        Public Const ZONE_WarningBoxACS As String = "000030_Zone_ACS"
        Public Const ZONE_pctDatiGeoLocale As String = "000031_Zone_LocaliGeometria"
        Public Const ZONE_pctImponiPortate As String = "000032_Zone_LocaliPortate"
        Public Const ZONE_pctPDF_Illuminazione As String = "000033_Zone_LocaliIlluminazione"
        ''' <summary>
        ''' The name (txtNMin) and the suffix (LocaliProgetto) share no word, so searching the
        ''' source for the name's text will not find this string.
        ''' </summary>
        Public Const ZONE_txtNMin As String = "000034_Zone_LocaliProgetto"
        Public Const ZONE_tipVentMeccanica As String = "000035_Zone_LocaliProgettoMeccanica"
        Public Const ZONE_tipInfiltrazione As String = "000036_Zone_LocaliProgettoInfiltrazione"
        Public Const ZONE_tipRipresa As String = "000037_Zone_ProgettoRipresa"
        Public Const ZONE_txtVentAux As String = "000038_Zone_PotenzaVentilatori"
        Public Const ZONE_tipCened2 As String = "000039_Zone_LocaliIlluminazioneCened"
        Public Const ZONE_tipIllAnalitico As String = "000040_Zone_LocaliEstivoIlluminazione"
        Public Const ZONE_tipMaccAnalitico As String = "000041_Zone_LocaliEstivoMacchine"
        Public Const ZONE_tipBF As String = "000042_Zone_LocaliEstivoBF"
        Public Const ZONE_tipOccupazioneBreve As String = "000043_Zone_LocaliEstivoOccupazione"
        Public Const ZONE_tipContemporaneita As String = "000044_Zone_LocaliEstivoContemporaneita"
        Public Const ZONE_tipBlower As String = "000107_Zone_blowertest"
        ''' <summary>
        ''' The value's section word is IG_, while the constant belongs to the ZONE_ group. Prefix
        ''' 000111 is shared with UTA_EfficienzaUM.
        ''' </summary>
        Public Const ZONE_tipLocaleControsoffitto As String = "000111_IG_Locale_Controsoffitto"
        Public Const ZONE_ventilazionecontrollata As String = "000117_Zona_VmcPercentuale"
        Public Const ZONE_portateMinime As String = "000130_Zone_portateMinime"
        Public Const ZONE_Classificazione As String = "000136_Zone_Classificazione"
        ''' <summary>
        ''' The _RL ending appears only in the value, not in the constant name; UTA_TipoUM follows
        ''' the same pattern.
        ''' </summary>
        Public Const ZONE_UISezUrbana As String = "000138_Zone_SezUrbana_RL"
        Public Const ZONE_ClasseSchermatura As String = "000141_Zone_ClasseSchermatura"
        Public Const ZONE_TipoCostruzione As String = "000142_Zone_TipoCostruzione"
        Public Const ZONE_MassaEdificio As String = "000143_Zone_MassaEdificio"
        Public Const ZONE_n50 As String = "000144_Zone_n50"
        Public Const ZONE_Epsilon As String = "000145_Zone_FattoreCorrezioneAltezzaLocale"
        Public Const ZONE_NumeroPersone As String = "000146_Zone_NumeroPersone"
        Public Const ZONE_IlluminazioneAssente As String = "000147_Zone_IlluminazioneNaturale"
        Public Const ZONE_DensitaSorgentiLuminose As String = "000148_Zone_DensitaSorgentiLuminose"
        Public Const ZONE_DensitaMacchineElettriche As String = "000149_Zone_DensitaMacchineElettriche"
        Public Const ZONE_Illuminazione_FattoreAssenza As String = "000158_Zone_Illuminazione_FattoreAssenza"
        Public Const ZONE_Illuminazione_LivelloIlluminamento As String = "000159_Zone_Illuminazione_LivelloIlluminamento"
        Public Const ZONE_Illuminazione_TipoVetro As String = "000160_Zone_Illuminazione_TipoVetro"
        Public Const ZONE_Illuminazione_SistemaControllo As String = "000161_Zone_Illuminazione_SistemaControllo"
        Public Const ZONE_Illuminazione_EnergiaParassita As String = "000162_Zone_Illuminazione_EnergiaParassita"
        Public Const ZONE_UIsoggIRPEF As String = "000174_Zone_IRPEF"
        Public Const ZONE_UIsuperbonus As String = "000175_Zone_UnitaSuperbonus"
        Public Const ZONE_UIpertinenze As String = "000176_Zone_Pertinenze"
        Public Const ZONE_UIBeneStrumentale As String = "000177_Zone_Strumentale"
        ''' <summary>
        ''' 000183 is used again by VERIFICHE_TrasmittanzaMedia, so a key is unique only as a full
        ''' string.
        ''' </summary>
        Public Const ZONE_CopiaSchedule As String = "000183_Zone_CopiaSchedule"
        ''' <summary>
        ''' Unlike its neighbours, this value has no Zone_ section word. It is distinct from
        ''' ZONE_n50 (000144) even though both end in n50.
        ''' </summary>
        Public Const ZONE_VMCn50 As String = "000203_n50"
        ''' <summary>
        ''' The two CONTABILIZZAZIONE_ keys are far apart in number (000045 and 000105), and the
        ''' second value shortens the section word to Cont.
        ''' </summary>
        Public Const CONTABILIZZAZIONE_Termoregolazione As String = "000045_Contabilizzazione_TermoregolazionePerdite"
        Public Const CONTABILIZZAZIONE_TipoAppartamento As String = "000105_Cont_Condominio_Ambienti"
        Public Const INVOLUCRO_Beta As String = "000046_Involucro_Beta"
        Public Const INVOLUCRO_Gamma As String = "000047_Involucro_Gamma"
        Public Const INVOLUCRO_AltezzaAuto As String = "000048_Involucro_AltezzaAutomatica"
        ''' <summary>
        ''' This key and the next two share prefix 000049 (AltezzaHP, LocaleUsoRegolare,
        ''' LocaleSoppalco), while INVOLUCRO_AltezzaAuto above holds 000048.
        ''' </summary>
        Public Const INVOLUCRO_AltezzaHP As String = "000049_Involucro_AltezzaPartenza"
        Public Const INVOLUCRO_LocaleUsoRegolare As String = "000049_Involucro_LocaleUsoRegolare"
        Public Const INVOLUCRO_LocaleSoppalco As String = "000049_Involucro_LocaleSoppalco"
        ''' <summary>
        ''' The constant name starts with IG_, but it sits among the INVOLUCRO_ keys and its value
        ''' uses the section word Involucro.
        ''' </summary>
        Public Const IG_IMPORTAZIONE_SFONDO_DWGDXF As String = "000106_Involucro_importaDWG"
        ''' <summary>
        ''' Prefix 000050 is also used by STRUTTURE_TipoSerramento a few lines below; the suffixes
        ''' differ.
        ''' </summary>
        Public Const INVOLUCRO_PosizioneVerticalePonte As String = "000050_Involucro_PosizioneVerticalePonte"
        Public Const INVOLUCRO_importaExcel As String = "000168_ImportaDispersioniXls"
        Public Const INVOLUCRO_WizardPT As String = "000157_WIZARD_ponti"
        Public Const CONFRONTA_WIZARD As String = "000171_Confronta_wizard"
        ''' <summary>
        ''' The STRUTTURE_ keys run in line order from 000050 through 000063, then jump to 000131
        ''' for TerrenoPerimetro.
        ''' </summary>
        Public Const STRUTTURE_TipoSerramento As String = "000050_Strutture_SerramentoSingolo"
        Public Const STRUTTURE_SerramentoInclinazione As String = "000051_Strutture_SerramentoInclinazione"
        Public Const STRUTTURE_SerramentoEmissivita As String = "000052_Strutture_SerramentoEmissivita"
        Public Const STRUTTURE_SerramentoFshut As String = "000053_Strutture_SerramentoFshut"
        Public Const STRUTTURE_TerrenoAreaPavimento As String = "000054_Strutture_TerrenoArea"
        Public Const STRUTTURE_TerrenoLarghezzaPerimetrale As String = "000055_Strutture_TerrenoLarghezzaPerimetrale"
        Public Const STRUTTURE_TerrenoAreaPerimetrale As String = "000056_Strutture_TerrenoAreaPerimetrale"
        Public Const STRUTTURE_TerrenoProfonditaFalda As String = "000057_Strutture_TerrenoProfonditaFalda"
        Public Const STRUTTURE_TerrenoLarghezzaIsolamento As String = "000058_Strutture_TerrenoLarghezzaIsolamento"
        Public Const STRUTTURE_TerrenoVelocitaVento As String = "000059_Strutture_TerrenoVelocitaVento"
        Public Const STRUTTURE_TerrenoEscludiLambda As String = "000060_Strutture_TerrenoEscludi"
        Public Const STRUTTURE_VerificaHprimoT As String = "000061_Strutture_VerificaHprimoT"
        Public Const STRUTTURE_VerificaAutomatica As String = "000062_Strutture_SottoporreVerifica"
        ''' <summary>
        ''' 000063 is shared with INV_Terminale two lines below. Unlike the mixed-case names around
        ''' it, this name is all uppercase, but its value has the usual shape.
        ''' </summary>
        Public Const STRUTTURE_PERCAREAAPRIBILE As String = "000063_Strutture_PercAreaApribile"
        Public Const STRUTTURE_TerrenoPerimetro As String = "000131_Strutture_TerrenoPerimetro"
        ''' <summary>
        ''' The INV_ keys run 000063 to 000074 in line order, then continue with 000077, 000134,
        ''' 000155, 000167, 000172 and 000179, so the block is grouped by area rather than by
        ''' number.
        ''' </summary>
        Public Const INV_Terminale As String = "000063_ClimaInv_Terminaleuno"
        Public Const INV_CorrezioneRadiatori As String = "000064_ClimaInv_Radiatori"
        Public Const INV_StrutturePannelli As String = "000065_ClimaInv_Pannelliradianti"
        Public Const INV_PortateVentilazione As String = "000066_ClimaInv_Sistemaaria"
        Public Const INV_Applicatutte As String = "000067_ClimaInv_Applicatutte"
        Public Const INV_SI As String = "000068_ClimaInv_Sistemaimpiantistico"
        Public Const INV_CodiceSI As String = "000069_ClimaInv_CodiceSI"
        Public Const INV_DistribuzioneIdroAnalitica As String = "000070_ClimaInv_DistribuzioneIdroAnalitica"
        Public Const INV_Opzioni As String = "000071_ClimaInv_Opzioni"
        Public Const INV_AnaliticaDettagliato As String = "000072_ClimaInv_DistribuzioneTabAnalitica"
        Public Const INV_MistoAriaAcqua As String = "000073_ClimaInv_DistribuzioneAriamisto"
        Public Const INV_DistribuzioneAriaSemplificato As String = "000074_ClimaInv_DistribuzioneAriaSemplificato"
        Public Const INV_Attivasistema As String = "000077_ClimaInv_Attivasistema"
        Public Const INV_TipoRegolazione As String = "000134_ClimaInv_TipoRegolazione"
        Public Const INV_TerminaliFunzionamento As String = "000155_ClimaInv_TerminaliFunzionamento"
        Public Const INV_TerminaliPotenza As String = "000167_ClimaInv_PotenzaTerminali"
        Public Const INV_RipartizioneCened As String = "000172_Clima_ripartizioneCened"
        Public Const INV_DistribuzioneTabellare As String = "000179_ClimaInv_DistribuzioneTab"
        Public Const IMPIANTO_Wizard As String = "000169_WIZARD_Impianto"
        Public Const IMPIANTO_Bivalenti As String = "000208_Ottimizzazione_bivalenti"
        ''' <summary>
        ''' The EST_ keys mirror INV_ ones by name (PortateVentilazione, TipoRegolazione,
        ''' TerminaliFunzionamento) but have their own prefixes 000132, 000135 and 000156, so the
        ''' two sides never resolve to the same key.
        ''' </summary>
        Public Const EST_PortateVentilazione As String = "000132_ClimaEst_Sistemaaria"
        Public Const EST_TipoRegolazione As String = "000135_ClimaEst_TipoRegolazione"
        Public Const EST_TerminaliFunzionamento As String = "000156_ClimaEst_TerminaliFunzionamento"
        ''' <summary>
        ''' The ACS_ numbers form two separate pairs, 000075 to 000076 and 000150 to 000151.
        ''' </summary>
        Public Const ACS_DistribuzioneEta As String = "000075_ACS_DistribuzioneEta"
        Public Const ACS_DistribuzioneRecupero As String = "000076_ACS_DistribuzioneRecupero"
        Public Const ACS_regolazioneClimatica As String = "000150_ACS_regolazioneClimatica"
        Public Const ACS_TempAcquaTubazioni As String = "000151_ACS_TempAcquaTubazioni"
        ''' <summary>
        ''' The GENERATORI_ keys from here to GENERATORI_CollegamentoCentrale form the unbroken run
        ''' 000078 to 000104: twenty-seven constants in line order.
        ''' </summary>
        Public Const GENERATORI_ContemporaneoAlternato As String = "000078_Generatori_ContemporaneoAlternato"
        Public Const GENERATORI_RiportacaratteristicheAPE As String = "000079_Generatori_RiportacaratteristicheAPE"
        Public Const GENERATORI_MetododicalcoloCaldaia As String = "000080_Generatori_MetododicalcoloCaldaia"
        Public Const GENERATORI_TipoCombustibili As String = "000081_Generatori_Combustibili"
        Public Const GENERATORI_ArchivioGeneratori As String = "000082_Generatori_Importaarchivio"
        Public Const GENERATORI_ScaldaAcqua As String = "000083_Generatori_ScaldaAcqua"
        Public Const GENERATORI_PDCTmedia As String = "000084_Generatori_PDCTmedia"
        Public Const GENERATORI_PDCcaricominimo As String = "000085_Generatori_PDCcaricominimo"
        Public Const GENERATORI_PDCpozzocaldo As String = "000086_Generatori_PDCpozzocaldo"
        Public Const GENERATORI_PDCsorgentefredda As String = "000087_Generatori_PDCsorgentefredda"
        Public Const GENERATORI_PDCpotenzautileACS As String = "000088_Generatori_PDCpotenzautileACS"
        Public Const GENERATORI_PDCausiliari As String = "000089_Generatori_PDCausiliari"
        Public Const GENERATORI_PDCtol As String = "000090_Generatori_PDCtol"
        Public Const GENERATORI_PDCtetacutoff As String = "000091_Generatori_PDCtetacutoff"
        Public Const GENERATORI_PDCsorgentefreddaRaff As String = "000092_Generatori_PDCsorgentefreddaRaff"
        Public Const GENERATORI_PDCpozzocaldoRaff As String = "000093_Generatori_PDCpozzocaldoRaff"
        Public Const GENERATORI_PDCRaff_velocitaventilatore As String = "000094_Generatori_PDCRaff_velocitaventilatore"
        Public Const GENERATORI_PDCRaff_Lunghezzatubo As String = "000095_Generatori_PDCRaff_Lunghezzatubo"
        Public Const GENERATORI_PDCRaff_Sezioneinternacanalizzata As String = "000096_Generatori_PDCRaff_Sezioneinternacanalizzata"
        Public Const GENERATORI_PDCRaff_Sezioneesternacanalizzata As String = "000097_Generatori_PDCRaff_Sezioneesternacanalizzata"
        Public Const GENERATORI_PDCRaff_Portataacqua As String = "000098_Generatori_PDCRaff_Portataacqua"
        Public Const GENERATORI_PDCRaff_Fattoresporcamento As String = "000099_Generatori_PDCRaff_Fattoresporcamento"
        Public Const GENERATORI_PDCRaff_Valvolapressostatica As String = "000100_Generatori_PDCRaff_Valvolapressostatica"
        Public Const GENERATORI_PDCRaff_acquaevaporatore As String = "000101_Generatori_PDCRaff_acquaevaporatore"
        Public Const GENERATORI_PDCRaff_funzionamento As String = "000102_Generatori_PDCRaff_funzionamento"
        Public Const GENERATORI_PDCRaff_TemperaturaEsterna As String = "000103_Generatori_PDCRaff_TemperaturaEsterna"
        Public Const GENERATORI_CollegamentoCentrale As String = "000104_Generatori_CollegamentoCentrale"
        ''' <summary>
        ''' UTA_EfficienzaUM shares 000111 with ZONE_tipLocaleControsoffitto. The later UTA_TipoUM
        ''' value uses the section word Generatori_ instead of Uta_.
        ''' </summary>
        Public Const UTA_EfficienzaUM As String = "000111_Uta_EfficienzaUM"
        Public Const GENERATORI_PDCtipoTerreno As String = "000112_PDC_Terreno"
        ''' <summary>
        ''' The three ACU_ keys take the consecutive prefixes 000127 to 000129.
        ''' </summary>
        Public Const ACU_rigidita As String = "000127_ACU_rigidita"
        Public Const ACU_parametro_a As String = "000128_ACU_a"
        Public Const ACU_parametro_X As String = "000129_ACU_x"
        ''' <summary>
        ''' This key pairs by name with GENERATORI_PDCtetacutoff (000091), yet it is numbered 000133
        ''' and placed after the ACU_ keys.
        ''' </summary>
        Public Const GENERATORI_PDCtetacutoffMax As String = "000133_Generatori_PDCtetacutoffMax"
        Public Const UTA_TipoUM As String = "000137_Generatori_UTA_umidificazione_RL"
        Public Const GENERATORI_Bivalenti As String = "000209_Generatori_bivalenti"
        ''' <summary>
        ''' The UCREDIL_ keys use 000108 to 000110, and then 000207 for the naevlarix entry.
        ''' </summary>
        Public Const UCREDIL_APE_abilitazione As String = "000108_Ucredil_APE"
        Public Const UCREDIL_APE_cened As String = "000109_Ucredil_CENED"
        Public Const UCREDIL_DETTAGLI_salvataggio As String = "000110_Ucredil_Dettagli"
        Public Const UCREDIL_APE_naevlarix As String = "000207_Ucredil_naevlarix"
        ''' <summary>
        ''' The TRASPORTO_ constants hold values with the section word Asc, another case where the
        ''' name group and the value text differ.
        ''' </summary>
        Public Const TRASPORTO_EnergiaInverter As String = "000113_Asc_EnergiaInverter"
        Public Const TRASPORTO_CorsaMax As String = "000114_Asc_CorsaMax"
        ''' <summary>
        ''' These two are listed out of numeric order: the 000116 key comes before the 000115 one.
        ''' </summary>
        Public Const INAIL_SelezioneGeneratori As String = "000116_Inail_SpecificaGeneratore"
        Public Const INAIL_TipoVasoEspansione As String = "000115_Inail_TipoVasoEspansione"
        Public Const BACS_Tutorial As String = "000173_BACS"
        ''' <summary>
        ''' The three CONFRONTA_ProgettoAvanzato keys use the consecutive prefixes 000180 to 000182
        ''' and the section word Interventi, while CONFRONTA_WIZARD above uses 000171 and Confronta.
        ''' </summary>
        Public Const CONFRONTA_ProgettoAvanzato As String = "000180_Interventi_progetto"
        Public Const CONFRONTA_ProgettoAvanzatoNuovo As String = "000181_Interventi_nuovo"
        Public Const CONFRONTA_ProgettoAvanzatoRaccolta As String = "000182_Interventi_raccolta"
        ''' <summary>
        ''' The VERIFICHE_ keys from here to VERIFICHE_Emilia use the consecutive prefixes 000183 to
        ''' 000202: twenty constants for twenty numbers. The first of these numbers is also the
        ''' prefix of ZONE_CopiaSchedule.
        ''' </summary>
        Public Const VERIFICHE_TrasmittanzaMedia As String = "000183_verifica_umedia"
        Public Const VERIFICHE_MuffaPonti As String = "000184_verifica_muffaFem"
        Public Const VERIFICHE_HprimoT As String = "000185_verifica_HprimoT"
        Public Const VERIFICHE_Generatori As String = "000186_verifica_generatori"
        Public Const VERIFICHE_Rendimenti As String = "000187_verifica_rendimenti"
        Public Const VERIFICHE_Dlgs199 As String = "000188_verifica_Dlgs199"
        Public Const VERIFICHE_Dlgs28 As String = "000189_verifica_Dlgs28"
        Public Const VERIFICHE_gglsh As String = "000190_verifica_gglsh"
        Public Const VERIFICHE_Condensa As String = "000191_verifica_condensa"
        Public Const VERIFICHE_yie As String = "000192_verifica_yie"
        Public Const VERIFICHE_TrasmittanzaDivisori As String = "000193_verifica_Udivisori"
        Public Const VERIFICHE_asolest As String = "000194_verifica_asolest"
        Public Const VERIFICHE_EP As String = "000195_verifica_indici "
        Public Const VERIFICHE_Eta As String = "000196_verifica_efficienze"
        Public Const VERIFICHE_TrasmittanzaDetrazioni As String = "000197_verifica_udetrazioni"
        Public Const VERIFICHE_AreaSerramenti As String = "000198_verifica_areaSerramenti"
        Public Const VERIFICHE_Piemonte As String = "000199_verifica_piemonte"
        Public Const VERIFICHE_Milano As String = "000200_verifica_milano"
        Public Const VERIFICHE_Trento As String = "000201_verifica_trento"
        Public Const VERIFICHE_Emilia As String = "000202_verifica_emilia"
        ''' <summary>
        ''' These two keys use a four-digit prefix. In "0006_antincendio_m" the underscore sits at
        ''' index 4, not 6, so the prefix width is not fixed across the module. Also, "0006_" and
        ''' the "000006_" of RELAZIONE_cmbMotivazioneRilascio are different strings.
        ''' </summary>
        Public Const Antincendio_m As String = "0006_antincendio_m"
        Public Const Antincendio_psi As String = "0007_antincendio_psi"
    End Module
End Namespace

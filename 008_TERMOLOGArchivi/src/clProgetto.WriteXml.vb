' Serializes the project's state into an XmlWriter as a long, mostly flat sequence of child
' elements in a fixed order. Numbers and flags are formatted with Str, dates with
' DateTime.ToBinary, and strings are written as they stand. Nested members (InterventiProgetto,
' AnteOperam, Dati_Aggiuntivi_Edificio, BACS, Revisioni, FattoriConversione_Legge90, Wizard) call
' their own WriteXml on the same writer, so their elements land inline at that point in the
' sequence. Collections get a wrapper element only when they are non-empty, and several scalar
' elements are written only under a flag or a non-zero value, so an element's absence carries
' meaning too.
Imports TERMOLOG.Archivi.ProgettoRiscaldamento
Imports TERMOLOG.Archivi.ProgettoRaffrescamento
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Cat

Partial Public Class clProgetto

    ''' <summary>
    ''' Writes only child content: no start or end element for the project itself is emitted here,
    ''' so the caller must already have opened the enclosing element and must close it afterwards.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        ' With Resume Next, any statement that throws is skipped and execution carries on with the
        ' next one, so the output can lack individual elements and must not be assumed complete.
        On Error Resume Next

        ' Str always uses "." as the decimal separator and puts a leading space before
        ' non-negative numbers, so Str(5) gives " 5"; whatever parses these elements has to
        ' tolerate that space.
        writer.WriteElementString("Decreto", Str(Me.Decreto))
        writer.WriteElementString("RegistrateInfoBase_Impianto", Str(Me.RegistrateInfoBase_Impianto))
        ' String members are passed straight through, while values written without Str are
        ' converted implicitly, which for numeric types follows the current culture rather than
        ' Str's fixed format.
        writer.WriteElementString("GUIDultimoEIcalcolato", Me.GUIDultimoEIcalcolato)

        writer.WriteElementString("SoloCERTIFICAZIONE", Str(Me.SoloCERTIFICAZIONE))
        writer.WriteElementString("SoloBonusFiscali", Str(Me.SoloBonusFiscali))
        writer.WriteElementString("SoloProgettoPDC", Str(Me.SoloProgettoPDC))

        ' UIBonusFiscali and NrUIBonusFiscali are written without Str, so they depend on implicit
        ' conversion to String.
        writer.WriteElementString("UIBonusFiscali", Me.UIBonusFiscali)
        writer.WriteElementString("NrUIBonusFiscali", Me.NrUIBonusFiscali)
        writer.WriteElementString("EdificioInZonaCompletamento", Str(Me.EdificioInZonaCompletamento))

        writer.WriteElementString("EdificioStrumentale", Str(Me.EdificioStrumentale))

        writer.WriteElementString("EdificioVincolato", Str(Me.EdificioVincolato))

        writer.WriteElementString("AreaNonMetanizzata", Str(Me.AreaNonMetanizzata))

        ' Both autosave values are converted implicitly; the element name AutoSaveSURete differs
        ' from its source property AutoSaveSuReteAvvisato, so a search by one name will not find
        ' the other.
        writer.WriteElementString("AutoSaveON", Me.AutoSaveON)
        writer.WriteElementString("AutoSaveSURete", Me.AutoSaveSuReteAvvisato)

        writer.WriteElementString("SuperBonus_Autorizzazione", Me.SuperBonus_Autorizzazione)

        writer.WriteElementString("InterventoSuTuttiSerramenti", Str(Me.InterventoSuTuttiSerramenti))

        writer.WriteElementString("SoggettoIRPEF", Str(Me.SoggettoIRPEF))

        ' The SuperBonus flag written here also decides, further down, whether AnteOperam and
        ' Dati_Aggiuntivi_Edificio are serialized.
        writer.WriteElementString("SuperBonus", Me.SuperBonus)
        writer.WriteElementString("SuperBonusT", Me.SuperBonus_Tipo)
        writer.WriteElementString("SuperBonusG", Me.SuperBonus_GUID_Scenario)

        ' The element names are shortened here (ContributoR, ContributoE, SupAdE), so the stored
        ' tag does not match the property name.
        writer.WriteElementString("ContributoR", Str(Me.ContributoRicostruzioneRichiesto))
        writer.WriteElementString("ContributoE", Str(Me.ContributoRicostruzioneErogato))

        writer.WriteElementString("SupAdE", Str(Me.SupOsservatorioAdE))

        ' The tag TipoCalcoloGeneratore holds MetodoDiCalcolo; the tag name does not repeat the
        ' property name.
        writer.WriteElementString("TipoCalcoloGeneratore", Str(Me.MetodoDiCalcolo))
        writer.WriteElementString("Comune", Me.Comune)

        ' Short tags like cc, tr, sihc, siwc and sicc are the stored names for these members and
        ' must stay exactly as they are to keep files compatible.
        writer.WriteElementString("cc", Me.CodiceCliente)
        writer.WriteElementString("tr", Me.Trial)
        writer.WriteElementString("sihc", Me.SistemiH_Compressi)
        writer.WriteElementString("siwc", Me.SistemiW_Compressi)
        writer.WriteElementString("sicc", Me.SistemiC_Compressi)

        ' NomeFileOrigine is read without Me but resolves to the same instance.
        writer.WriteElementString("FileOrigine", NomeFileOrigine)

        ' The favourites block is skipped entirely when the list is Nothing or empty; otherwise
        ' the count goes first, then one f element per entry in list order, e.g. two entries give
        ' n=2 followed by two f elements.
        If Me.DocPreferiti IsNot Nothing AndAlso Me.DocPreferiti.Count > 0 Then
            writer.WriteStartElement("filePreferiti")
            writer.WriteElementString("n", Me.DocPreferiti.Count.ToString)
            For i As Integer = 0 To Me.DocPreferiti.Count - 1
                writer.WriteElementString("f", Me.DocPreferiti(i))
            Next i
            writer.WriteEndElement()
        End If

        ' InterventiProgetto is written only when SuperBonusProgettista is set, and with no
        ' wrapper of its own added here, so its elements sit directly among the project's
        ' elements.
        If Me.SuperBonusProgettista Then Me.InterventiProgetto.WriteXml(writer)

        ' AnteOperam and Dati_Aggiuntivi_Edificio are both gated on SuperBonus, so neither appears
        ' when that flag is off.
        If Me.SuperBonus Then Me.AnteOperam.WriteXml(writer)
        If Me.SuperBonus Then Me.Dati_Aggiuntivi_Edificio.WriteXml(writer)

        writer.WriteElementString("ConcEdil", Me.ConcEdil)
        writer.WriteElementString("VarianteEdil", Me.VarianteEdil)
        writer.WriteElementString("VersioneTermolog", Me.VersioneTermolog)

        writer.WriteElementString("Reddito", Str(SuperBonus_Reddito))
        writer.WriteElementString("Sal", Str(SuperBonus_AvanzamentoLavori))

        ' ToBinary yields a 64-bit value that encodes both the ticks and the DateTimeKind;
        ' DateTime.FromBinary restores the same date and Kind, which a plain ticks count would
        ' not.
        writer.WriteElementString("Verbale", Me.DataVerbale.ToBinary)

        writer.WriteElementString("MiTE", Str(CostiMiTE))
        ' DIA is passed without Me and without Str, so it relies on implicit conversion like the
        ' other unformatted members.
        writer.WriteElementString("DIA", DIA)

        ' The tag is just Data even though it holds DataDIA.
        writer.WriteElementString("Data", Me.DataDIA.ToBinary)

        writer.WriteElementString("DataConcEdil", Me.DataConcEdil.ToBinary)
        writer.WriteElementString("DataVarianteEdil", Me.DataVarianteEdil.ToBinary)

        writer.WriteElementString("AnnoCostruzione", Str(Me.AnnoCostruzione))
        writer.WriteElementString("AnnoCostruzione_Intervallo", Str(Me.AnnoCostruzione_Intervallo))

        ' Creation, modification, issue and expiry dates all use the same ToBinary encoding as the
        ' other dates.
        writer.WriteElementString("DataCreazione", Me.DataCreazione.ToBinary)
        writer.WriteElementString("DataUltimaModifica", Me.DataUltimaModifica.ToBinary)
        writer.WriteElementString("DataRilascioCertificato", Me.DataRilascioCertificato.ToBinary)
        writer.WriteElementString("DataScadenzaCertificato", Me.DataScadenzaCertificato.ToBinary)

        writer.WriteElementString("NCertificato", Me.NCertificato)

        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("TipologiaCostruttiva", Me.TipologiaCostruttiva)

        writer.WriteElementString("Indirizzo", Me.Indirizzo)
        writer.WriteElementString("NCivico", Me.NCivico)
        writer.WriteElementString("IdRelazione", Str(Me.IdRelazione))

        ' Tipo holds TipoIntervento_Legge192, while TipoIntervento_Legge90 is written later under
        ' its own full name.
        writer.WriteElementString("Tipo", Str(Me.TipoIntervento_Legge192))
        writer.WriteElementString("MotivoRilascio", Str(Me.MotivoRilascio))
        writer.WriteElementString("MotivoRilascio_ALTRO", Me.MotivoRilascio_ALTRO)
        writer.WriteElementString("TipoCertificatore", Str(Me.TipoCertificatore))
        ' The tag annoLimiti311 stores annoDataDIA, so the tag and the property name differ.
        writer.WriteElementString("annoLimiti311", Str(Me.annoDataDIA))
        writer.WriteElementString("Limiti_Legge90", Me.Limiti_Legge90)
        writer.WriteElementString("PrimoLivello_Piemonte", Str(Me.PrimoLivello_Piemonte))
        writer.WriteElementString("Manutenzione_Piemonte", Str(Me.Manutenzione_Piemonte))
        writer.WriteElementString("Classificazione", Str(Me.Classificazione))

        ' The Radio tags store the boolAnalitico flags, and the permettoSoloCalcoloAnalitico tags
        ' that follow store the permettoSoloAnalitico flags; tags and property names differ in
        ' both groups.
        writer.WriteElementString("RadioCMAnalitico", Str(Me.boolAnalitico_CapacitaTermica))
        writer.WriteElementString("RadioZNRAnalitico", Str(Me.boolAnalitico_ZoneConfinanti))
        writer.WriteElementString("RadioStruVersoTerAnalitico", Str(Me.boolAnalitico_StruttureVersoTerreno))

        writer.WriteElementString("permettoSoloCalcoloAnalitico_11300_CM", Str(Me.permettoSoloAnalitico_CapacitaTermica))
        writer.WriteElementString("permettoSoloCalcoloAnalitico_11300_PT", Str(Me.permettoSoloAnalitico_PontiTermici))
        writer.WriteElementString("permettoSoloCalcoloAnalitico_11300_ZNR", Str(Me.permettoSoloAnalitico_ZoneConfinanti))
        writer.WriteElementString("permettoSoloCalcoloAnalitico_11300_StruVersoTer", Str(Me.permettoSoloAnalitico_StruttureVersoTerreno))

        writer.WriteElementString("EdificioInCentroStorico", Str(Me.EdificioInCentroStorico))
        writer.WriteElementString("EdificioPubblico", Str(Me.EdificioPubblico))
        writer.WriteElementString("EdificioUsoPubblico", Str(Me.EdificioUsoPubblico))
        writer.WriteElementString("EdificioEnergiaQuasiZero", Str(Me.EdificioEnergiaQuasiZero))

        ' Each person-role reference is written as a separate numeric ID through Str; the three
        ' further owner IDs come later, as IDProprietario2 to IDProprietario4.
        writer.WriteElementString("IDProprietario", Str(Me.IDProprietario))
        writer.WriteElementString("IDCommittente", Str(Me.IDCommittente))
        writer.WriteElementString("IDCostruttore", Str(Me.IDCostruttore))
        writer.WriteElementString("IDProgettistaArchitettonico", Str(Me.IDProgettistaArchitettonico))
        writer.WriteElementString("IDProgettistaImpiantiTermici", Str(Me.IDProgettistaImpiantiTermici))
        writer.WriteElementString("IDDirettoreLavoriIsolamentoEdificio", Str(Me.IDDirettoreLavoriIsolamentoEdificio))
        writer.WriteElementString("IDDirettoreLavoriImpiantiTermici", Str(Me.IDDirettoreLavoriImpiantiTermici))
        writer.WriteElementString("IDProgettistaStrutture", Str(Me.IDProgettistaStrutture))
        writer.WriteElementString("IDProgettistaIsolamentoTermico", Str(Me.IDProgettistaIsolamentoTermico))
        writer.WriteElementString("IDProgettistaSistemaRicambioAria", Str(Me.IDProgettistaSistemaRicambioAria))
        writer.WriteElementString("IDTecnicoCertificatore", Str(Me.IDTecnicoCertificatore))
        writer.WriteElementString("IDTerzoResponsabile", Str(Me.IDTerzoResponsabile))
        writer.WriteElementString("IDNotaio", Str(Me.IDNotaio))
        writer.WriteElementString("IDAmministratore", Str(Me.IDAmministratore))
        writer.WriteElementString("IDDirettoreLavoriIlluminazione", Str(Me.IDDirettoreLavoriIlluminazione))
        writer.WriteElementString("IDDirettoreLavoriSistemaRicambioAria", Str(Me.IDDirettoreLavoriSistemaRicambioAria))
        writer.WriteElementString("IDProgettistaIlluminazione", Str(Me.IDProgettistaIlluminazione))

        writer.WriteElementString("IdResponsabile", Str(Me.IdResponsabile))

        writer.WriteElementString("immagine", Me.Immagine)
        ' The chk tags and filofisso map to the L10_stampa print options and to FiloFisso, with
        ' names that differ from those properties.
        writer.WriteElementString("chkFattTipo1", Str(Me.L10_stampa_FattTipo1))
        writer.WriteElementString("chkFattTipo2", Str(Me.L10_stampa_FattTipo2))
        writer.WriteElementString("chkFattTipo3", Str(Me.L10_stampa_FattTipo3))
        writer.WriteElementString("filofisso", Str(Me.FiloFisso))
        writer.WriteElementString("chkRelEn_Isolamento", Str(Me.L10_stampa_Isolamento))
        writer.WriteElementString("chkRelEn_IsolamentoMostraVerificaU", Str(Me.L10_stampa_IsolamentoMostraVerificaU))
        writer.WriteElementString("chkRelEn_Strutture", Str(Me.L10_stampa_StruttureOpache))
        writer.WriteElementString("chkRelEn_OpacheStratigrafia", Str(Me.L10_stampa_OpacheStratigrafia))
        writer.WriteElementString("chkRelEn_OpacheVerificaTrasmittanza", Str(Me.L10_stampa_OpacheVerificaTrasmittanza))
        writer.WriteElementString("chkRelEn_OpacheVerificaTermoigrometrica", Str(Me.L10_stampa_OpacheVerificaTermoigrometrica))
        writer.WriteElementString("chkRelEn_OpacheVerificaInerziaTermica", Str(Me.L10_stampa_OpacheVerificaInerziaTermica))
        writer.WriteElementString("chkRelEn_Pavimenti", Str(Me.L10_stampa_PavimentiSuTerreno))
        writer.WriteElementString("chkRelEn_Finestre", Str(Me.L10_stampa_Finestre))
        writer.WriteElementString("chkRelEn_Vetri", Str(Me.L10_stampa_Vetri))
        writer.WriteElementString("chkRelEn_Ponti", Str(Me.L10_stampa_Ponti))
        writer.WriteElementString("chkRelEn_StruttureOpacheInt", Str(Me.L10_stampa_StruttureOpacheInt))
        writer.WriteElementString("chkRelEn_FinestreInt", Str(Me.L10_stampa_FinestreInt))
        writer.WriteElementString("chkRelEn_VetriInt", Str(Me.L10_stampa_VetriInt))
        ' This tag is spelled ChkPontiInt with a capital C, unlike its neighbours; because XML
        ' names are case-sensitive, the exact spelling is part of the format.
        writer.WriteElementString("ChkPontiInt", Str(Me.L10_stampa_PontiInt))
        writer.WriteElementString("chkRelEn_PavimentiSuTerrenoInt", Str(Me.L10_stampa_PavimentiSuTerrenoInt))
        writer.WriteElementString("L10_stampa_PontiFEM", Str(Me.L10_stampa_PontiFEM))
        writer.WriteElementString("L10_stampa_PontiFEMInt", Str(Me.L10_stampa_PontiFEMInt))
        writer.WriteElementString("codEdScolastico", Me.codiceEdificioScolastico)

        writer.WriteElementString("Intervento_Coinvolge_Impianto", Str(Me.boolIntervento_Coinvolge_Impianto))
        writer.WriteElementString("Ristrutturazione_Rilevante", Str(Me.boolRistrutturazione_Rilevante))
        writer.WriteElementString("Sostituzione_Generatore", Str(Me.boolSostituzione_Generatore))

        writer.WriteElementString("chkRelEn_Termico", Str(Me.L10_stampa_Termico))
        writer.WriteElementString("chkRelEn_Fotovoltaico", Str(Me.L10_stampa_Fotovoltaico))
        writer.WriteElementString("chkRelEn_DettagliIsolamentoDistribuzione", Str(Me.L10_stampa_DettagliIsolamentoDistribuzione))

        ' N1 to N8 are eight separate elements, one per L10_stampa_N property, in ascending order.
        writer.WriteElementString("N1", Str(Me.L10_stampa_N1))
        writer.WriteElementString("N2", Str(Me.L10_stampa_N2))
        writer.WriteElementString("N3", Str(Me.L10_stampa_N3))
        writer.WriteElementString("N4", Str(Me.L10_stampa_N4))
        writer.WriteElementString("N5", Str(Me.L10_stampa_N5))
        writer.WriteElementString("N6", Str(Me.L10_stampa_N6))
        writer.WriteElementString("N7", Str(Me.L10_stampa_N7))
        writer.WriteElementString("N8", Str(Me.L10_stampa_N8))

        writer.WriteElementString("Testo_DEROGHE", Me.L10_stampa_Testo_DEROGHE)
        writer.WriteElementString("Testo_VALUTENRINN", Me.L10_stampa_Testo_VALUTENRINN)

        ' The _H and _C tags store the winter and summer calculation switches respectively.
        writer.WriteElementString("EseguiCalcoloProgetto_H", Str(Me.EseguiCalcoloProgetto_Invernale))
        writer.WriteElementString("EseguiCalcoloProgetto_C", Str(Me.EseguiCalcoloProgetto_Estivo))

        ' The summer-load settings are written under tags that differ from their CarichiEstivi
        ' property names, e.g. Albedo for CarichiEstivi_Albedo.
        writer.WriteElementString("Albedo", Str(Me.CarichiEstivi_Albedo))
        writer.WriteElementString("OreFunzionamentoRaffrescamento", Str(Me.CarichiEstivi_hFunz))
        writer.WriteElementString("NMese_CarichiEstivi", Str(Me.CarichiEstivi_mese))
        writer.WriteElementString("OraFunzionamento_Inizio_Estivo", Str(Me.CarichiEstivi_hStart))
        writer.WriteElementString("OraFunzionamento_Fine_Estivo", Str(Me.CarichiEstivi_hEnd))
        writer.WriteElementString("ImpostaCondizioniContorno_CarichiEstivi", Str(Me.CarichiEstivi_ImpostaCC))
        writer.WriteElementString("TemperaturaImposta_CarichiEstivi", Str(Me.CarichiEstivi_Temp))
        writer.WriteElementString("UmiditaImposta_CarichiEstivi", Str(Me.CarichiEstivi_fiUmi))

        writer.WriteElementString("Utilizza_DatiClimatici_10349_2013", Str(Me.Utilizza_DatiClimatici_10349_2013))

        ' All twelve monthly values reuse the same tag Albedo_Mensile, so the month is known only
        ' from position: the first element is index 0 and the twelfth is index 11.
        For kam As Integer = 0 To 11
            writer.WriteElementString("Albedo_Mensile", Str(Me.Albedo_Mensile(kam)))
        Next

        writer.WriteElementString("InfoAggiuntive_Attestato", Me.InfoAggiuntive_Attestato)
        writer.WriteElementString("Note_Attestato", Me.Note_Attestato)

        writer.WriteElementString("Dichiarazione_Indipendenza", Me.Dichiarazione_Indipendenza)
        writer.WriteElementString("Provenienza_Responsabilita", Me.Provenienza_Responsabilita)

        ' The project's GUID is written as a plain string element.
        writer.WriteElementString("GUID", Me.GUID)

        ' Each system that the building lacks is recorded as its own flag, with one element per
        ' service.
        writer.WriteElementString("MetodoDiCalcolo_2013", Str(Me.MetodoDiCalcolo_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_RISC_2013", Str(Me.EdificioNonDotatoDiImpianto_RISC_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_ACS_2013", Str(Me.EdificioNonDotatoDiImpianto_ACS_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_RAFF_2013", Str(Me.EdificioNonDotatoDiImpianto_RAFF_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_VENT_2013", Str(Me.EdificioNonDotatoDiImpianto_VENT_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_ILL_2013", Str(Me.EdificioNonDotatoDiImpianto_ILL_2013))
        writer.WriteElementString("EdificioNonDotatoDiImpianto_TRA_2013", Str(Me.EdificioNonDotatoDiImpianto_TRA_2013))
        writer.WriteElementString("EdificioNonDotatoDiSistemi_BACS", Str(Me.EdificioNonDotatoDiSistemi_BACS))

        writer.WriteElementString("AmbientiIlluminazioneCoincidonoH_2013", Str(Me.AmbientiIlluminazioneCoincidonoH_2013))

        writer.WriteElementString("IDProprietario2", Str(Me.IDProprietario2))
        writer.WriteElementString("IDProprietario3", Str(Me.IDProprietario3))
        writer.WriteElementString("IDProprietario4", Str(Me.IDProprietario4))

        writer.WriteElementString("Ill_SistemaAccensione", Str(Me.Ill_SistemaAccensione))

        writer.WriteElementString("Ill_boolValutaIlluminazioneEsterna", Str(Me.Ill_boolValutaIlluminazioneEsterna))
        writer.WriteElementString("Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna", Str(Me.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna))
        writer.WriteElementString("Ill_PotenzaApparecchi_IlluminazioneEsterna", Str(Me.Ill_PotenzaApparecchi_IlluminazioneEsterna))

        writer.WriteElementString("Ill_boolEdificioFacciataVetrataADoppiaPelle", Str(Me.Ill_boolEdificioFacciataVetrataADoppiaPelle))
        writer.WriteElementString("Ill_FattoreTrasmissioneLuminosa", Str(Me.Ill_FattoreTrasmissioneLuminosa))
        writer.WriteElementString("Ill_FattoreTelaio", Str(Me.Ill_FattoreTelaio))

        ' Installation years and registry codes are passed without Str and converted implicitly.
        writer.WriteElementString("Ill_AnnoInstallazione", Me.Ill_AnnoInstallazione)
        writer.WriteElementString("Ill_CodiceCatasto", Me.Ill_CodiceCatasto)

        writer.WriteElementString("Vent_AnnoInstallazione", Me.Vent_AnnoInstallazione)
        writer.WriteElementString("Vent_CodiceCatasto", Me.Vent_CodiceCatasto)

        ' BACS writes its own elements inline with no wrapper added here, unlike the FER plants
        ' below.
        Me.BACS.WriteXml(writer)

        ' Each renewable plant is wrapped in a FER element by this loop, and the plant's WriteXml
        ' fills in only its content; the whole ImpiantiFER block is omitted when the collection is
        ' empty.
        If Me.ImpiantiFER.Count > 0 Then
            writer.WriteStartElement("ImpiantiFER")
            For Each FER As Progetto.clImpiantoFER In Me.ImpiantiFER
                writer.WriteStartElement("FER")
                FER.WriteXml(writer)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If

        ' Revisioni serializes itself inline at this point in the sequence.
        Me.Revisioni.WriteXml(writer)

        writer.WriteElementString("TipoIntervento_Legge90", Str(Me.TipoIntervento_Legge90))

        ' The tags Ill_K2 and Ill_K3 store the user-entered values Ill_K2_Utente and
        ' Ill_K3_Utente.
        writer.WriteElementString("Ill_K2", Str(Me.Ill_K2_Utente))
        writer.WriteElementString("Ill_K3", Str(Me.Ill_K3_Utente))

        ' Latitude is stored under the tag CoordinateGIS with no suffix, and longitude under
        ' CoordinateGIS_Lon.
        writer.WriteElementString("CoordinateGIS", Me.CoordinateGISLat)
        writer.WriteElementString("CoordinateGIS_Lon", Me.CoordinateGISLon)

        ' The flag is always written, but the three plant-apportioning settings only when it is
        ' off; when it is on they are absent from the output. The condition reads the backing
        ' field _RipartizioneSuCentrale, while the element is taken from the property.
        writer.WriteElementString("RipartizioneSuCentrale", Str(Me.RipartizioneSuCentrale))
        If Not Me._RipartizioneSuCentrale Then
            writer.WriteElementString("boolRipartisciImpianto", Str(Me.boolRipartisciImpianto))
            writer.WriteElementString("TipoRipartizioneImpianto", Str(Me.TipoRipartizioneImpianto))
            writer.WriteElementString("ValoreRipartizioneImpianto", Str(Me.ValoreRipartizioneImpianto))
        End If

        writer.WriteElementString("NomeProgetto", Me.NomeProgetto)

        ' FattoriConversione_Legge90 writes its own elements inline.
        Me.FattoriConversione_Legge90.WriteXml(writer)

        ' Each APE classification comes as a pair: a numeric code through Str and a free-text
        ' ALTRO string.
        writer.WriteElementString("Copertura_APE_Legge90", Str(Me.Copertura_APE_Legge90))
        writer.WriteElementString("Copertura_ALTRO_APE_Legge90", Me.Copertura_ALTRO_APE_Legge90)

        writer.WriteElementString("Struttura_APE_Legge90", Str(Me.Struttura_APE_Legge90))
        writer.WriteElementString("Struttura_ALTRO_APE_Legge90", Me.Struttura_ALTRO_APE_Legge90)

        writer.WriteElementString("TipoCostruttiva_APE_Legge90", Str(Me.TipoCostruttiva_APE_Legge90))
        writer.WriteElementString("TipoCostruttiva_ALTRO_APE_Legge90", Me.TipoCostruttiva_ALTRO_APE_Legge90)

        writer.WriteElementString("VEA_TipoEdificio", Str(Me.VEA_TipoEdificio))
        writer.WriteElementString("TipoEdificio", Str(Me.TipoEdificio))

        ' Each soil layer becomes a Quota element holding its properties, then twelve monthly
        ' temperatures tagged theta_g_0 to theta_g_11. Unlike Albedo_Mensile, the month index is
        ' part of the tag name. The block is omitted when the collection is empty.
        If Me.QuoteTerreno.Count > 0 Then
            writer.WriteStartElement("QuoteTerreno")
            For Each tr As clProgetto.clTerreno In Me.QuoteTerreno
                writer.WriteStartElement("Quota")
                writer.WriteElementString("c_g", Str(tr.c_g))
                writer.WriteElementString("lambda_g", Str(tr.lambda_g))
                writer.WriteElementString("rho_g", Str(tr.rho_g))
                writer.WriteElementString("tipologiaTerreno", tr.tipologiaTerreno)
                writer.WriteElementString("x", Str(tr.x))
                For i As Integer = 0 To 11
                    writer.WriteElementString("theta_g_" & i.ToString, Str(tr.theta_g(i)))
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End If

        writer.WriteElementString("ComuneCatastale", Me.ComuneCatastale)

        ' Trim strips the leading space that Str adds, so a value of 3 is stored as "3" rather
        ' than " 3"; this is the only Str result in the method that is trimmed.
        writer.WriteElementString("OggettoAttestato", Str(Me.OggettoAttestato).Trim)

        writer.WriteElementString("APE2015_OggettoAttestato", Me.APE2015_OggettoAttestato)
        writer.WriteElementString("APE2015_NumeroUnitaImmobiliari", Me.APE2015_NumeroUnitaImmobiliari)

        ' The note fields are plain strings written unchanged.
        writer.WriteElementString("NoteAPE", Me.NoteAPE)
        writer.WriteElementString("NoteFER", Me.NoteFER)
        writer.WriteElementString("NoteImpianto", Me.NoteImpianto)
        writer.WriteElementString("NoteInvolucro", Me.NoteInvolucro)
        writer.WriteElementString("NoteGenericheAttestato", Me.NoteGenericheAttestato)


        writer.WriteElementString("ServizioEnergia", Me.ServizioEnergia)

        ' L10_ER is always written, with 22 Capitolo1 entries (indices 0 to 21) followed by 14
        ' Capitolo5 entries (0 to 13). Each index is in the tag name, so the arrays must hold at
        ' least that many items for every entry to appear.
        writer.WriteStartElement("L10_ER")
        For i As Integer = 0 To 21
            writer.WriteElementString("ER_L10_Capitolo1_" & i.ToString, Me.ER_L10_Capitolo1(i))
        Next
        For i As Integer = 0 To 13
            writer.WriteElementString("ER_L10_Capitolo5_" & i.ToString, Me.ER_L10_Capitolo5(i))
        Next
        writer.WriteEndElement()

        ' The tags MetodoStabile and OttBivalenti store MetodoDiCalcoloStabile and
        ' OttimizzaCalcoloPolivalenti; these values are converted implicitly.
        writer.WriteElementString("MetodoStabile", Me.MetodoDiCalcoloStabile)
        writer.WriteElementString("normalizzaDiagnosiDinamica", Me.normalizzaDiagnosiDinamica)
        writer.WriteElementString("OttBivalenti", Me.OttimizzaCalcoloPolivalenti)

        ' Selected scheme names are written in collection order, each as a Schema element inside
        ' SchemiImpianto, and the wrapper is left out when nothing is selected.
        If Me.SchemiSelezionati.Count > 0 Then
            writer.WriteStartElement("SchemiImpianto")
            For Each s As String In Me.SchemiSelezionati
                writer.WriteElementString("Schema", s)
            Next
            writer.WriteEndElement()
        End If

        ' The Wizard state serializes itself inline at this point.
        Me.Wizard.WriteXml(writer)

        ' These ground and insulation values are unqualified members of the same instance, and
        ' their tags are abbreviated.
        writer.WriteElementString("lambdaterreno", Str(lambdaterreno))
        writer.WriteElementString("falda", falda)
        writer.WriteElementString("protvento", protezionevento)
        writer.WriteElementString("tipoisol", TipoIsolamento)
        ' A zero insulation value writes no element at all, so an absent isoD, isol or isodn
        ' stands for 0. For example, Isolamento_D = 0.1 writes isoD as " .1".
        If Not Isolamento_D = 0 Then writer.WriteElementString("isoD", Str(Isolamento_D))
        If Not Isolamento_lambda = 0 Then writer.WriteElementString("isol", Str(Isolamento_lambda))
        If Not Isolamento_dn = 0 Then writer.WriteElementString("isodn", Str(Isolamento_dn))
        ' The tags DecretoCalc and DecretoVer store the decree of the last calculation and of the
        ' last check.
        writer.WriteElementString("DecretoCalc", Str(Me.DecretoUltimoCalcolo))
        writer.WriteElementString("DecretoVer", Str(Me.DecretoUltimaVerifica))
        writer.WriteElementString("NazLomb", Me.DecretoNaevlarixLombardia)
        writer.WriteElementString("DichiarazioneIndipendenzaIndice", Str(Me.DichiarazioneIndipendenzaIndice))
        ' kem is written only when it is strictly positive, so zero and negative values both leave
        ' the element out.
        If Me.kem > 0 Then
            writer.WriteElementString("kem", Str(Me.kem))
        End If

    End Sub

End Class

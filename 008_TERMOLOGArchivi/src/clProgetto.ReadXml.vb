' Rebuilds the project's state from a "ProgettoCorrente" XML element by walking its children in
' one fixed order. Before reading each element the code checks that the reader is currently on an
' element with that name. When an element is absent, its field either keeps its current value or,
' where an Else branch exists, is reset to a default. Nested sections such as interventions,
' ante-operam data, BACS, FER plants, revisions and the wizard are passed the same reader in turn,
' and each must leave it on the next sibling. A few values are remapped after reading so that
' older files load consistently.
Imports System.Math
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.IMPIANTO
Imports TERMOLOG.Archivi.Involucro
Imports TERMOLOG.Archivi.Sistema
Imports TERMOLOG.Archivi.Ventilazione
Imports TERMOLOG.Strumenti

Partial Public Class clProgetto

    ''' <summary>
    ''' Expects the reader to be before or on the ProgettoCorrente start tag and reads forward only,
    ''' never back. The order of the checks below must therefore match the order of the elements in
    ''' the document. An element that appears out of order is not read, and the reader stays on it,
    ''' so every later name check fails until something else moves the reader.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' n2Str2 is the index for the fixed-size array loops. i and n drive the
        ' favourite-documents and monthly-albedo reads. n starts at 0 on every call, so a count
        ' that fails to parse leaves the favourites loop empty.
        Dim n2Str2, i, n As Integer
        ' Any exception skips only the statement that raised it. A value that fails to convert,
        ' for example CBool of a non-boolean string, leaves its field unchanged and reading
        ' continues with the next check. This holds even for a missing root tag or an uncreated
        ' child object.
        On Error Resume Next

        ' A reader that has not been advanced yet reports NodeType None, so it is moved onto its
        ' first node before the root tag is consumed.
        If reader.NodeType = Xml.XmlNodeType.None Then reader.Read()
        ' Consumes the root start tag, which puts the reader on the first child. If the current
        ' element is not ProgettoCorrente, the call throws and is skipped, and the name checks
        ' below run against whatever node the reader is on.
        reader.ReadStartElement("ProgettoCorrente")

        ' Val takes the leading numeric part of the text and returns 0 when there is none. For
        ' example, "2" gives 2 and an empty element gives 0. Decreto is read first because
        ' DecretoCalc and DecretoVer fall back to it near the end.
        If reader.Name = "Decreto" Then Decreto = CInt(Val(reader.ReadElementString("Decreto")))
        If reader.Name = "RegistrateInfoBase_Impianto" Then RegistrateInfoBase_Impianto = CBool(reader.ReadElementString("RegistrateInfoBase_Impianto"))
        If reader.Name = "GUIDultimoEIcalcolato" Then GUIDultimoEIcalcolato = reader.ReadElementString("GUIDultimoEIcalcolato")
        ' Elements read without assigning the result exist only so the reader moves past them.
        ' Without these reads, files that still contain them would stall every check that follows.
        If reader.Name = "UNI_TS_11300_2012" Then reader.ReadElementString("UNI_TS_11300_2012")
        If reader.Name = "InVigoreParte4" Then reader.ReadElementString("InVigoreParte4")

        If reader.Name = "SoloCERTIFICAZIONE" Then SoloCERTIFICAZIONE = CBool(reader.ReadElementString("SoloCERTIFICAZIONE"))

        If reader.Name = "SoloPiccoliInterventi" Then reader.ReadElementString("SoloPiccoliInterventi")
        If reader.Name = "SoloBonusFiscali" Then SoloBonusFiscali = CBool(reader.ReadElementString("SoloBonusFiscali"))
        ' The parameterless ReadElementString reads whatever element is current, which is safe
        ' here because the name was just checked. The Else branch makes a missing element mean
        ' False instead of keeping the value from a previously loaded project.
        If reader.Name = "SoloProgettoPDC" Then SoloProgettoPDC = CBool(reader.ReadElementString()) Else SoloProgettoPDC = False
        ' Both the older UIPiccoliInterventi tag and UIBonusFiscali feed the same field. If a file
        ' holds both, the value read second wins.
        If reader.Name = "UIPiccoliInterventi" Then UIBonusFiscali = reader.ReadElementString("UIPiccoliInterventi")
        If reader.Name = "UIBonusFiscali" Then UIBonusFiscali = reader.ReadElementString("UIBonusFiscali")
        If reader.Name = "NrUIBonusFiscali" Then NrUIBonusFiscali = CInt(reader.ReadElementString("NrUIBonusFiscali"))
        If reader.Name = "EdificioInZonaCompletamento" Then EdificioInZonaCompletamento = CBool(reader.ReadElementString("EdificioInZonaCompletamento"))
        If reader.Name = "EdificioBeneMerce" Then reader.ReadElementString("EdificioBeneMerce")
        If reader.Name = "EdificioStrumentale" Then EdificioStrumentale = CBool(reader.ReadElementString("EdificioStrumentale"))
        If reader.Name = "EdificioVincolato" Then EdificioVincolato = CBool(reader.ReadElementString("EdificioVincolato"))
        If reader.Name = "AreaNonMetanizzata" Then AreaNonMetanizzata = CBool(reader.ReadElementString("AreaNonMetanizzata"))
        ' AutoSaveON and the AutoSaveSURete notice flag are forced to False when absent, so they
        ' never carry over between loads.
        If reader.Name = "AutoSaveON" Then AutoSaveON = CBool(reader.ReadElementString("AutoSaveON")) Else AutoSaveON = False
        If reader.Name = "AutoSaveSURete" Then AutoSaveSuReteAvvisato = CBool(reader.ReadElementString("AutoSaveSURete")) Else AutoSaveSuReteAvvisato = False



        ' A missing element resets the authorization to 0 rather than keeping a prior value.
        If reader.Name = "SuperBonus_Autorizzazione" Then SuperBonus_Autorizzazione = CInt(reader.ReadElementString("SuperBonus_Autorizzazione")) Else SuperBonus_Autorizzazione = 0  '2021 lato B
        If reader.Name = "InterventoSuTuttiSerramenti" Then InterventoSuTuttiSerramenti = CBool(reader.ReadElementString("InterventoSuTuttiSerramenti"))
        If reader.Name = "SoggettoIRPEF" Then SoggettoIRPEF = CBool(reader.ReadElementString("SoggettoIRPEF"))
        If reader.Name = "SuperBonus" Then SuperBonus = CBool(reader.ReadElementString("SuperBonus"))

        If reader.Name = "SuperBonusT" Then SuperBonus_Tipo = CInt(reader.ReadElementString("SuperBonusT"))
        ' Runs whether or not SuperBonusT was present. Any stored type above 2, such as 3, is
        ' remapped to E_TIPO_SUPERBONUS.IACP.
        If SuperBonus_Tipo > 2 Then SuperBonus_Tipo = E_TIPO_SUPERBONUS.IACP 'non esiste tipo superbonus che salta dalla ristrurazzione al verificare o certificare. Serve per converitre la vecchia versione.

        If reader.Name = "SuperBonusG" Then SuperBonus_GUID_Scenario = reader.ReadElementString("SuperBonusG")
        If reader.Name = "ContributoR" Then ContributoRicostruzioneRichiesto = CBool(reader.ReadElementString("ContributoR"))
        If reader.Name = "ContributoE" Then ContributoRicostruzioneErogato = CSng(Val(reader.ReadElementString("ContributoE")))
        If reader.Name = "SupAdE" Then SupOsservatorioAdE = CSng(Val(reader.ReadElementString("SupAdE")))
        If reader.Name = "TipoCalcoloGeneratore" Then MetodoDiCalcolo = CInt(Val(reader.ReadElementString("TipoCalcoloGeneratore")))
        If reader.Name = "Comune" Then Comune = reader.ReadElementString("Comune")
        ' CodiceCliente, Trial and the three compressed-systems flags all have Else defaults, so a
        ' file without them loads as 0 or False.
        If reader.Name = "cc" Then CodiceCliente = reader.ReadElementString() Else CodiceCliente = 0
        'codice trial
        If reader.Name = "tr" Then Trial = CBool(reader.ReadElementString()) Else Trial = False
        If reader.Name = "sihc" Then SistemiH_Compressi = CBool(reader.ReadElementString()) Else SistemiH_Compressi = False
        If reader.Name = "siwc" Then SistemiW_Compressi = CBool(reader.ReadElementString()) Else SistemiW_Compressi = False
        If reader.Name = "sicc" Then SistemiC_Compressi = CBool(reader.ReadElementString()) Else SistemiC_Compressi = False
        If reader.Name = "FileOrigine" Then NomeFileOrigine = reader.ReadElementString("FileOrigine")

        ' The list is recreated on every call, so a file without filePreferiti yields an empty
        ' list, not the previous project's entries.
        DocPreferiti = New List(Of String)
        If reader.Name = "filePreferiti" Then
            reader.ReadStartElement("filePreferiti")
            ' The section stores its count first. Exactly n following elements are then read as
            ' paths whatever their names, so if n is 3 the next three elements are taken.
            n = CInt(reader.ReadElementString("n"))
            For i = 1 To n
                DocPreferiti.Add(reader.ReadElementString())
            Next
            ' The closing tag is consumed only when the reader is actually on it, so a count that
            ' does not match the entries never swallows a sibling element.
            If reader.Name = "filePreferiti" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement() 'chiude filePreferiti
        End If

        'carica gli interventi
        InterventiProgetto = New clInterventi   'INTERVENTO
        ' Each child section gets a fresh instance and reads from the same reader in turn:
        ' interventions, then ante-operam, then additional building data. Each must stop on the
        ' element after its own section. AnteOperam has to exist here because the AnteOperam_*
        ' flags further down write into it.
        InterventiProgetto.ReadXml(reader)
        AnteOperam = New clAnteOperam   'INTERVENTO
        AnteOperam.ReadXml(reader)
        Dati_Aggiuntivi_Edificio = New cl_Dati_Aggiuntivi_Edificio()
        Dati_Aggiuntivi_Edificio.ReadXml(reader)

        If reader.Name = "ConcEdil" Then ConcEdil = reader.ReadElementString("ConcEdil")
        If reader.Name = "VarianteEdil" Then VarianteEdil = reader.ReadElementString("VarianteEdil")

        ' When the element is absent, the version string falls back to the plain "TERMOLOG". In
        ' that case the progressive number is not touched.
        If reader.Name = "VersioneTermolog" Then
            VersioneTermolog = reader.ReadElementString("VersioneTermolog")
            If VersioneTermolog.ToLower.StartsWith("TERMOLOG EpiX".ToLower()) Then
                Dim ss() As String
                ss = VersioneTermolog.Split(CChar(" "))
                ' The version is split on single spaces and its third token is used as the
                ' progressive number. For example, "TERMOLOG EpiX 14" gives 14. With fewer than
                ' three tokens, ss(2) throws, the statement is skipped and the progressive number
                ' keeps its old value.
                If IsNumeric(ss(2)) Then _VersioneTermologProgressivo = CInt(ss(2))
            End If
        Else
            VersioneTermolog = "TERMOLOG"
        End If

        If reader.Name = "Reddito" Then SuperBonus_Reddito = CBool(reader.ReadElementString("Reddito"))
        If reader.Name = "Sal" Then SuperBonus_AvanzamentoLavori = CBool(reader.ReadElementString("Sal"))

        ' Dates are stored as the Long produced by DateTime.ToBinary. The text goes through Val
        ' and CLng before FromBinary rebuilds the date.
        If reader.Name = "Verbale" Then DataVerbale = Date.FromBinary(CLng(Val(reader.ReadElementString("Verbale"))))
        If reader.Name = "MiTE" Then CostiMiTE = CBool(reader.ReadElementString("MiTE"))
        If reader.Name = "DIA" Then DIA = reader.ReadElementString("DIA")
        ' obsoleto devo usare la data del verbale
        If reader.Name = "Data" Then DataDIA = Date.FromBinary(CLng(Val(reader.ReadElementString("Data"))))
        ' DataVerbale is set to DataDIA when its year is 1 or lower, the year of an unset Date.
        ' This only works because the older Data element has already been read by this point.
        If DataVerbale.Year <= 1 Then DataVerbale = DataDIA

        If reader.Name = "DataConcEdil" Then DataConcEdil = Date.FromBinary(CLng(Val(reader.ReadElementString("DataConcEdil"))))
        If reader.Name = "DataVarianteEdil" Then DataVarianteEdil = Date.FromBinary(CLng(Val(reader.ReadElementString("DataVarianteEdil"))))

        If reader.Name = "AnnoCostruzione" Then AnnoCostruzione = CInt(Val(reader.ReadElementString("AnnoCostruzione")))
        ' A missing interval resets to 0, while a missing AnnoCostruzione above keeps its current
        ' value.
        If reader.Name = "AnnoCostruzione_Intervallo" Then AnnoCostruzione_Intervallo = CInt(Val(reader.ReadElementString("AnnoCostruzione_Intervallo"))) Else AnnoCostruzione_Intervallo = 0

        If reader.Name = "DataCreazione" Then DataCreazione = Date.FromBinary(CLng(Val(reader.ReadElementString("DataCreazione"))))
        If reader.Name = "DataUltimaModifica" Then DataUltimaModifica = Date.FromBinary(CLng(Val(reader.ReadElementString("DataUltimaModifica"))))
        If reader.Name = "DataRilascioCertificato" Then DataRilascioCertificato = Date.FromBinary(CLng(Val(reader.ReadElementString("DataRilascioCertificato"))))
        If reader.Name = "DataScadenzaCertificato" Then DataScadenzaCertificato = Date.FromBinary(CLng(Val(reader.ReadElementString("DataScadenzaCertificato"))))

        If reader.Name = "NCertificato" Then NCertificato = reader.ReadElementString("NCertificato")

        If reader.Name = "Descrizione" Then Descrizione = reader.ReadElementString("Descrizione")
        If reader.Name = "TipologiaCostruttiva" Then TipologiaCostruttiva = reader.ReadElementString("TipologiaCostruttiva")
        If reader.Name = "Indirizzo" Then Indirizzo = reader.ReadElementString("Indirizzo")
        If reader.Name = "NCivico" Then NCivico = reader.ReadElementString("NCivico")


        If reader.Name = "IdRelazione" Then IdRelazione = CLng(Val(reader.ReadElementString("IdRelazione")))

        If reader.Name = "Superficie" Then reader.ReadElementString("Superficie")

        If reader.Name = "Tipo" Then TipoIntervento_Legge192 = CInt(Val(reader.ReadElementString("Tipo")))

        If reader.Name = "MotivoRilascio" Then MotivoRilascio = CInt(Val(reader.ReadElementString("MotivoRilascio")))
        If reader.Name = "MotivoRilascio_ALTRO" Then MotivoRilascio_ALTRO = reader.ReadElementString("MotivoRilascio_ALTRO") '01/02/2021 lato B


        If reader.Name = "TipoCertificatore" Then TipoCertificatore = CInt(Val(reader.ReadElementString("TipoCertificatore")))

        If reader.Name = "TipoVerifica311" Then reader.ReadElementString("TipoVerifica311")
        If reader.Name = "NPiani" Then reader.ReadElementString("NPiani")
        If reader.Name = "Vlordo" Then reader.ReadElementString("Vlordo")
        If reader.Name = "Volume" Then reader.ReadElementString("Volume")
        '1.2.0.115
        If reader.Name = "nomeGeneratore" Then reader.ReadElementString("nomeGeneratore")
        '1.2.0.133
        If reader.Name = "annoLimiti311" Then annoDataDIA = CInt(Val(reader.ReadElementString("annoLimiti311")))
        If reader.Name = "SVAuto" Then reader.ReadElementString("SVAuto")
        If reader.Name = "Limiti" Then reader.ReadElementString("Limiti")

        If reader.Name = "Limiti_Legge90" Then Limiti_Legge90 = reader.ReadElementString("Limiti_Legge90")
        '2019—Qualora sia stato selezionato il Decreto Regione Lombardia_DGR_6480 si deve forzare il passaggio a RegLombDUO2456 che è analogo.
        If Limiti_Legge90 = "RegioneLombardia_DGR_6480_X3868" Then Limiti_Legge90 = "RegioneLombardia_DDUO_2456_2017"
        If reader.Name = "PrimoLivello_Piemonte" Then PrimoLivello_Piemonte = CBool(reader.ReadElementString("PrimoLivello_Piemonte"))
        If reader.Name = "Manutenzione_Piemonte" Then Manutenzione_Piemonte = CBool(reader.ReadElementString("Manutenzione_Piemonte"))

        If reader.Name = "Classificazione" Then Classificazione = CInt(Val(reader.ReadElementString("Classificazione")))

        If reader.Name = "CategoriaCatastale" Then reader.ReadElementString("CategoriaCatastale")

        If reader.Name = "RadioCMAnalitico" Then boolAnalitico_CapacitaTermica = CBool(reader.ReadElementString("RadioCMAnalitico"))
        If reader.Name = "RadioZNRAnalitico" Then boolAnalitico_ZoneConfinanti = CBool(reader.ReadElementString("RadioZNRAnalitico"))
        If reader.Name = "RadioPTAnalitico" Then reader.ReadElementString("RadioPTAnalitico")
        If reader.Name = "RadioStruVersoTerAnalitico" Then boolAnalitico_StruttureVersoTerreno = CBool(reader.ReadElementString("RadioStruVersoTerAnalitico"))

        '2024
        If reader.Name = "permettoSoloCalcoloAnalitico_11300_CM" Then permettoSoloAnalitico_CapacitaTermica = CBool(reader.ReadElementString("permettoSoloCalcoloAnalitico_11300_CM"))
        If reader.Name = "permettoSoloCalcoloAnalitico_11300_PT" Then permettoSoloAnalitico_PontiTermici = CBool(reader.ReadElementString("permettoSoloCalcoloAnalitico_11300_PT"))
        If reader.Name = "permettoSoloCalcoloAnalitico_11300_ZNR" Then permettoSoloAnalitico_ZoneConfinanti = CBool(reader.ReadElementString("permettoSoloCalcoloAnalitico_11300_ZNR"))
        If reader.Name = "permettoSoloCalcoloAnalitico_11300_StruVersoTer" Then permettoSoloAnalitico_StruttureVersoTerreno = CBool(reader.ReadElementString("permettoSoloCalcoloAnalitico_11300_StruVersoTer"))


        If reader.Name = "EdificioInCentroStorico" Then EdificioInCentroStorico = CBool(reader.ReadElementString("EdificioInCentroStorico"))
        If reader.Name = "EdificioPubblico" Then EdificioPubblico = CBool(reader.ReadElementString("EdificioPubblico"))
        If reader.Name = "EdificioUsoPubblico" Then EdificioUsoPubblico = CBool(reader.ReadElementString("EdificioUsoPubblico"))

        If reader.Name = "EdificioEnergiaQuasiZero" Then EdificioEnergiaQuasiZero = CBool(reader.ReadElementString("EdificioEnergiaQuasiZero"))
        If reader.Name = "IDProprietario" Then IDProprietario = CInt(Val(reader.ReadElementString("IDProprietario")))
        If reader.Name = "IDCommittente" Then IDCommittente = CInt(Val(reader.ReadElementString("IDCommittente")))
        If reader.Name = "IDCostruttore" Then IDCostruttore = CInt(Val(reader.ReadElementString("IDCostruttore")))

        If reader.Name = "IDProgettistaArchitettonico" Then IDProgettistaArchitettonico = CInt(Val(reader.ReadElementString("IDProgettistaArchitettonico")))
        If reader.Name = "IDProgettistaImpiantiTermici" Then IDProgettistaImpiantiTermici = CInt(Val(reader.ReadElementString("IDProgettistaImpiantiTermici")))
        'BUG disattivati I Direttori e inserire i Progettisti. Io quì ho messo la variabile del direttore e non del progetsta IDD
        If reader.Name = "IDDirettoreLavoriIsolamentoEdificio" Then IDDirettoreLavoriIsolamentoEdificio = CInt(Val(reader.ReadElementString("IDDirettoreLavoriIsolamentoEdificio")))
        If reader.Name = "IDDirettoreLavoriImpiantiTermici" Then IDDirettoreLavoriImpiantiTermici = CInt(Val(reader.ReadElementString("IDDirettoreLavoriImpiantiTermici")))

        If reader.Name = "IDProgettistaStrutture" Then IDProgettistaStrutture = CInt(Val(reader.ReadElementString("IDProgettistaStrutture")))
        If reader.Name = "IDProgettistaIsolamentoTermico" Then IDProgettistaIsolamentoTermico = CInt(Val(reader.ReadElementString("IDProgettistaIsolamentoTermico")))
        If reader.Name = "IDProgettistaSistemaRicambioAria" Then IDProgettistaSistemaRicambioAria = CInt(Val(reader.ReadElementString("IDProgettistaSistemaRicambioAria")))

        If reader.Name = "IDTecnicoCertificatore" Then IDTecnicoCertificatore = CInt(Val(reader.ReadElementString("IDTecnicoCertificatore")))
        If reader.Name = "IDTerzoResponsabile" Then IDTerzoResponsabile = CInt(Val(reader.ReadElementString("IDTerzoResponsabile")))
        If reader.Name = "IDNotaio" Then IDNotaio = CInt(Val(reader.ReadElementString("IDNotaio")))
        If reader.Name = "IDAmministratore" Then IDAmministratore = CInt(Val(reader.ReadElementString("IDAmministratore")))

        If reader.Name = "IDDirettoreLavoriIlluminazione" Then IDDirettoreLavoriIlluminazione = CInt(Val(reader.ReadElementString("IDDirettoreLavoriIlluminazione")))
        If reader.Name = "IDDirettoreLavoriSistemaRicambioAria" Then IDDirettoreLavoriSistemaRicambioAria = CInt(Val(reader.ReadElementString("IDDirettoreLavoriSistemaRicambioAria")))
        If reader.Name = "IDProgettistaIlluminazione" Then IDProgettistaIlluminazione = CInt(Val(reader.ReadElementString("IDProgettistaIlluminazione")))


        If reader.Name = "IdResponsabile" Then IdResponsabile = CInt(Val(reader.ReadElementString("IdResponsabile")))
        If reader.Name = "immagine" Then Immagine = reader.ReadElementString("immagine")
        If reader.Name = "immagineCartina" Then reader.ReadElementString("immagineCartina")
        If reader.Name = "foglio" Then reader.ReadElementString("foglio")
        If reader.Name = "particella" Then reader.ReadElementString("particella")
        If reader.Name = "subalterno" Then reader.ReadElementString("subalterno")

        If reader.Name = "sezAmministrativa" Then reader.ReadElementString("sezAmministrativa")
        If reader.Name = "sezUrbana" Then reader.ReadElementString("sezUrbana")

        If reader.Name = "chkFattTipo1" Then L10_stampa_FattTipo1 = CBool(reader.ReadElementString("chkFattTipo1"))
        If reader.Name = "chkFattTipo2" Then L10_stampa_FattTipo2 = CBool(reader.ReadElementString("chkFattTipo2"))
        If reader.Name = "chkFattTipo3" Then L10_stampa_FattTipo3 = CBool(reader.ReadElementString("chkFattTipo3"))

        ' The filo fisso value is read as an integer and then normalised on the next lines, where
        ' -1 becomes 0.
        If reader.Name = "filofisso" Then FiloFisso = CInt(Val(reader.ReadElementString("filofisso")))
        'risulta un valore errato
        If FiloFisso = -1 Then FiloFisso = 0 'Filo fisso: 0 = FILO ESTERNO 1 = FILO INTERNO


        If reader.Name = "chkRelEn_Isolamento" Then L10_stampa_Isolamento = CBool(reader.ReadElementString("chkRelEn_Isolamento"))
        If reader.Name = "chkRelEn_IsolamentoMostraVerificaU" Then L10_stampa_IsolamentoMostraVerificaU = CBool(reader.ReadElementString("chkRelEn_IsolamentoMostraVerificaU"))

        If reader.Name = "chkRelEn_Strutture" Then L10_stampa_StruttureOpache = CBool(reader.ReadElementString("chkRelEn_Strutture"))

        If reader.Name = "chkRelEn_OpacheStratigrafia" Then L10_stampa_OpacheStratigrafia = CBool(reader.ReadElementString("chkRelEn_OpacheStratigrafia"))
        If reader.Name = "chkRelEn_OpacheVerificaTrasmittanza" Then L10_stampa_OpacheVerificaTrasmittanza = CBool(reader.ReadElementString("chkRelEn_OpacheVerificaTrasmittanza"))
        If reader.Name = "chkRelEn_OpacheVerificaTermoigrometrica" Then L10_stampa_OpacheVerificaTermoigrometrica = CBool(reader.ReadElementString("chkRelEn_OpacheVerificaTermoigrometrica"))
        If reader.Name = "chkRelEn_OpacheVerificaInerziaTermica" Then L10_stampa_OpacheVerificaInerziaTermica = CBool(reader.ReadElementString("chkRelEn_OpacheVerificaInerziaTermica"))


        If reader.Name = "chkRelEn_Pavimenti" Then L10_stampa_PavimentiSuTerreno = CBool(reader.ReadElementString("chkRelEn_Pavimenti"))
        If reader.Name = "chkRelEn_Finestre" Then L10_stampa_Finestre = CBool(reader.ReadElementString("chkRelEn_Finestre"))
        If reader.Name = "chkRelEn_Vetri" Then L10_stampa_Vetri = CBool(reader.ReadElementString("chkRelEn_Vetri"))
        If reader.Name = "chkRelEn_Ponti" Then L10_stampa_Ponti = CBool(reader.ReadElementString("chkRelEn_Ponti"))

        If reader.Name = "chkRelEn_StruttureOpacheInt" Then L10_stampa_StruttureOpacheInt = CBool(reader.ReadElementString("chkRelEn_StruttureOpacheInt"))
        If reader.Name = "chkRelEn_FinestreInt" Then L10_stampa_FinestreInt = CBool(reader.ReadElementString("chkRelEn_FinestreInt"))
        If reader.Name = "chkRelEn_VetriInt" Then L10_stampa_VetriInt = CBool(reader.ReadElementString("chkRelEn_VetriInt"))
        If reader.Name = "ChkPontiInt" Then L10_stampa_PontiInt = CBool(reader.ReadElementString("ChkPontiInt"))
        If reader.Name = "chkRelEn_PavimentiSuTerrenoInt" Then L10_stampa_PavimentiSuTerrenoInt = CBool(reader.ReadElementString("chkRelEn_PavimentiSuTerrenoInt"))

        If reader.Name = "L10_stampa_PontiFEM" Then L10_stampa_PontiFEM = CBool(reader.ReadElementString("L10_stampa_PontiFEM"))
        If reader.Name = "L10_stampa_PontiFEMInt" Then L10_stampa_PontiFEMInt = CBool(reader.ReadElementString("L10_stampa_PontiFEMInt"))



        If reader.Name = "codEdScolastico" Then codiceEdificioScolastico = reader.ReadElementString("codEdScolastico")


        If reader.Name = "Intervento_Coinvolge_Impianto" Then boolIntervento_Coinvolge_Impianto = CBool(reader.ReadElementString("Intervento_Coinvolge_Impianto"))
        If reader.Name = "Ristrutturazione_Rilevante" Then boolRistrutturazione_Rilevante = CBool(reader.ReadElementString("Ristrutturazione_Rilevante"))
        If reader.Name = "Sostituzione_Generatore" Then boolSostituzione_Generatore = CBool(reader.ReadElementString("Sostituzione_Generatore"))
        If reader.Name = "chkRelEn_Termico" Then L10_stampa_Termico = CBool(reader.ReadElementString("chkRelEn_Termico"))
        If reader.Name = "chkRelEn_Fotovoltaico" Then L10_stampa_Fotovoltaico = CBool(reader.ReadElementString("chkRelEn_Fotovoltaico"))
        If reader.Name = "chkRelEn_DettagliIsolamentoDistribuzione" Then L10_stampa_DettagliIsolamentoDistribuzione = CBool(reader.ReadElementString("chkRelEn_DettagliIsolamentoDistribuzione"))

        If reader.Name = "N1" Then L10_stampa_N1 = CInt(Val(reader.ReadElementString("N1")))
        If reader.Name = "N2" Then L10_stampa_N2 = CInt(Val(reader.ReadElementString("N2")))
        If reader.Name = "N3" Then L10_stampa_N3 = CInt(Val(reader.ReadElementString("N3")))
        If reader.Name = "N4" Then L10_stampa_N4 = CInt(Val(reader.ReadElementString("N4")))
        If reader.Name = "N5" Then L10_stampa_N5 = CInt(Val(reader.ReadElementString("N5")))
        If reader.Name = "N6" Then L10_stampa_N6 = CInt(Val(reader.ReadElementString("N6")))
        If reader.Name = "N7" Then L10_stampa_N7 = CInt(Val(reader.ReadElementString("N7")))
        If reader.Name = "N8" Then L10_stampa_N8 = CInt(Val(reader.ReadElementString("N8")))

        If reader.Name = "Testo_DEROGHE" Then L10_stampa_Testo_DEROGHE = reader.ReadElementString("Testo_DEROGHE")
        If reader.Name = "Testo_VALUTENRINN" Then L10_stampa_Testo_VALUTENRINN = reader.ReadElementString("Testo_VALUTENRINN")

        If reader.Name = "CAP" Then reader.ReadElementString("CAP")
        If reader.Name = "NPiano" Then reader.ReadElementString("NPiano")
        If reader.Name = "EseguiCalcoloRiferimento" Then reader.ReadElementString("EseguiCalcoloRiferimento")
        ' When the element is absent, the winter and summer calculation flags default to what
        ' Permetto_CalcoloProgetto_Invernale and Permetto_CalcoloProgetto_Estivo currently return.
        If reader.Name = "EseguiCalcoloProgetto_H" Then EseguiCalcoloProgetto_Invernale = CBool(reader.ReadElementString("EseguiCalcoloProgetto_H")) Else EseguiCalcoloProgetto_Invernale = Permetto_CalcoloProgetto_Invernale

        If reader.Name = "EseguiCalcoloProgetto_C" Then EseguiCalcoloProgetto_Estivo = CBool(reader.ReadElementString("EseguiCalcoloProgetto_C")) Else EseguiCalcoloProgetto_Estivo = Permetto_CalcoloProgetto_Estivo
        If reader.Name = "StampaAPE" Then reader.ReadElementString("StampaAPE")
        If reader.Name = "NotaCertificazioneEnergetica" Then reader.ReadElementString("NotaCertificazioneEnergetica")
        If reader.Name = "Albedo" Then CarichiEstivi_Albedo = CInt(Val(reader.ReadElementString("Albedo")))
        If reader.Name = "OreFunzionamentoRaffrescamento" Then OreFunzionamentoRaffrescamento = CInt(Val(reader.ReadElementString("OreFunzionamentoRaffrescamento")))
        If reader.Name = "NMese_CarichiEstivi" Then CarichiEstivi_mese = CInt(Val(reader.ReadElementString("NMese_CarichiEstivi")))
        If reader.Name = "OraFunzionamento_Inizio_Estivo" Then CarichiEstivi_hStart = CInt(Val(reader.ReadElementString("OraFunzionamento_Inizio_Estivo")))
        If reader.Name = "OraFunzionamento_Fine_Estivo" Then CarichiEstivi_hEnd = CInt(Val(reader.ReadElementString("OraFunzionamento_Fine_Estivo")))
        If reader.Name = "ImpostaCondizioniContorno_CarichiEstivi" Then CarichiEstivi_ImpostaCC = CBool(reader.ReadElementString("ImpostaCondizioniContorno_CarichiEstivi"))
        If reader.Name = "TemperaturaImposta_CarichiEstivi" Then CarichiEstivi_Temp = Val(reader.ReadElementString("TemperaturaImposta_CarichiEstivi"))
        If reader.Name = "UmiditaImposta_CarichiEstivi" Then CarichiEstivi_fiUmi = Val(reader.ReadElementString("UmiditaImposta_CarichiEstivi"))

        ' The stored element is still consumed so the reader advances. The next line then sets the
        ' flag to True no matter what was read.
        If reader.Name = "Utilizza_DatiClimatici_10349_2013" Then Utilizza_DatiClimatici_10349_2013 = CBool(reader.ReadElementString("Utilizza_DatiClimatici_10349_2013"))
        Utilizza_DatiClimatici_10349_2013 = True


        ' Reads up to twelve consecutive Albedo_Mensile elements into indexes 0 to 11 in document
        ' order. If the file holds fewer, for example 5, indexes 5 to 11 keep their existing
        ' values because the remaining iterations find a different name.
        For i = 0 To 11
            If reader.Name = "Albedo_Mensile" Then Albedo_Mensile(i) = CInt(Val(reader.ReadElementString("Albedo_Mensile")))
        Next


        If reader.Name = "InfoAggiuntive_Attestato" Then InfoAggiuntive_Attestato = reader.ReadElementString("InfoAggiuntive_Attestato")
        If reader.Name = "Note_Attestato" Then Note_Attestato = reader.ReadElementString("Note_Attestato")

        If reader.Name = "Dichiarazione_Indipendenza" Then Dichiarazione_Indipendenza = reader.ReadElementString("Dichiarazione_Indipendenza")
        If reader.Name = "Provenienza_Responsabilita" Then Provenienza_Responsabilita = reader.ReadElementString("Provenienza_Responsabilita")
        If reader.Name = "DichiarazioneIndipendenzaIndice" Then DichiarazioneIndipendenzaIndice = CInt(Val(reader.ReadElementString("DichiarazioneIndipendenzaIndice")))

        If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")

        If reader.Name = "MetodoDiCalcolo_2013" Then MetodoDiCalcolo_2013 = CInt(Val(reader.ReadElementString("MetodoDiCalcolo_2013")))
        If reader.Name = "EdificioNonDotatoDiImpianto_RISC_2013" Then EdificioNonDotatoDiImpianto_RISC_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_RISC_2013"))
        If reader.Name = "EdificioNonDotatoDiImpianto_ACS_2013" Then EdificioNonDotatoDiImpianto_ACS_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_ACS_2013"))
        If reader.Name = "EdificioNonDotatoDiImpianto_RAFF_2013" Then EdificioNonDotatoDiImpianto_RAFF_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_RAFF_2013"))
        If reader.Name = "EdificioNonDotatoDiImpianto_VENT_2013" Then EdificioNonDotatoDiImpianto_VENT_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_VENT_2013"))
        If reader.Name = "EdificioNonDotatoDiImpianto_ILL_2013" Then EdificioNonDotatoDiImpianto_ILL_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_ILL_2013"))
        If reader.Name = "EdificioNonDotatoDiImpianto_TRA_2013" Then EdificioNonDotatoDiImpianto_TRA_2013 = CBool(reader.ReadElementString("EdificioNonDotatoDiImpianto_TRA_2013"))

        If reader.Name = "EdificioNonDotatoDiSistemi_BACS" Then EdificioNonDotatoDiSistemi_BACS = CBool(reader.ReadElementString("EdificioNonDotatoDiSistemi_BACS"))

        ' These flags overwrite whatever AnteOperam.ReadXml set earlier in this method. Moving
        ' them before that call would make the section reader's values win instead.
        If reader.Name = "AnteOperam_RISC" Then AnteOperam.RISC_Presente = CBool(reader.ReadElementString("AnteOperam_RISC"))
        If reader.Name = "AnteOperam_ACS" Then AnteOperam.ACS_Presente = CBool(reader.ReadElementString("AnteOperam_ACS"))
        If reader.Name = "AnteOperam_RAFF" Then AnteOperam.RAFF_Presente = CBool(reader.ReadElementString("AnteOperam_RAFF"))
        If reader.Name = "AnteOperam_VENT" Then AnteOperam.VENT_Presente = CBool(reader.ReadElementString("AnteOperam_VENT"))
        If reader.Name = "AnteOperam_ILL" Then AnteOperam.ILL_Presente = CBool(reader.ReadElementString("AnteOperam_ILL"))
        If reader.Name = "AnteOperam_TRA" Then AnteOperam.TRA_Presente = CBool(reader.ReadElementString("AnteOperam_TRA"))
        If reader.Name = "AmbientiIlluminazioneCoincidonoH_2013" Then AmbientiIlluminazioneCoincidonoH_2013 = CBool(reader.ReadElementString("AmbientiIlluminazioneCoincidonoH_2013"))

        ' The extra owner IDs reset to 0 when absent, so owners from another project cannot remain
        ' attached.
        If reader.Name = "IDProprietario2" Then IDProprietario2 = CInt(Val(reader.ReadElementString("IDProprietario2"))) Else IDProprietario2 = 0
        If reader.Name = "IDProprietario3" Then IDProprietario3 = CInt(Val(reader.ReadElementString("IDProprietario3"))) Else IDProprietario3 = 0
        If reader.Name = "IDProprietario4" Then IDProprietario4 = CInt(Val(reader.ReadElementString("IDProprietario4"))) Else IDProprietario4 = 0

        If reader.Name = "Ill_SistemaAccensione" Then Ill_SistemaAccensione = CInt(Val(reader.ReadElementString("Ill_SistemaAccensione")))
        If reader.Name = "Ill_boolValutaIlluminazioneEsterna" Then Ill_boolValutaIlluminazioneEsterna = CBool(reader.ReadElementString("Ill_boolValutaIlluminazioneEsterna"))
        If reader.Name = "Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna" Then Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = CBool(reader.ReadElementString("Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna"))
        If reader.Name = "Ill_PotenzaApparecchi_IlluminazioneEsterna" Then Ill_PotenzaApparecchi_IlluminazioneEsterna = Val(reader.ReadElementString("Ill_PotenzaApparecchi_IlluminazioneEsterna"))
        If reader.Name = "Ill_boolEdificioFacciataVetrataADoppiaPelle" Then Ill_boolEdificioFacciataVetrataADoppiaPelle = CBool(reader.ReadElementString("Ill_boolEdificioFacciataVetrataADoppiaPelle"))


        If reader.Name = "Ill_FattoreTrasmissioneLuminosa" Then Ill_FattoreTrasmissioneLuminosa = Val(reader.ReadElementString("Ill_FattoreTrasmissioneLuminosa"))
        If reader.Name = "Ill_FattoreTelaio" Then Ill_FattoreTelaio = Val(reader.ReadElementString("Ill_FattoreTelaio"))


        If reader.Name = "Ill_AnnoInstallazione" Then Ill_AnnoInstallazione = reader.ReadElementString("Ill_AnnoInstallazione")
        If reader.Name = "Ill_CodiceCatasto" Then Ill_CodiceCatasto = reader.ReadElementString("Ill_CodiceCatasto")
        If reader.Name = "Vent_AnnoInstallazione" Then Vent_AnnoInstallazione = reader.ReadElementString("Vent_AnnoInstallazione")
        If reader.Name = "Vent_CodiceCatasto" Then Vent_CodiceCatasto = reader.ReadElementString("Vent_CodiceCatasto")


        '6 Febbraio 2017—Partono i Sistemi BACS
        BACS = New BACS.BACS
        ' A fresh BACS object reads its own section from the current position. This happens after
        ' the lighting and ventilation catalogue fields, matching the file order.
        BACS.ReadXml(reader)


        'Impianti FER
        ImpiantiFER = New List(Of Progetto.clImpiantoFER)
        ' ImpiantiFER is reset to an empty list before the check, so a file without the section
        ' loads no plants.
        If reader.Name = "ImpiantiFER" Then
            reader.ReadStartElement("ImpiantiFER")
            While reader.Name = "FER"
                Dim fer As New Progetto.clImpiantoFER
                fer.ReadXml(reader)
                ImpiantiFER.Add(fer)
                ' After each plant's own ReadXml, a FER start tag or a FER end tag is consumed,
                ' but each only when the reader sits on that exact node type. When neither
                ' applies, the loop test decides whether another FER follows.
                If reader.Name = "FER" AndAlso reader.NodeType = Xml.XmlNodeType.Element Then reader.ReadStartElement("FER")
                If reader.Name = "FER" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement() ' chiude FER
            End While
            ' Closes the ImpiantiFER wrapper once the current element is no longer named FER.
            reader.ReadEndElement() 'chiude ImpiantiFER
        End If


        ' Revisions are read by a new clRevisioni that starts at the current position.
        Revisioni = New Revisioni.clRevisioni
        Revisioni.ReadXml(reader)

        If reader.Name = "Legge90" Then reader.ReadElementString("Legge90")
        If reader.Name = "TipoIntervento_Legge90" Then TipoIntervento_Legge90 = CInt(Val(reader.ReadElementString("TipoIntervento_Legge90")))

        ' Keeps the two intervention flags consistent with the stored intervention type. For a
        ' second-level important renovation with both flags True, generator replacement is
        ' cleared.
        If TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello AndAlso boolIntervento_Coinvolge_Impianto AndAlso boolSostituzione_Generatore Then
            boolSostituzione_Generatore = False
        ElseIf TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro AndAlso boolIntervento_Coinvolge_Impianto AndAlso boolSostituzione_Generatore Then
            boolIntervento_Coinvolge_Impianto = False
        End If

        If reader.Name = "Ill_K2" Then Ill_K2_Utente = Val(reader.ReadElementString("Ill_K2"))
        If reader.Name = "Ill_K3" Then Ill_K3_Utente = Val(reader.ReadElementString("Ill_K3"))


        ' The latitude keeps the older tag name CoordinateGIS, while the longitude has its own
        ' _Lon tag.
        If reader.Name = "CoordinateGIS" Then CoordinateGISLat = reader.ReadElementString("CoordinateGIS")
        If reader.Name = "CoordinateGIS_Lon" Then CoordinateGISLon = reader.ReadElementString("CoordinateGIS_Lon")

        If reader.Name = "RipartizioneSuCentrale" Then RipartizioneSuCentrale = CBool(reader.ReadElementString("RipartizioneSuCentrale"))
        ' The apportionment settings are written straight into the underscore-prefixed fields.
        If reader.Name = "boolRipartisciImpianto" Then _boolRipartisciImpianto = CBool(reader.ReadElementString("boolRipartisciImpianto"))
        If reader.Name = "TipoRipartizioneImpianto" Then _TipoRipartizioneImpianto = CInt(Val(reader.ReadElementString("TipoRipartizioneImpianto")))
        If reader.Name = "ValoreRipartizioneImpianto" Then _ValoreRipartizioneImpianto = Val(reader.ReadElementString("ValoreRipartizioneImpianto"))


        If reader.Name = "NomeProgetto" Then NomeProgetto = reader.ReadElementString("NomeProgetto")


        ' Unlike most sections, FattoriConversione_Legge90 is not recreated here, so it must
        ' already exist. If it does not, the call throws and is skipped and its elements stay
        ' unread.
        FattoriConversione_Legge90.ReadXml(reader)


        If reader.Name = "Copertura_APE_Legge90" Then Copertura_APE_Legge90 = CInt(Val(reader.ReadElementString("Copertura_APE_Legge90")))
        If reader.Name = "Copertura_ALTRO_APE_Legge90" Then Copertura_ALTRO_APE_Legge90 = reader.ReadElementString("Copertura_ALTRO_APE_Legge90")

        If reader.Name = "Struttura_APE_Legge90" Then Struttura_APE_Legge90 = CInt(Val(reader.ReadElementString("Struttura_APE_Legge90")))
        If reader.Name = "Struttura_ALTRO_APE_Legge90" Then Struttura_ALTRO_APE_Legge90 = reader.ReadElementString("Struttura_ALTRO_APE_Legge90")

        If reader.Name = "TipoCostruttiva_APE_Legge90" Then TipoCostruttiva_APE_Legge90 = CInt(Val(reader.ReadElementString("TipoCostruttiva_APE_Legge90")))
        If reader.Name = "TipoCostruttiva_ALTRO_APE_Legge90" Then TipoCostruttiva_ALTRO_APE_Legge90 = reader.ReadElementString("TipoCostruttiva_ALTRO_APE_Legge90")

        If reader.Name = "VEA_TipoEdificio" Then VEA_TipoEdificio = CInt(Val(reader.ReadElementString("VEA_TipoEdificio")))
        If reader.Name = "TipoEdificio" Then TipoEdificio = CInt(Val(reader.ReadElementString("TipoEdificio")))


        ' QuoteTerreno is reset on every call and refilled from consecutive Quota elements.
        QuoteTerreno = New List(Of clTerreno)
        If reader.Name = "QuoteTerreno" Then
            reader.ReadStartElement("QuoteTerreno")
            While reader.Name = "Quota"
                Dim q As New clTerreno
                reader.ReadStartElement("Quota")
                ' Inside each Quota the children must appear exactly in this order: c_g, lambda_g,
                ' rho_g, tipologiaTerreno, x, then theta_g_0 to theta_g_11. A named
                ' ReadElementString throws when the current element has another name, leaving that
                ' value unset.
                q.c_g = Val(reader.ReadElementString("c_g"))
                q.lambda_g = Val(reader.ReadElementString("lambda_g"))
                q.rho_g = Val(reader.ReadElementString("rho_g"))
                q.tipologiaTerreno = CInt(reader.ReadElementString("tipologiaTerreno"))
                q.x = Val(reader.ReadElementString("x"))
                ' theta_g is filled through indexes 0 to 11 from elements named with their index,
                ' for example theta_g_7 into q.theta_g(7).
                For n2Str2 = 0 To 11
                    q.theta_g(n2Str2) = Val(reader.ReadElementString("theta_g_" & n2Str2.ToString))
                Next
                reader.ReadEndElement() 'chiude Quota
                QuoteTerreno.Add(q)
            End While
            reader.ReadEndElement() 'chiude QuoteTerreno
        End If

        If reader.Name = "ComuneCatastale" Then ComuneCatastale = reader.ReadElementString("ComuneCatastale")
        ' When absent, OggettoAttestato defaults to 3. The APE2015 fields default to a single
        ' property unit with a count of 1.
        If reader.Name = "OggettoAttestato" Then OggettoAttestato = CInt(Val(reader.ReadElementString("OggettoAttestato"))) Else OggettoAttestato = 3

        If reader.Name = "APE2015_OggettoAttestato" Then APE2015_OggettoAttestato = CInt(reader.ReadElementString("APE2015_OggettoAttestato")) Else APE2015_OggettoAttestato = E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
        If reader.Name = "APE2015_NumeroUnitaImmobiliari" Then APE2015_NumeroUnitaImmobiliari = CInt(reader.ReadElementString("APE2015_NumeroUnitaImmobiliari")) Else APE2015_NumeroUnitaImmobiliari = 1

        If reader.Name = "NoteAPE" Then NoteAPE = reader.ReadElementString("NoteAPE")
        If reader.Name = "NoteFER" Then NoteFER = reader.ReadElementString("NoteFER")
        If reader.Name = "NoteImpianto" Then NoteImpianto = reader.ReadElementString("NoteImpianto")
        If reader.Name = "NoteInvolucro" Then NoteInvolucro = reader.ReadElementString("NoteInvolucro")
        If reader.Name = "NoteGenericheAttestato" Then NoteGenericheAttestato = reader.ReadElementString("NoteGenericheAttestato")


        If reader.Name = "ServizioEnergia" Then ServizioEnergia = CBool(reader.ReadElementString("ServizioEnergia"))


        ' When L10_ER is present, it must hold exactly 22 Capitolo1 flags (indexes 0 to 21)
        ' followed by 14 Capitolo5 flags (indexes 0 to 13). Each is matched by its indexed name,
        ' and the wrapper is closed afterwards.
        If reader.Name = "L10_ER" Then
            reader.ReadStartElement("L10_ER")
            For n2Str2 = 0 To 21 'nota il valore 21 non è propriamente hardcodato ma deriva dal numero di capionoin vidugli nello schema
                ER_L10_Capitolo1(n2Str2) = CBool(reader.ReadElementString("ER_L10_Capitolo1_" & n2Str2.ToString))
            Next
            For n2Str2 = 0 To 13 'nota il valore 13 non è propriamente hardcodato ma deriva dal numero di capionoin vidugli nello schema
                ER_L10_Capitolo5(n2Str2) = CBool(reader.ReadElementString("ER_L10_Capitolo5_" & n2Str2.ToString))
            Next
            reader.ReadEndElement()
        End If

        ' The stable-method, dynamic-diagnosis normalisation and bivalent optimisation flags all
        ' default to False when absent.
        If reader.Name = "MetodoStabile" Then MetodoDiCalcoloStabile = CBool(reader.ReadElementString("MetodoStabile")) Else MetodoDiCalcoloStabile = False

        If reader.Name = "normalizzaDiagnosiDinamica" Then normalizzaDiagnosiDinamica = CBool(reader.ReadElementString("normalizzaDiagnosiDinamica")) Else normalizzaDiagnosiDinamica = False

        If reader.Name = "OttBivalenti" Then OttimizzaCalcoloPolivalenti = CBool(reader.ReadElementString("OttBivalenti")) Else OttimizzaCalcoloPolivalenti = False

        ' Selected schemes are rebuilt as a new list from consecutive Schema elements. Reading
        ' stops at the first element with another name, and the wrapper is then closed.
        SchemiSelezionati = New List(Of String)
        If reader.Name = "SchemiImpianto" Then
            reader.ReadStartElement("SchemiImpianto")
            While reader.Name = "Schema"
                SchemiSelezionati.Add(reader.ReadElementString("Schema"))
            End While
            reader.ReadEndElement()
        End If

        ' As with FattoriConversione_Legge90, Wizard is reused rather than recreated, so it must
        ' already exist before this call.
        Wizard.ReadXml(reader)

        ' These short tags are read without a name argument because each was matched just before.
        ' The isolation thickness, conductivity and dn values reset to 0 when missing.
        If reader.Name = "lambdaterreno" Then lambdaterreno = Val(reader.ReadElementString())
        If reader.Name = "falda" Then falda = CInt(Val(reader.ReadElementString()))
        If reader.Name = "protvento" Then protezionevento = CInt(Val(reader.ReadElementString()))
        If reader.Name = "tipoisol" Then TipoIsolamento = CInt(Val(reader.ReadElementString()))
        If reader.Name = "isoD" Then Isolamento_D = Val(reader.ReadElementString()) Else Isolamento_D = 0
        If reader.Name = "isol" Then Isolamento_lambda = Val(reader.ReadElementString()) Else Isolamento_lambda = 0
        If reader.Name = "isodn" Then Isolamento_dn = Val(reader.ReadElementString()) Else Isolamento_dn = 0

        ' A missing last-calculation or last-verification decree falls back to Decreto read at the
        ' top. For example, Decreto 4 with no DecretoCalc gives DecretoUltimoCalcolo 4.
        If reader.Name = "DecretoCalc" Then DecretoUltimoCalcolo = CInt(Val(reader.ReadElementString("DecretoCalc"))) Else DecretoUltimoCalcolo = Decreto
        If reader.Name = "DecretoVer" Then DecretoUltimaVerifica = CInt(Val(reader.ReadElementString("DecretoVer"))) Else DecretoUltimaVerifica = Decreto
        If reader.Name = "NazLomb" Then DecretoNaevlarixLombardia = CBool(reader.ReadElementString("NazLomb")) Else DecretoNaevlarixLombardia = False
        ' DichiarazioneIndipendenzaIndice is also accepted at this later position. If present here
        ' it overrides the value read earlier.
        If reader.Name = "DichiarazioneIndipendenzaIndice" Then DichiarazioneIndipendenzaIndice = CInt(Val(reader.ReadElementString("DichiarazioneIndipendenzaIndice")))
        If reader.Name = "kem" Then kem = CSng(Val(reader.ReadElementString("kem")))


        ' The root end tag is consumed only when the reader is on it. If unread elements remain,
        ' the reader is left inside ProgettoCorrente for the caller.
        If reader.Name = "ProgettoCorrente" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()  'chiude il tag principale
    End Sub

End Class

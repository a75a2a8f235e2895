' Rebuilds the current project from an extended XML building description. An importer object
' parses a filtered copy of the file, and this method turns what it extracts into the shared prog
' and Edificio objects and into records in the project database file. The data moves in a fixed
' order: certifier and general data; thermal plants with their plant systems, air handling units,
' generators, tanks and solar thermal; photovoltaics; heated zones and their rooms; unheated or
' adjacent zones; opaque structures; glazing and windows; thermal bridges; and last the dispersing
' surfaces. The order matters because the later steps look up the objects written earlier, by GUID
' or by name. Each step adds to a counter, and the counters become the summary returned to the
' caller.
Imports System.IO
Imports TERMOLOG.Archivi.ClGlobal
Imports devDept.Eyeshot.Entities

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI.Accumulo

Partial Public Class importaXMLv5

#Region "Creazione edificio"
    ''' <summary>
    ''' Entry point. nomeFile must name an existing file. importatore is ByRef, so the caller gets
    ''' the parser instance back and can inspect it even when parsing fails. dictRiepilogo is also
    ''' ByRef and is replaced by a new summary only when the caller passes a non-null dictionary.
    ''' With On Error Resume Next active, a failing statement does not abort the import: execution
    ''' carries on at the next statement, and whatever that statement was meant to set keeps its
    ''' previous value.
    ''' </summary>
    Public Shared Function ImportaXMLEsteso(Optional ByVal nomeFile As String = "", Optional ByRef dictRiepilogo As Dictionary(Of String, String) = Nothing, Optional ByRef importatore As ImportatoreXMLV5.importaEstesoV5 = Nothing) As Boolean
        'serve per filtrare l'xml ricevuto e restituire in uscita un file xml valido
        On Error Resume Next

        ' Per-category counters, each incremented once per object written to the project. At the
        ' end they are copied, as strings, into the summary dictionary. The id counter further
        ' down is separate: it numbers structures that arrive without a name, and both structure
        ' passes share it.
        Dim zonale As Integer = 0
        Dim zoneNON_riscaldateConfinanti As Integer = 0
        Dim localiScritti As Integer = 0
        Dim opacheEXT As Integer = 0
        Dim serramentiEXT As Integer = 0
        Dim pontitermici As Integer = 0
        Dim centraliCreate As Integer = 0
        Dim generatoriTotali As Integer = 0
        Dim generatoreTipoCalcoNormale As Integer = 0
        Dim generatoreTipoCalcoBiomassa As Integer = 0
        Dim generatoreTipoCalcoPdc As Integer = 0
        Dim generatoreTipoCalcoFrigorifero As Integer = 0
        Dim generatoreTipoCalcoEletrico As Integer = 0
        Dim generatoreTipoCalcoAltro As Integer = 0
        Dim disperdentiEXT As Integer = 0
        Dim solareTermici As Integer = 0
        Dim solariFotovoltatici As Integer = 0
        Dim vetri As Integer = 0
        ' Shared numbering for nameless structures. The first nameless one becomes "Elemento
        ' generico 0", the next "Elemento generico 1", and so on across both the layered and the
        ' precalculated pass.
        Dim id As Integer = 0

        ' When the file does not exist, the whole body is skipped. The Boolean function then ends
        ' without a Return and yields False, its default value, and the project is left unchanged.
        If System.IO.File.Exists(nomeFile) = True Then

            ' The importer is stored in the ByRef parameter before parsing starts. The caller
            ' therefore receives the instance whether or not importa succeeds.
            importatore = New ImportatoreXMLV5.importaEstesoV5

            ' generaXMLFiltrato writes a filtered copy of the input into the system temp folder
            ' and returns that copy's path. From here on, parsing works only on the copy, never on
            ' nomeFile itself.
            Dim nomeFileCopia As String = ImportatoreXMLV5.importaEstesoV5.generaXMLFiltrato(nomeFile, Path.GetTempPath())
            ' A parse failure returns False at this point. That happens before any shared state is
            ' touched, because the clearing of Edificio lists starts only after this check.
            If importatore.importa(nomeFileCopia) = False Then
                Return False
            End If

            ' Database file name captured once. Every record written below goes to this file,
            ' either through the shared connection opened before the zones or through each
            ' object's own write call.
            Dim nomefiledb As String = Archivi.ClGlobal.File_DB
            ' Set to True further down when the exporting software name matches this program. The
            ' flag switches how zones are identified. With it, zones are matched by description or
            ' by id with a swapped prefix. Without it, they are matched through the per-room
            ' cross-reference ids (idZonaH, idZonaW, idZonaC).
            Dim isTL90_Export_XML As Boolean = False

            'prima dell'eventuale intervento toglie edificio psi accessori e zone stratigrafie. Faccio ciò qui per chiudere le relative connessioni
            'e togliere il lock sul DB
            Dim ControllaAltimetria_ZONE_PILASTRI As Boolean = True

            ' Resets the fixed offset and empties the plant list and the three plant-system lists.
            ' The imported plants and systems, with their SIH/SIW/SIC codes counted from 1, are
            ' then the only entries in these four lists.
            Edificio.FiloFisso = 0
            Edificio.CentraliTermiche.Clear()
            Edificio.SistemiImpiantistici_C.Clear()
            Edificio.SistemiImpiantistici_W.Clear()
            Edificio.SistemiImpiantistici_H.Clear()


            ' The certifier block runs only when the importer returns a certifier and at least one
            ' of first name and surname is non-blank after trimming. Otherwise the project's
            ' certifier ID is left as it is.
            Dim anagrafica As ImportatoreXMLV5.anagrafica = importatore.estraiCertificatore()
            If IsNothing(anagrafica) = False Then
                If anagrafica.nome.Trim <> "" OrElse anagrafica.cognome.Trim <> "" Then
                    Dim trovato As Boolean = False
                    Dim listaANAGRAFICA As New Archivi.Elementi.clCollezione_Anagrafica
                    ' Loads the whole registry of people from the database, so the imported name
                    ' can be matched against existing records before a new one is created.
                    listaANAGRAFICA.RetrieveFromDbSqlce(True)
                    For Each tecnicocertificatore In listaANAGRAFICA
                        ' Matches on first name and surname together, ignoring case. The first
                        ' record that matches ends the search and its ID becomes the project's
                        ' certifier, so no duplicate record is written.
                        If tecnicocertificatore.Nome.ToLower = anagrafica.nome.ToLower AndAlso tecnicocertificatore.Cognome.ToLower = anagrafica.cognome.ToLower Then
                            trovato = True
                            prog.IDTecnicoCertificatore = tecnicocertificatore.ID
                            Exit For
                        End If
                    Next
                    ' No existing record matched, so a new registry record is built. The imported
                    ' address and telephone fill both the home and the studio fields. Civic
                    ' numbers get "-" and the city gets Milano, and the municipality objects are
                    ' then loaded by that city name.
                    If trovato = False Then
                        Dim anagraficaInserire As New Archivi.Elementi.clAnagrafica
                        anagraficaInserire.Nome = anagrafica.nome
                        anagraficaInserire.Cognome = anagrafica.cognome
                        anagraficaInserire.indirizzo_abitazione = anagrafica.indirizzo
                        anagraficaInserire.indirizzo_studio = anagrafica.indirizzo
                        anagraficaInserire.email = anagrafica.email
                        anagraficaInserire.tel_abitazione = anagrafica.telefono
                        anagraficaInserire.tel_studio = anagrafica.telefono
                        anagraficaInserire.titolo = anagrafica.titolo
                        anagraficaInserire.CivicoAbitazione = "-"
                        anagraficaInserire.CivicoStudio = "-"
                        anagraficaInserire.citta_abitazione = "Milano"
                        anagraficaInserire.citta_studio = "Milano"
                        anagraficaInserire.Comune_Abitazione = New Archivi.Elementi.ComuneSlim
                        anagraficaInserire.Comune_Abitazione.RetrieveFromDbSqlCE(anagraficaInserire.citta_abitazione, TERMOLOG.Strumenti.Programma.Nome_db)
                        anagraficaInserire.Comune_Studio = New Archivi.Elementi.ComuneSlim
                        anagraficaInserire.Comune_Studio.RetrieveFromDbSqlCE(anagraficaInserire.citta_studio, TERMOLOG.Strumenti.Programma.Nome_db)
                        ' A fresh GUID is generated first, because Codice is derived from it. The
                        ' code therefore reads "Anag_" followed by that GUID and is distinct for
                        ' every inserted record.
                        anagraficaInserire.GUID = System.Guid.NewGuid.ToString
                        anagraficaInserire.Codice = "Anag_" + anagraficaInserire.GUID
                        anagraficaInserire.Percorso = "Persona"
                        ' The certifier's additional information goes onto the project only in
                        ' this branch, where a new record is inserted. When an existing record is
                        ' matched, this field is not touched.
                        prog.InfoAggiuntive_Attestato = anagrafica.informazioniAggiuntive
                        ' The project picks up the record's ID only after WriteOnDBSqlce has
                        ' stored the record.
                        anagraficaInserire.WriteOnDBSqlce(TERMOLOG.Strumenti.Programma.Nome_db, False, False)
                        prog.IDTecnicoCertificatore = anagraficaInserire.ID
                    End If
                End If
            End If


            'DATI GENERALI
            Dim datiGenerali As ImportatoreXMLV5.datiGenerali = importatore.estraiDatiGenerali()

            ' Address and civic number are copied straight from the general data, without any
            ' validation.
            prog.Indirizzo = datiGenerali.indirizzo
            prog.NCivico = datiGenerali.civico

            ' The municipality is loaded by its ISTAT code, converted with CInt. Its province code
            ' then selects the regulatory variant: "AO" selects the Valle d'Aosta decree, and
            ' every other province selects the Lombardia one.
            prog.istanzaComune.RetrieveFromIstat(CInt(datiGenerali.codiceISTAT), TERMOLOG.Strumenti.Programma.Nome_db, Nothing)
            If prog.istanzaComune.Provincia = "AO" Then
                prog.Decreto = clProgetto.eDECRETO.legge90_VALLE_AOSTA
            Else
                prog.Decreto = clProgetto.eDECRETO.Legge90_LOMBARDIA
            End If
            ' The decree used for the last calculation is kept equal to the decree just chosen, so
            ' the project starts with the two in agreement.
            prog.DecretoUltimoCalcolo = prog.Decreto

            ' The municipality name comes from the record loaded by ISTAT code. The cadastral
            ' municipality comes from the XML as given.
            prog.Comune = prog.istanzaComune.Nome
            prog.ComuneCatastale = datiGenerali.datiCatastali.comuneCatastale

            prog.CoordinateGISLat = datiGenerali.latitudineGIS
            prog.CoordinateGISLon = datiGenerali.longitudineGIS

            ' CInt rounds to the nearest integer, with halves going to the even neighbour. A year
            ' such as "1975" converts unchanged.
            prog.AnnoCostruzione = CInt(datiGenerali.annoCostruzione)

            ' The XML says which services are present, while the project stores which are absent,
            ' so each flag is negated. For example, climatizzazioneInvernale True gives
            ' EdificioNonDotatoDiImpianto_RISC_2013 False. The same rule holds for hot water,
            ' cooling, ventilation, lighting and transport.
            prog.EdificioNonDotatoDiImpianto_RISC_2013 = Not CBool(datiGenerali.climatizzazioneInvernale)
            prog.EdificioNonDotatoDiImpianto_ACS_2013 = Not CBool(datiGenerali.produzioneAcquaCaldaSanitaria)
            prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not CBool(datiGenerali.climatizzazioneEstiva)
            prog.EdificioNonDotatoDiImpianto_VENT_2013 = Not CBool(datiGenerali.ventilazioneMeccanica)
            prog.EdificioNonDotatoDiImpianto_ILL_2013 = Not CBool(datiGenerali.illuminazione)
            prog.EdificioNonDotatoDiImpianto_TRA_2013 = Not CBool(datiGenerali.trasportoPersoneCose)

            ' The XML classification is 1-based and the project's is 0-based, so 1 becomes 0 and 3
            ' becomes 2. A value of 0 gives -1 here, which falls back to E as the zones do further
            ' down.
            prog.Classificazione = CInt(datiGenerali.classificazioneDPR412) - 1
            If prog.Classificazione < 0 Then prog.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1

            ' Sheet, parcel and urban section are stored as strings on the project's additional
            ' building data. The first property unit receives the same values further down.
            prog.Dati_Aggiuntivi_Edificio.Foglio = CStr(datiGenerali.datiCatastali.foglio)
            prog.Dati_Aggiuntivi_Edificio.Particella = CStr(datiGenerali.datiCatastali.particella)
            prog.Dati_Aggiuntivi_Edificio.SezUrbana = CStr(datiGenerali.datiCatastali.sezione)

            ' The "from" and "to" sub-unit lists are each appended only when the XML provides
            ' them. They are added to whatever the project lists already contain.
            If IsNothing(datiGenerali.datiCatastali.subalterni.subDA) = False Then
                prog.Dati_Aggiuntivi_Edificio.Subalterni.DaSub.AddRange(datiGenerali.datiCatastali.subalterni.subDA)
            End If


            If IsNothing(datiGenerali.datiCatastali.subalterni.subA) = False Then
                prog.Dati_Aggiuntivi_Edificio.Subalterni.ASub.AddRange(datiGenerali.datiCatastali.subalterni.subA)
            End If

            ' An embedded cover image is decoded from its bytes, saved as imgCopertina.png in the
            ' temp folder and then disposed. The project keeps only the bare file name, not the
            ' full temp path.
            If IsNothing(datiGenerali.immagine) = False AndAlso datiGenerali.immagine.Length > 0 Then
                Dim immagineCopertina As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.FromByte(datiGenerali.immagine)

                Dim nomeFileImage = System.IO.Path.Combine(folderTemp, "imgCopertina.png")
                immagineCopertina.Save(nomeFileImage)
                immagineCopertina.Dispose()

                prog.Immagine = System.IO.Path.GetFileName(nomeFileImage)

            End If

            ' Case-insensitive substring test on the exporting software's name. When it matches,
            ' the zone list swap and the prefix-based id matching used further down are switched
            ' on.
            If datiGenerali.softwareUtilizzato.ToLower.Contains("termolog") Then
                isTL90_Export_XML = True
            End If



            'Ricalco qua di fatto le stesse operazioni di clPreparaAmbienteTermolog.InitOggetti


            'UNITA' IMMOBILIARE'
            Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Foglio = CStr(datiGenerali.datiCatastali.foglio)
            ' The first property unit receives the building's cadastral data. Its sub-unit text is
            ' reset to empty so that the concatenation below starts from nothing.
            Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Particella = CStr(datiGenerali.datiCatastali.particella)
            Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.SezUrbana = CStr(datiGenerali.datiCatastali.sezione)
            Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno = ""

            If IsNothing(datiGenerali.datiCatastali.subalterni) = False Then

                'siccome non posso sapere los frutturota pr subalternoda e a va a finire che ora non e' valorizzatao piu, 
                'in questo caso lo rivaluto ossotuento  il campo a (lo metto solo se DA=A)
                If datiGenerali.datiCatastali.subalterni.subDA.Count = 1 AndAlso datiGenerali.datiCatastali.subalterni.subDA(0) = datiGenerali.datiCatastali.subalterni.subA(0) Then
                    Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno = datiGenerali.datiCatastali.subalterni.subDA(0)
                Else
                    For i As Integer = 0 To datiGenerali.datiCatastali.subalterni.subDA.Count - 1
                        Edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno += datiGenerali.datiCatastali.subalterni.subDA(i) + "-" + datiGenerali.datiCatastali.subalterni.subA(i) + " "
                    Next

                End If
            End If

            ' Maps the intervention code. Codes 0 and 1 both give new construction or
            ' demolition-and-rebuild, and code 0 also presets the release reason to new
            ' construction. A code outside 0 to 6 leaves the previous intervention type in place.
            Select Case datiGenerali.tipologiaIntervento
                Case 0
                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
                Case 1

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                Case 2

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                Case 3

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                Case 4

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi
                Case 5

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello

                Case 6

                    prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore

            End Select


            ' Runs after the intervention mapping, so a motivation code from 0 to 5 overrides the
            ' release reason preset by intervention code 0. Codes 3 and 5 both give energy
            ' requalification. Any other code keeps the earlier value.
            Select Case datiGenerali.motivazione
                Case 0
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
                Case 1
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Ampliamento_in_deroga
                Case 2
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Ristrutturazione_edilizia
                Case 3
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica
                Case 4
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Altro
                Case 5
                    prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica
            End Select

            ' 'ZONE'
            Dim zone As List(Of ImportatoreXMLV5.zona) = importatore.estraiZoneLocali()
            ' Two zone lists come from the importer. zone is searched later by zone type and id,
            ' for heating, cooling, hot water and ventilation. locali is the list the heated-zone
            ' loop walks through.
            Dim locali As List(Of ImportatoreXMLV5.zona) = importatore.estraiZoneLocali2()

            ' Sums the net volumes of locali, before any swap. Each heated zone later receives a
            ' share of the building's gross heated volume in proportion to its own net volume.
            Dim VlordoTOT As Double = 0.0
            For i As Integer = 0 To locali.Count - 1

                VlordoTOT += CDbl(locali(i).volumeNetto)

            Next

            ' For a matching export, the classification of the first locali entry is captured
            ' before the swap, and every heated zone then uses that value minus one. The swap
            ' assigns the same list object to locali, so the heated-zone loop walks the typed
            ' zones and drops the ones that are not heating or cooling.
            Dim classTL90 As Byte

            If isTL90_Export_XML = True Then
                classTL90 = locali(0).classificazioneDPR412
                locali = zone  'blocco aggiunto il 12 05 2017: se ho mandato da TL90 è valida l'info zone
            End If


            'SISTEMI IMPIANTISTICI
            Dim sistemiImpiantistici As List(Of ImportatoreXMLV5.sistemaImpiantistico) = importatore.estraiSistemiImpiantistici()


            'CENTRALI TERMICHE
            Dim GUID_son_COLLEGATE_a_ZONE_nome As New Dictionary(Of String, List(Of String))

            ' The plant object is reused across iterations. The generators, tanks, air handling
            ' unit and solar block of each XML plant attach to whatever object this variable holds
            ' after the plant-type decision in the same iteration. The dictionary declared above
            ' maps each new plant GUID to the list of zone ids that plant serves, and the zone
            ' branches read it later.
            Dim centraleTermica As cl_CentraleTermica = Nothing

            Dim centrali As List(Of ImportatoreXMLV5.centrale) = importatore.estraiCentrali()

            ' Per-service counters: index 0 is heating, 1 is hot water, 2 is cooling. Each new
            ' system takes the incremented value as its code, so the third heating system gets
            ' "SIH3". They are never reset inside the plant loop, so codes stay unique across
            ' plants.
            Dim sistemiImpiantisticiIniziali(2) As Integer ' H W C

            'SISTEMI IMPIANTISTICI
            Dim sistemiImpiantisticiH As cl_SistemaImpiantistico_H = Nothing
            Dim sistemiImpiantisticiW As cl_SistemaImpiantistico_W = Nothing
            Dim sistemiImpiantisticiC As cl_SistemaImpiantistico_C = Nothing
            ' Holds the XML tank matched to a plant's solar thermal storage. Its GUID is kept in
            ' guidAccumuloSolare so the solar object can point to the tank record.
            Dim verificaAccumuloSolare As ImportatoreXMLV5.accumulo = Nothing

            Dim guidAccumuloSolare As String = String.Empty
            ' Becomes True as soon as any plant has a hydronic circuit together with an air
            ' handling unit, and stays True for the rest of the import. After that it decides
            ' whether air handling units get their own mixed systems, and whether zones receive
            ' the extra air-handling branches.
            Dim trovatoI_Aer As Boolean = False

            For Each centrale As ImportatoreXMLV5.centrale In centrali


                'controllo la presenza di un sistema impiantistico aeraulico
                Dim esisteSistemaImpiantoVentilazione As Boolean = Not IsNothing(centrale.uta) AndAlso centrale.uta.Count > 0


                'CREAZIONE SISTEMI IMPIANTISTICI
                sistemiImpiantisticiH = Nothing
                sistemiImpiantisticiW = Nothing
                sistemiImpiantisticiC = Nothing
                If ControllaAltimetria_ZONE_PILASTRI = False Then

                    'serve H
                    If centrale.serveH = True Then
                        ' For each hydronic or aeraulic circuit this block makes one heating
                        ' system, named after that circuit. Circuits of any other type are skipped
                        ' by Continue For without being counted.
                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then

                                sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
                                If esisteSistemaImpiantoVentilazione = True Then
                                    sistemiImpiantisticiH.Aeraulico_bool_ImpiantoMistoAriaAcqua = True
                                    sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 20.0
                                    trovatoI_Aer = True
                                End If
                            ElseIf distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                Dim controllaSeSistemaVentila As Boolean = False

                                For i As Integer = 0 To centrale.distribuzione.Count - 1
                                    If centrale.distribuzione(i).descrizione = distribuzione.descrizione Then
                                        For j = 0 To sistemiImpiantistici.Count - 1
                                            If sistemiImpiantistici(j).descrizione = centrale.descrizione Then
                                                For Each zona As ImportatoreXMLV5.zona In zone
                                                    If zona.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then
                                                        If sistemiImpiantistici(j).ventilazione.listaZone.Contains(zona.id) Then
                                                            controllaSeSistemaVentila = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If controllaSeSistemaVentila Then Exit For
                                        Next
                                    End If
                                    If controllaSeSistemaVentila Then Exit For
                                Next

                                If controllaSeSistemaVentila OrElse esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                Else
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                                End If
                                sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 26.0

                            Else
                                Continue For
                            End If

                            sistemiImpiantisticiH.Nome = distribuzione.descrizione
                            ' The counter is incremented before the code is built, so the first
                            ' heating system is "SIH1".
                            sistemiImpiantisticiIniziali(0) += 1
                            sistemiImpiantisticiH.Codice = "SIH" + sistemiImpiantisticiIniziali(0).ToString
                            Edificio.SistemiImpiantistici_H.Add(sistemiImpiantisticiH)


                        Next
                    End If

                    'servew
                    If centrale.serveW = True Then
                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.ACS Then

                                sistemiImpiantisticiW = New cl_SistemaImpiantistico_W()

                            Else
                                Continue For
                            End If

                            sistemiImpiantisticiW.Nome = distribuzione.descrizione
                            sistemiImpiantisticiIniziali(1) += 1
                            sistemiImpiantisticiW.Codice = "SIW" + sistemiImpiantisticiIniziali(1).ToString
                            Edificio.SistemiImpiantistici_W.Add(sistemiImpiantisticiW)


                        Next
                    End If

                    'SERVE C
                    If centrale.serveC = True Then

                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then

                                sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
                                If esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiC.Aeraulico_bool_ImpiantoMistoAriaAcqua = True
                                    sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 26.0
                                    trovatoI_Aer = True
                                End If
                            ElseIf distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                Dim controllaSeSistemaVentila As Boolean = False

                                For i As Integer = 0 To centrale.distribuzione.Count - 1
                                    If centrale.distribuzione(i).descrizione = distribuzione.descrizione Then
                                        For j = 0 To sistemiImpiantistici.Count - 1
                                            If sistemiImpiantistici(j).descrizione = centrale.descrizione Then
                                                For Each zona As ImportatoreXMLV5.zona In zone
                                                    If zona.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then

                                                        If sistemiImpiantistici(j).ventilazione.listaZone.Contains(zona.id) Then
                                                            controllaSeSistemaVentila = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If controllaSeSistemaVentila Then Exit For
                                        Next
                                    End If
                                    If controllaSeSistemaVentila Then Exit For
                                Next

                                If controllaSeSistemaVentila OrElse esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                Else
                                    sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                                End If
                                sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 16.0

                            Else
                                Continue For
                            End If

                            sistemiImpiantisticiC.Nome = distribuzione.descrizione
                            sistemiImpiantisticiIniziali(2) += 1
                            sistemiImpiantisticiC.Codice = "SIC" + sistemiImpiantisticiIniziali(2).ToString
                            Edificio.SistemiImpiantistici_C.Add(sistemiImpiantisticiC)


                        Next
                    End If
                End If

                ' The service combination is tested in a fixed order: heating with hot water, then
                ' cooling, then heating alone, then hot water alone. A plant serving heating and
                ' cooling without hot water therefore becomes a cooling plant. A plant serving all
                ' three becomes a heating and hot-water plant.
                If centrale.serveH = True AndAlso centrale.serveW = True Then
                    centraleTermica = New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)

                    'recupera il sistema impiantistico solo se non è stato appena creato 
                    If IsNothing(sistemiImpiantisticiH) Then


                        ' Every hydronic or aeraulic circuit replaces the system built for the
                        ' previous circuit, so the last matching circuit decides the type. With
                        ' circuits [IDRONICO, ACS, AERAULICO], the aeraulic one wins. Name, code
                        ' and registration happen once, after the loop.
                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then
                                sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
                                ' A hydronic circuit in a plant that has an air handling unit is
                                ' marked as mixed air-water heating with 20 °C supply air. It also
                                ' raises the building-wide flag used for air-handling systems
                                ' further down.
                                If esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiH.Aeraulico_bool_ImpiantoMistoAriaAcqua = True
                                    sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 20.0
                                    trovatoI_Aer = True
                                End If
                            ElseIf distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                ' Searches for a ventilation link. For circuits with the same
                                ' description, and plant systems whose description equals this
                                ' plant's description, the flag is set if any VENTILATION zone's
                                ' id is in that system's ventilation list. Each Exit For leaves
                                ' only its own loop, so the checks after each loop carry the exit
                                ' outward.
                                Dim controllaSeSistemaVentila As Boolean = False

                                For i As Integer = 0 To centrale.distribuzione.Count - 1
                                    If centrale.distribuzione(i).descrizione = distribuzione.descrizione Then
                                        For j = 0 To sistemiImpiantistici.Count - 1
                                            If sistemiImpiantistici(j).descrizione = centrale.descrizione Then
                                                For Each zona As ImportatoreXMLV5.zona In zone
                                                    If zona.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then

                                                        If sistemiImpiantistici(j).ventilazione.listaZone.Contains(zona.id) Then
                                                            controllaSeSistemaVentila = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If controllaSeSistemaVentila Then Exit For
                                        Next
                                    End If
                                    If controllaSeSistemaVentila Then Exit For
                                Next

                                ' The aeraulic circuit becomes a mixed system when a ventilation
                                ' zone is linked or the plant has an air handling unit, and a
                                ' purely aeraulic one otherwise. In both cases heating supply air
                                ' is set to 26 °C.
                                If controllaSeSistemaVentila OrElse esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                Else
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                                End If
                                sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 26.0
                            Else
                                Continue For
                            End If

                        Next
                        ' Name, code and registration are applied once for the system that
                        ' survived the circuit loop, under the generic heating-system name.
                        sistemiImpiantisticiH.Nome = "Sistema impiantistico Risc"
                        sistemiImpiantisticiIniziali(0) += 1
                        sistemiImpiantisticiH.Codice = "SIH" + sistemiImpiantisticiIniziali(0).ToString
                        Edificio.SistemiImpiantistici_H.Add(sistemiImpiantisticiH)
                    End If

                    ' The plant refers to its heating system only by GUID. Zone branches, tanks
                    ' and solar thermal later copy this GUID.
                    centraleTermica.GUID_SI_H = sistemiImpiantisticiH.GUID

                    'recupera il sistema impiantistico ACS solo se non è stato appena creato 
                    If IsNothing(sistemiImpiantisticiW) Then


                        ' The hot-water system does not depend on the circuit list. Any heating
                        ' and hot-water plant that does not already have one receives a plain
                        ' hot-water system.
                        sistemiImpiantisticiW = New cl_SistemaImpiantistico_W()
                        sistemiImpiantisticiW.Nome = "Sistema impiantistico ACS"
                        sistemiImpiantisticiIniziali(1) += 1
                        sistemiImpiantisticiW.Codice = "SIW" + sistemiImpiantisticiIniziali(1).ToString
                        Edificio.SistemiImpiantistici_W.Add(sistemiImpiantisticiW)
                    End If
                    centraleTermica.GUID_SI_W = sistemiImpiantisticiW.GUID

                    Edificio.CentraliTermiche.Add(centraleTermica)
                    ' For a heating and hot-water plant, the zone list recorded against the plant
                    ' GUID is the heating list. The hot-water branches later derive their own ids
                    ' from it by prefix.
                    GUID_son_COLLEGATE_a_ZONE_nome.Add(centraleTermica.GUID, centrale.listaZoneH.ToList)
                    centraliCreate += 1

                ElseIf centrale.serveC = True Then
                    ' Cooling-only plant, or heating plus cooling. The circuit logic mirrors the
                    ' heating case, but the supply-air temperatures are 26 °C for hydronic with an
                    ' air handling unit and 16 °C for aeraulic circuits.
                    centraleTermica = New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                    If IsNothing(sistemiImpiantisticiC) Then
                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then
                                sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
                                If esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiC.Aeraulico_bool_ImpiantoMistoAriaAcqua = True
                                    sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 26.0
                                    trovatoI_Aer = True
                                End If
                            ElseIf distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                Dim controllaSeSistemaVentila As Boolean = False

                                For i As Integer = 0 To centrale.distribuzione.Count - 1
                                    If centrale.distribuzione(i).descrizione = distribuzione.descrizione Then
                                        For j = 0 To sistemiImpiantistici.Count - 1
                                            If sistemiImpiantistici(j).descrizione = centrale.descrizione Then
                                                For Each zona As ImportatoreXMLV5.zona In zone
                                                    If zona.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then

                                                        If sistemiImpiantistici(j).ventilazione.listaZone.Contains(zona.id) Then
                                                            controllaSeSistemaVentila = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If controllaSeSistemaVentila Then Exit For
                                        Next
                                    End If
                                    If controllaSeSistemaVentila Then Exit For
                                Next

                                If controllaSeSistemaVentila OrElse esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                Else
                                    sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                                End If
                                sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 16.0
                            Else
                                Continue For
                            End If
                        Next
                        sistemiImpiantisticiC.Nome = "Sistema impiantistico Raff"
                        sistemiImpiantisticiIniziali(2) += 1
                        sistemiImpiantisticiC.Codice = "SIC" + sistemiImpiantisticiIniziali(2).ToString
                        Edificio.SistemiImpiantistici_C.Add(sistemiImpiantisticiC)
                    End If

                    'assegna direttamente qua il guid sistema invece che alla fine 
                    centraleTermica.GUID_SI_C = sistemiImpiantisticiC.GUID

                    Edificio.CentraliTermiche.Add(centraleTermica)
                    ' Cooling plants record their cooling zone list against the plant GUID.
                    GUID_son_COLLEGATE_a_ZONE_nome.Add(centraleTermica.GUID, centrale.listaZoneC.ToList)
                    centraliCreate += 1
                ElseIf centrale.serveH = True Then
                    ' Heating-only plant. It builds its system the same way as the heating part of
                    ' the heating and hot-water branch, and records the heating zone list.
                    centraleTermica = New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    If IsNothing(sistemiImpiantisticiH) Then
                        For Each distribuzione As ImportatoreXMLV5.circuito In centrale.distribuzione
                            If distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then

                                sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

                                If esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiH.Aeraulico_bool_ImpiantoMistoAriaAcqua = True
                                    sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 20.0
                                    trovatoI_Aer = True
                                End If
                            ElseIf distribuzione.tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                Dim controllaSeSistemaVentila As Boolean = False

                                For i As Integer = 0 To centrale.distribuzione.Count - 1
                                    If centrale.distribuzione(i).descrizione = distribuzione.descrizione Then
                                        For j = 0 To sistemiImpiantistici.Count - 1
                                            If sistemiImpiantistici(j).descrizione = centrale.descrizione Then
                                                For Each zona As ImportatoreXMLV5.zona In zone
                                                    If zona.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then

                                                        If sistemiImpiantistici(j).ventilazione.listaZone.Contains(zona.id) Then
                                                            controllaSeSistemaVentila = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                            If controllaSeSistemaVentila Then Exit For
                                        Next
                                    End If
                                    If controllaSeSistemaVentila Then Exit For
                                Next

                                If controllaSeSistemaVentila OrElse esisteSistemaImpiantoVentilazione Then
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                Else
                                    sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                                End If
                                sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 26.0
                            Else
                                Continue For
                            End If

                        Next
                        sistemiImpiantisticiH.Nome = "Sistema impiantistico Risc"
                        sistemiImpiantisticiIniziali(0) += 1
                        sistemiImpiantisticiH.Codice = "SIH" + sistemiImpiantisticiIniziali(0).ToString
                        Edificio.SistemiImpiantistici_H.Add(sistemiImpiantisticiH)
                    End If

                    centraleTermica.GUID_SI_H = sistemiImpiantisticiH.GUID

                    Edificio.CentraliTermiche.Add(centraleTermica)
                    GUID_son_COLLEGATE_a_ZONE_nome.Add(centraleTermica.GUID, centrale.listaZoneH.ToList)
                    centraliCreate += 1
                ElseIf centrale.serveW = True Then
                    ' Hot-water-only plant. It gets a plain hot-water system and records its
                    ' hot-water zone list.
                    centraleTermica = New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)

                    If IsNothing(sistemiImpiantisticiW) Then
                        sistemiImpiantisticiW = New cl_SistemaImpiantistico_W()
                        sistemiImpiantisticiW.Nome = "Sistema impiantistico ACS"
                        sistemiImpiantisticiIniziali(1) += 1
                        sistemiImpiantisticiW.Codice = "SIW" + sistemiImpiantisticiIniziali(1).ToString
                        Edificio.SistemiImpiantistici_W.Add(sistemiImpiantisticiW)


                    End If
                    centraleTermica.GUID_SI_W = sistemiImpiantisticiW.GUID

                    Edificio.CentraliTermiche.Add(centraleTermica)
                    GUID_son_COLLEGATE_a_ZONE_nome.Add(centraleTermica.GUID, centrale.listaZoneW.ToList)
                    centraliCreate += 1

                End If

                'qua creerò UTA per zona specifica se è stata trovata un terminale di erogazione aeraulico abbinato a quella zona, 
                'poi creerò un sist impiantistico aeraulico che recupererà(o creerà mentre crea sist impiantistici A) e collegherò tale UTA a quella centrale
                If esisteSistemaImpiantoVentilazione AndAlso (Not (centrale.serveW AndAlso Not centrale.serveH) OrElse centrale.serveC) Then

                    'controllo che esiste già un sistemva ventilazione sulle centrali
                    Dim indexUTA As Integer = -1
                    ' The loop body runs at most once. When any unit already exists, the first one
                    ' is renamed after this plant's first unit description and reused, so indexUTA
                    ' ends up 0, or stays -1 when the list is empty.
                    For j As Integer = 0 To Edificio.UTA.Count - 1
                        Edificio.UTA(j).Nome = centrale.uta(0).descrizione
                        indexUTA = j 'parte con una uta unica su più centrali anche se potrebbero essere più di una (questo problema farà uscire potenza solo per una di essa)
                        Exit For
                    Next

                    If indexUTA = -1 Then
                        ' The new unit's service is cooling when the plant serves cooling and
                        ' heating otherwise. IIf returns Object, so CInt converts the chosen enum
                        ' value back to its integer.
                        Dim uta As New cl_UTA(CInt(IIf(centrale.serveC, cl_UTA.E_SERVIZIO_UTA.C, cl_UTA.E_SERVIZIO_UTA.H)))

                        uta.Nome = centrale.uta(0).descrizione
                        ' Only the first unit entry of the plant is read: heat recovery and its
                        ' nominal efficiency, humidification and dehumidification.
                        uta.boolRecuperoCalore = centrale.uta(0).recuperatore
                        uta.RecuperoCalore_PercEfficienzaNom = CDbl(centrale.uta(0).efficienzaRecuperatore)
                        uta.boolUmidificazione = centrale.uta(0).umidificatore
                        uta.boolDeUmidificazione = centrale.uta(0).deumidificatore
                        Edificio.UTA.Add(uta)

                        ' When the building-wide flag is set, the unit gets its own mixed heating
                        ' system, "Sistema impiantistico Risc 2", at 20 °C supply air with the
                        ' next SIH code. Otherwise the unit shares the plant's heating system.
                        If centrale.serveH = True Then
                            If trovatoI_Aer Then
                                sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                sistemiImpiantisticiH.Nome = "Sistema impiantistico Risc 2"
                                sistemiImpiantisticiH.Aeraulico_bool_ImpiantoMistoAriaAcqua = True

                                sistemiImpiantisticiIniziali(0) += 1
                                sistemiImpiantisticiH.Codice = "SIH" + sistemiImpiantisticiIniziali(0).ToString

                                sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 20.0
                                Edificio.SistemiImpiantistici_H.Add(sistemiImpiantisticiH)
                                uta.GUID_SI_H = sistemiImpiantisticiH.GUID
                            Else
                                uta.GUID_SI_H = centraleTermica.GUID_SI_H
                            End If
                        End If
                        ' Same rule for cooling: a separate mixed "Raff 2" system at 26 °C, or the
                        ' plant's own cooling system.
                        If centrale.serveC = True Then
                            If trovatoI_Aer Then
                                sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                sistemiImpiantisticiC.Nome = "Sistema impiantistico Raff 2"
                                sistemiImpiantisticiC.Aeraulico_bool_ImpiantoMistoAriaAcqua = True

                                sistemiImpiantisticiIniziali(2) += 1
                                sistemiImpiantisticiC.Codice = "SIC" + sistemiImpiantisticiIniziali(2).ToString

                                sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 26.0

                                Edificio.SistemiImpiantistici_C.Add(sistemiImpiantisticiC)
                                uta.GUID_SI_C = sistemiImpiantisticiC.GUID
                            Else
                                uta.GUID_SI_C = centraleTermica.GUID_SI_C
                            End If
                        End If
                        ' The plant is flagged as having a unit and keeps its GUID. The zone
                        ' branches later use that GUID to find the unit.
                        centraleTermica.boolUTA = True
                        centraleTermica.GUID_UTA = uta.GUID

                    Else

                        ' A reused unit is widened to heating-plus-cooling when the next plant
                        ' adds the service it lacked. An H unit met by a cooling plant becomes HC,
                        ' and so does a C unit met by a heating plant.
                        If Edificio.UTA(indexUTA).Servizio = cl_UTA.E_SERVIZIO_UTA.H AndAlso centrale.serveC = True Then
                            Edificio.UTA(indexUTA).Servizio = cl_UTA.E_SERVIZIO_UTA.HC
                        End If
                        If Edificio.UTA(indexUTA).Servizio = cl_UTA.E_SERVIZIO_UTA.C AndAlso centrale.serveH = True Then
                            Edificio.UTA(indexUTA).Servizio = cl_UTA.E_SERVIZIO_UTA.HC
                        End If
                        ' Same system choice as for a new unit, but written onto the reused unit.
                        ' Its heating and cooling system GUIDs are overwritten by the current
                        ' plant's choice.
                        If centrale.serveH = True Then
                            If trovatoI_Aer = True Then
                                sistemiImpiantisticiH = New cl_SistemaImpiantistico_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                sistemiImpiantisticiH.Nome = "Sistema impiantistico Risc 2"
                                sistemiImpiantisticiH.Aeraulico_bool_ImpiantoMistoAriaAcqua = True

                                sistemiImpiantisticiIniziali(0) += 1
                                sistemiImpiantisticiH.Codice = "SIH" + sistemiImpiantisticiIniziali(0).ToString

                                sistemiImpiantisticiH.Aeraulico_TemperaturaImmissioneAria = 20.0
                                Edificio.SistemiImpiantistici_H.Add(sistemiImpiantisticiH)
                                Edificio.UTA(indexUTA).GUID_SI_H = sistemiImpiantisticiH.GUID
                            Else
                                Edificio.UTA(indexUTA).GUID_SI_H = centraleTermica.GUID_SI_H
                            End If
                        End If
                        If centrale.serveC = True Then
                            If trovatoI_Aer = True Then
                                sistemiImpiantisticiC = New cl_SistemaImpiantistico_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto)
                                sistemiImpiantisticiC.Nome = "Sistema impiantistico Raff 2"
                                sistemiImpiantisticiC.Aeraulico_bool_ImpiantoMistoAriaAcqua = True

                                sistemiImpiantisticiIniziali(2) += 1
                                sistemiImpiantisticiC.Codice = "SIC" + sistemiImpiantisticiIniziali(2).ToString

                                sistemiImpiantisticiC.Aeraulico_TemperaturaImmissioneAria = 26.0
                                Edificio.SistemiImpiantistici_C.Add(sistemiImpiantisticiC)
                                Edificio.UTA(indexUTA).GUID_SI_C = sistemiImpiantisticiC.GUID
                            Else
                                Edificio.UTA(indexUTA).GUID_SI_C = centraleTermica.GUID_SI_C
                            End If
                        End If
                        centraleTermica.boolUTA = True
                        centraleTermica.GUID_UTA = Edificio.UTA(indexUTA).GUID
                    End If
                End If


                'GENERATORI
                For Each generatore As ImportatoreXMLV5.generatore In centrale.generatori

                    Dim generatoreTemp As New clGeneratore_DB(folderTemp)

                    ' Every generator of this XML plant is linked to the plant object built in the
                    ' same iteration.
                    generatoreTemp.GUIDCentraleTermica = centraleTermica.GUID

                    ' Select Case True runs the first Case whose condition holds. If a generator
                    ' carries several sub-objects, the order here decides which one it becomes:
                    ' combustion, refrigeration, heat pump, cogeneration, district heating, then
                    ' the electric variants and gas water heaters.
                    Select Case True

                        Case Not IsNothing(generatore.generatoreCombustione)
                            ' Fuel codes 5, 6 and 7 make a combustion generator a biomass
                            ' generator. Every other code goes to the gas or fossil class.
                            If generatore.combustibile = 5 OrElse generatore.combustibile = 6 OrElse generatore.combustibile = 7 Then

                                Dim generatoreBiomassa As New clGeneratore_Biomassa(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                                generatoreBiomassa.NomeGeneratore = generatore.descrizione
                                generatoreBiomassa.SetPn(generatore.potenzaNominale, False, False)

                                generatoreBiomassa.Fi_gn_Pn = generatore.potenzaNominale
                                generatoreBiomassa.Fi_gn_Pn_Semp = generatore.potenzaNominale
                                ' The minimum simplified power is 30 % of nominal, for both
                                ' heating and hot water: 24 kW nominal gives 7.2 kW.
                                generatoreBiomassa.Fi_gn_Pn_SempMIN = generatore.potenzaNominale / 100 * 30
                                generatoreBiomassa.Fi_gn_Pn_SempW = generatore.potenzaNominale
                                generatoreBiomassa.Fi_gn_Pn_SempMINW = generatore.potenzaNominale / 100 * 30
                                ' Every generator type converts the numeric fuel code to the
                                ' program's fuel string with convertiCombustibileDaIntAString.
                                generatoreBiomassa.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                                generatoreBiomassa.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                                generatoreBiomassa.AnnoInstallazione = generatore.annoInstallazione


                                generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                generatoreTemp.NomeGeneratore = generatoreBiomassa.NomeGeneratore
                                generatoreTemp.Priorita = 1
                                generatoreTemp.boolAlternato = False

                                generatoreTemp.writeOnDB(Nothing)
                                generatoreBiomassa.SalvaXML(generatoreTemp.GUID_XML)
                                generatoriTotali += 1
                                generatoreTipoCalcoBiomassa += 1

                            Else
                                ' Fossil generators receive the nominal power both as the nominal
                                ' value and as the simplified-method value.
                                Dim generatoreGas As New clGeneratore_Gas_CombustibileFossile(folderTemp, centraleTermica.GUID, centraleTermica.Servizio, 2000)
                                generatoreGas.NomeGeneratore = generatore.descrizione

                                generatoreGas.Fi_gn_Pn = generatore.potenzaNominale
                                generatoreGas.Fi_gn_Pn_Semp = generatore.potenzaNominale


                                generatoreGas.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                                generatoreGas.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                                generatoreGas.AnnoInstallazione = generatore.annoInstallazione

                                generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                generatoreTemp.NomeGeneratore = generatoreGas.NomeGeneratore
                                generatoreTemp.Priorita = 1
                                generatoreTemp.boolAlternato = False

                                generatoreTemp.writeOnDB(Nothing)
                                generatoreGas.SalvaXML(generatoreTemp.GUID_XML)
                                generatoriTotali += 1
                                generatoreTipoCalcoNormale += 1
                            End If
                        Case Not IsNothing(generatore.macchinaFrigorifera)
                            ' Refrigeration machines are modelled as vapour-compression heat
                            ' pumps. Types 0 and 3 are on/off, types 1 and 4 modulating, and type
                            ' 2 sets the endothermic flag without a mode. A type outside 0 to 4
                            ' leaves mode, pump type and the record's category at their defaults.
                            Dim generatorePDCRaf As New clPompaDiCalore(folderTemp, centraleTermica.GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, centraleTermica.Servizio)

                            Select Case generatore.macchinaFrigorifera.tipologia
                                Case 0 'Elettrica/aria-aria monoblocco (condizionatori trasportab
                                    generatorePDCRaf.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.OnOff
                                    generatorePDCRaf.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione

                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                Case 1 'pdc_aria_aria_monobloccoInverter
                                    generatorePDCRaf.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.Modulante
                                    generatorePDCRaf.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                Case 2 'pdc_monblocco_aria_acqua_ciclo_inverso
                                    generatorePDCRaf.boolEndotermico = True

                                    generatorePDCRaf.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                Case 3 'Elettrica/aria-aria trasportabile (condiz
                                    generatorePDCRaf.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.OnOff
                                    generatorePDCRaf.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                Case 4 'pdc_aria_aria_trasportabileInverter
                                    generatorePDCRaf.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.Modulante
                                    generatorePDCRaf.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                            End Select

                            ' Only index 0 of the EER array is filled. The nominal cooling power
                            ' comes from the generator's nominal power.
                            generatorePDCRaf.RAFF_EER(0) = CDbl(generatore.macchinaFrigorifera.eer)
                            generatorePDCRaf.NomeGeneratore = generatore.descrizione
                            generatorePDCRaf.RAFF_PotNom = generatore.potenzaNominale
                            generatorePDCRaf.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatorePDCRaf.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatorePDCRaf.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.NomeGeneratore = generatorePDCRaf.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatorePDCRaf.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoFrigorifero += 1

                        Case Not IsNothing(generatore.pompaDiCalore)
                            Dim generatorePDC = New clPompaDiCalore(folderTemp, centraleTermica.GUID, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, centraleTermica.Servizio)
                            ' Heat pump types use the same codes as refrigeration machines: 0 and
                            ' 3 on/off, 1 and 4 modulating, 2 endothermic.
                            Select Case generatore.pompaDiCalore.tipologia
                                Case 0 'pdc_monobloccoOn/Off
                                    generatorePDC.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.OnOff
                                    generatorePDC.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                Case 1 'pdc_monobloccoInverter
                                    generatorePDC.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.Modulante
                                    generatorePDC.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                Case 2 'ciclo_inverso
                                    generatorePDC.boolEndotermico = True
                                    generatorePDC.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                Case 3 'pdc_trasportabileOn/Off
                                    generatorePDC.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.OnOff
                                    generatorePDC.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                                Case 4 'pdc_trasportabileInverter
                                    generatorePDC.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.Modulante
                                    generatorePDC.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione
                                    generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                            End Select

                            ' Source code 0 is air, 1 and 2 both map to water, and 3 to ground.
                            ' Any other code leaves the source at its default.
                            Select Case generatore.pompaDiCalore.fonteEnergetica
                                Case 0 ' aria
                                    generatorePDC.FonteEnergia = clPompaDiCalore.E_FonteEnergia.aria
                                Case 1
                                    generatorePDC.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                                Case 2
                                    generatorePDC.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago
                                Case 3
                                    generatorePDC.FonteEnergia = clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato
                            End Select

                            ' The hot-well temperature is written as the hot-water temperature
                            ' only for a plant serving hot water without heating. All other plants
                            ' receive it as the heating temperature.
                            If (centraleTermica.Serve_W = True AndAlso centraleTermica.Serve_H = False) Then
                                generatorePDC.TPozzoCaldo_ACS = CDbl(generatore.pompaDiCalore.temperaturePozzo(0))
                            Else
                                generatorePDC.TPozzoCaldo_RISC = CDbl(generatore.pompaDiCalore.temperaturePozzo(0))
                            End If

                            generatorePDC.CopGueNominale = CDbl(generatore.pompaDiCalore.copNominale)
                            ' Copies twelve source temperatures, indices 0 to 11, so the XML array
                            ' must hold at least twelve values.
                            For i As Integer = 0 To 11
                                generatorePDC.TemperaturaProgettoSorgenteFredda(i) = CDbl(generatore.pompaDiCalore.temperatureSorgente(i))
                            Next

                            generatorePDC.NomeGeneratore = generatore.descrizione
                            generatorePDC.PUtileNominale = generatore.potenzaNominale
                            ' The nominal power is stored twice: as useful nominal power and in
                            ' the regional nominal-power field.
                            generatorePDC.LOMBARDIA_Pn = generatore.potenzaNominale

                            generatorePDC.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatorePDC.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatorePDC.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.NomeGeneratore = generatorePDC.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False
                            generatoreTemp.writeOnDB(Nothing)
                            generatorePDC.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoPdc += 1

                        Case Not IsNothing(generatore.cogeneratore)
                            Dim generatoreCogeneratore As New clCogeneratori(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                            generatoreCogeneratore.NomeGeneratore = generatore.descrizione

                            generatoreCogeneratore.Waux_Pn_Semp = CDbl(generatore.cogeneratore.potenzaElettricaNominale)

                            ' Adds one identical single unit per declared unit. Three units give
                            ' three entries with the same electric and thermal efficiencies and
                            ' the same thermal output, and zero units add none.
                            For i As Integer = 0 To generatore.cogeneratore.numeroUnitaCogenerative - 1
                                generatoreCogeneratore.Cogeneratori.Add(New clSingoloCogeneratore(folderTemp, centraleTermica.GUID, centraleTermica.Servizio))
                                generatoreCogeneratore.Cogeneratori.Last.eta_el = CDbl(generatore.cogeneratore.rendimentoElettricoNominale)
                                generatoreCogeneratore.Cogeneratori.Last.eta_ter = CDbl(generatore.cogeneratore.rendimentoTermicoNominale)
                                generatoreCogeneratore.Cogeneratori.Last.Fi_CG_ter_out_nom = generatore.potenzaNominale
                            Next


                            generatoreCogeneratore.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatoreCogeneratore.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreCogeneratore.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                            generatoreTemp.NomeGeneratore = generatoreCogeneratore.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreCogeneratore.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoAltro += 1

                        Case Not IsNothing(generatore.teleriscaldamento)
                            Dim generatoreTeleriscaldamento As New clTeleriscaldamento(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                            ' The district-heating loss factor is copied as is. A factor of
                            ' exactly 0 is treated as unknown, which switches the envelope loss to
                            ' the estimate computed below.
                            generatoreTeleriscaldamento.Kss = CDbl(generatore.teleriscaldamento.fattoreDiPerdita)
                            If generatore.teleriscaldamento.fattoreDiPerdita = 0 Then
                                generatoreTeleriscaldamento.chknonConoscoFattorePerdita = True
                            End If

                            ' Ambient temperature of the substation: 15 °C. Envelope loss
                            ' coefficient: 0.3.
                            generatoreTeleriscaldamento.Theta_a_ss = 10 + 5

                            generatoreTeleriscaldamento.Kss_env = 0.3


                            generatoreTeleriscaldamento.SetPn(generatore.potenzaNominale, False, False)

                            ' fiss is capped at 3000 before the estimate. The loss is (2.24 −
                            ' 0.57·log10(fiss)) / 65 × (average water temperature − 15). With fiss
                            ' 1000 and 80 °C water: (2.24 − 1.71) / 65 × 65 = 0.53. A fiss of 5000
                            ' is computed as if it were 3000.
                            Dim fiss As Double = generatoreTeleriscaldamento.fiss
                            If fiss > 3000 Then fiss = 3000
                            Dim perditaGenerazione As Double = (2.24 - 0.57 * Math.Log10(fiss)) / 65 * (generatoreTeleriscaldamento.Thetass_w_AVG - generatoreTeleriscaldamento.Theta_a_ss)
                            ' The estimate replaces the envelope loss only when the loss factor
                            ' was unknown. A given factor leaves PLss_env as it was.
                            If generatoreTeleriscaldamento.chknonConoscoFattorePerdita Then
                                generatoreTeleriscaldamento.PLss_env = perditaGenerazione
                            End If


                            generatoreTeleriscaldamento.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreTeleriscaldamento.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                            generatoreTemp.NomeGeneratore = generatoreTeleriscaldamento.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreTeleriscaldamento.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoAltro += 1

                        Case Not IsNothing(generatore.resistenzaElettrica)
                            Dim generatoreElet As New clGeneratore_EnergiaElettrica(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                            ' Resistance heaters and electric boilers share one class. The type
                            ' combo distinguishes them (0 and 1), and the nominal useful power
                            ' comes from the XML electric power.
                            generatoreElet.cmbTipoGeneratore = 0
                            generatoreElet.PUtileNominale = CDbl(generatore.resistenzaElettrica.potenzaElettrica)

                            generatoreElet.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatoreElet.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreElet.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                            generatoreTemp.NomeGeneratore = generatoreElet.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreElet.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoEletrico += 1

                        Case Not IsNothing(generatore.bollitoreElettrico)
                            Dim generatoreElettrico As New clGeneratore_EnergiaElettrica(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                            generatoreElettrico.cmbTipoGeneratore = 1

                            generatoreElettrico.PUtileNominale = CDbl(generatore.bollitoreElettrico.potenzaElettrica)

                            generatoreElettrico.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatoreElettrico.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreElettrico.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                            generatoreTemp.NomeGeneratore = generatoreElettrico.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreElettrico.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoEletrico += 1

                        Case Not IsNothing(generatore.caldaiaElettrica)
                            Dim generatoreTermoElet As New clGeneratore_EnergiaElettrica(folderTemp, centraleTermica.GUID, centraleTermica.Servizio)
                            ' Electric boilers get their power through SetPn from the generator's
                            ' nominal power, not from an electric-power field.
                            generatoreTermoElet.SetPn(generatore.potenzaNominale, False, False)
                            generatoreTermoElet.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatoreTermoElet.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreTermoElet.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                            generatoreTemp.NomeGeneratore = generatoreTermoElet.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreTermoElet.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoEletrico += 1

                        Case Not IsNothing(generatore.scaldaacquaGas)
                            ' Gas water heaters are built with the hot-water service whatever
                            ' service the plant has. Auxiliary power comes from the heater data.
                            Dim generatoreGas As New clGeneratore_Gas_CombustibileFossile(folderTemp, centraleTermica.GUID, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, 2000)
                            generatoreGas.NomeGeneratore = generatore.descrizione

                            generatoreGas.Fi_gn_Pn = generatore.potenzaNominale
                            generatoreGas.Fi_gn_Pn_Semp = generatore.potenzaNominale


                            generatoreGas.Waux_Pn_Semp = CDbl(generatore.scaldaacquaGas.potenzaAusiliari)
                            generatoreGas.Combustibile = convertiCombustibileDaIntAString(generatore.combustibile)
                            generatoreGas.CodiceCatastoRegionaleImpiantiTermici = generatore.codiceCatasto
                            generatoreGas.AnnoInstallazione = generatore.annoInstallazione

                            generatoreTemp.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            generatoreTemp.NomeGeneratore = generatoreGas.NomeGeneratore
                            generatoreTemp.Priorita = 1
                            generatoreTemp.boolAlternato = False

                            generatoreTemp.writeOnDB(Nothing)
                            generatoreGas.SalvaXML(generatoreTemp.GUID_XML)
                            generatoriTotali += 1
                            generatoreTipoCalcoNormale += 1

                    End Select

                Next

                ' Cleared per plant, so the solar block below sees only a tank matched inside the
                ' same plant.
                verificaAccumuloSolare = Nothing

                'ACCUMULI LEGATI ALLA CENTRALE
                If IsNothing(centrale.accumulo) = False Then
                    For Each accumuloIMPORTATORE As ImportatoreXMLV5.accumulo In centrale.accumulo
                        ' Each tank starts with its plant's service. The solar match below can
                        ' override it.
                        Dim accumuloTEMP As New cl_Accumulo(centraleTermica.Servizio)

                        accumuloTEMP.Kboll = accumuloIMPORTATORE.dispersioneTermica
                        accumuloTEMP.VolumeAccumulo = accumuloIMPORTATORE.volume
                        ' Location codes 0 and 2 both map to outdoor, and 1 to a conditioned room.
                        ' Other codes leave the default location.
                        Select Case accumuloIMPORTATORE.ubicazione
                            Case 0
                                accumuloTEMP.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Esterno
                            Case 1
                                accumuloTEMP.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                            Case 2
                                accumuloTEMP.Ubicazione_2013 = cl_Accumulo.E_UBICAZIONE.Esterno
                        End Select

                        accumuloTEMP.Teta_s = accumuloIMPORTATORE.temperaturaMedia

                        'ASSOCIO EVENTUALMENTE IL BOILER SOLARE
                        If IsNothing(centrale.solareTermico) = False AndAlso centrale.solareTermico.volumeAccumulo = accumuloIMPORTATORE.volume Then
                            If centrale.solareTermico.serveH = True AndAlso centrale.solareTermico.serveW = True Then
                                accumuloTEMP.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            Else
                                If centrale.solareTermico.serveH = True Then
                                    accumuloTEMP.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                Else
                                    accumuloTEMP.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                End If
                            End If

                            accumuloTEMP.boolUtilizzatoDaSistemaSolareTermico_2013 = True
                            verificaAccumuloSolare = accumuloIMPORTATORE
                            guidAccumuloSolare = accumuloTEMP.GUID
                            accumuloTEMP.Tipo = cl_Accumulo.E_TIPO.SolareTermico
                        Else
                            accumuloTEMP.Tipo = cl_Accumulo.E_TIPO.STANDARD
                        End If

                        ' The tank is linked by GUID to each plant system the plant serves.
                        If centraleTermica.Serve_H Then
                            accumuloTEMP.GUID_SI_H = centraleTermica.GUID_SI_H
                        End If
                        If centraleTermica.Serve_W Then
                            accumuloTEMP.GUID_SI_W = centraleTermica.GUID_SI_W
                        End If
                        If centraleTermica.Serve_C Then
                            accumuloTEMP.GUID_SI_C = centraleTermica.GUID_SI_C
                        End If
                        accumuloTEMP.GUIDCentrale = centraleTermica.GUID
                        Edificio.Accumuli.Add(accumuloTEMP)

                    Next
                End If

                ' Plants with solar thermal data get one building-level solar thermal object each.
                ' They all share the name "Solare termico 1", and their heating and hot-water
                ' links copy the plant's system GUIDs.
                If IsNothing(centrale.solareTermico) = False Then
                    Dim solareTermico As New cl_SolareTermico
                    solareTermico.Nome = "Solare termico 1"
                    solareTermico.boolServoH = centrale.solareTermico.serveH
                    solareTermico.boolServoW = centrale.solareTermico.serveW

                    If centrale.solareTermico.serveH Then
                        solareTermico.GUID_SI_H = centraleTermica.GUID_SI_H
                    End If
                    If centrale.solareTermico.serveW Then
                        solareTermico.GUID_SI_W = centraleTermica.GUID_SI_W
                    End If

                    solareTermico.Stato = centraleTermica.Stato

                    ' The solar detail file name is built from the temp folder, the object's GUID
                    ' and the state tag "STATODIFATTO". clSolare opens that file, and the values
                    ' set below are persisted by Salva.
                    Dim nomefileSOLETTERMIC As String = TERMOLOG.Archivi.Solare.NomiFile.nomeFileSlrX_2012(folderTemp, solareTermico.GUID, "STATODIFATTO")
                    Dim clSolareSoletermico As New TERMOLOG.Archivi.Solare.clSolare(nomefileSOLETTERMIC, nomefiledb, folderTemp, True, False, False, True)


                    ' The installation year is the current year at import time, stored as a
                    ' string, because the XML gives none.
                    clSolareSoletermico.AnnoInstallazione = DateTime.Now.Year.ToString
                    clSolareSoletermico.boolCalcolaAreaMinimaNecessaria = False


                    clSolareSoletermico.Comune = prog.comune
                    clSolareSoletermico.Descrizione = "Pannello solare termico"
                    clSolareSoletermico.Marca = "-"
                    clSolareSoletermico.Modello = "-"
                    clSolareSoletermico.Note = "-"

                    ' The whole collector surface is modelled as one panel whose area equals the
                    ' total, with count 1.
                    clSolareSoletermico.SupAss = centrale.solareTermico.superficieCollettori
                    clSolareSoletermico.numPannelli = 1
                    clSolareSoletermico.Pannelli = New List(Of Archivi.Solare.clSolare.SingoloPannello)

                    clSolareSoletermico.Pannelli.Add(New Archivi.Solare.clSolare.SingoloPannello())

                    clSolareSoletermico.Pannelli(0).Area = clSolareSoletermico.SupAss

                    ' Collector codes 0 and 4 share the flat-absorber evacuated tube. Each type is
                    ' written as a display name plus a negative collector id.
                    Select Case centrale.solareTermico.tipoCollettori

                        Case 0, 4 'TUBOSOTTOVUOTOTERMO-ASSORBITK
                            clSolareSoletermico.NomeCollettore = "Collettore a tubi sottovuoto con assorbitore piano"
                            clSolareSoletermico.IdCollettore = -2

                        Case 1 'Tubo sottovuoto - assorbitore circolare
                            clSolareSoletermico.NomeCollettore = "Collettore a tubi sottovuoto con assorbitore circolare"
                            clSolareSoletermico.IdCollettore = -3

                        Case 2 'Collettore termico
                            clSolareSoletermico.NomeCollettore = "Collettore piano vetrato"
                            clSolareSoletermico.IdCollettore = -1

                        Case 3 'Collettore scoperto
                            clSolareSoletermico.NomeCollettore = "Collettore piano non vetrato"
                            clSolareSoletermico.IdCollettore = -4

                    End Select


                    ' Orientation code to azimuth: south is 180, west side negative, east side
                    ' positive. Code 8 (horizontal) gives 0, the same as north, so only the
                    ' inclination tells them apart. An unknown code keeps the default azimuth.
                    Select Case centrale.solareTermico.orientamentoCollettori

                        Case 0
                            clSolareSoletermico.Azimut = 180 ' S

                        Case 1
                            clSolareSoletermico.Azimut = -135 ' SO

                        Case 2
                            clSolareSoletermico.Azimut = -90 ' O

                        Case 3
                            clSolareSoletermico.Azimut = -45 ' NO

                        Case 4
                            clSolareSoletermico.Azimut = 0 ' N

                        Case 5
                            clSolareSoletermico.Azimut = 45  ' NE

                        Case 6
                            clSolareSoletermico.Azimut = 90 ' E

                        Case 7
                            clSolareSoletermico.Azimut = 135 ' SE

                        Case 8
                            clSolareSoletermico.Azimut = 0 ' orizzontale
                    End Select


                    clSolareSoletermico.Pannelli(0).Azimut = clSolareSoletermico.Azimut
                    clSolareSoletermico.Pannelli(0).Inclinazione = centrale.solareTermico.inclinazioneCollettori
                    clSolareSoletermico.Pannelli(0).Numero = 1

                    clSolareSoletermico.AreaINPUT_o_MinimaNecessaria = clSolareSoletermico.SupAss
                    ' Ground reflectivity is fixed at 0.2.
                    clSolareSoletermico.intRiflettivitàSuolo = 0.2F
                    clSolareSoletermico.AreaSingoloPannello_DaARCHIVIO = CSng(clSolareSoletermico.SupAss)


                    ' CInt rounds halves to even: 30.5° becomes 30 and 31.5° becomes 32. The panel
                    ' entry above keeps the unrounded value.
                    clSolareSoletermico.Inclinazione = CInt(centrale.solareTermico.inclinazioneCollettori)
                    clSolareSoletermico.dblFrazioneF_RISC = 50
                    clSolareSoletermico.dblFrazioneF_ACS = 50

                    ' The solar service follows the plant: heating only, hot water only, or
                    ' otherwise heating plus hot water. The last case also covers cooling plants.
                    If centraleTermica.Serve_SoloH Then
                        clSolareSoletermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.H
                    Else
                        If centraleTermica.Serve_SoloW Then
                            clSolareSoletermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.W
                        Else
                            clSolareSoletermico.cmbACS_Riscaldamento = Archivi.Solare.clSolare.E_SERVIZIO.HW
                        End If

                    End If

                    'solo se ho trovato accumulo SOLEAR
                    If IsNothing(verificaAccumuloSolare) = False Then
                        ' With a solar tank matched in this plant, the tank's volume, loss and
                        ' mean temperature are copied in. The location is forced outdoor, the loss
                        ' is not derived, and the solar object is linked to the tank record's
                        ' GUID.
                        clSolareSoletermico.Acc_cmbUbicazioneAccumulo = cl_Accumulo.E_UBICAZIONE.Esterno
                        clSolareSoletermico.Acc_Vnom = centrale.solareTermico.volumeAccumulo
                        clSolareSoletermico.Acc_Kboll = verificaAccumuloSolare.dispersioneTermica
                        clSolareSoletermico.Acc_Tetas = verificaAccumuloSolare.temperaturaMedia
                        clSolareSoletermico.Acc_checkRicavaKboll = False
                        solareTermico.GUID_ACCUMULO = guidAccumuloSolare
                        solareTermico.boolHoAccumulo = True
                    End If


                    ' Without a matched tank, the storage temperature falls back to 50 °C.
                    If IsNothing(verificaAccumuloSolare) Then clSolareSoletermico.Acc_Tetas = 50.0F

                    ' Monthly solar fractions are 50 % for every month, for both hot water and
                    ' heating.
                    clSolareSoletermico.dblPercGennaio_ACS = 50.0F
                    clSolareSoletermico.dblPercFebbraio_ACS = 50.0F
                    clSolareSoletermico.dblPercMarzo_ACS = 50.0F
                    clSolareSoletermico.dblPercAprile_ACS = 50.0F
                    clSolareSoletermico.dblPercMaggio_ACS = 50.0F
                    clSolareSoletermico.dblPercGiugno_ACS = 50.0F
                    clSolareSoletermico.dblPercLuglio_ACS = 50.0F
                    clSolareSoletermico.dblPercAgosto_ACS = 50.0F
                    clSolareSoletermico.dblPercSettembre_ACS = 50.0F
                    clSolareSoletermico.dblPercOttobre_ACS = 50.0F
                    clSolareSoletermico.dblPercNovembre_ACS = 50.0F
                    clSolareSoletermico.dblPercDicembre_ACS = 50.0F


                    clSolareSoletermico.dblPercGennaio_RISC = 50.0F
                    clSolareSoletermico.dblPercFebbraio_RISC = 50.0F
                    clSolareSoletermico.dblPercMarzo_RISC = 50.0F
                    clSolareSoletermico.dblPercAprile_RISC = 50.0F
                    clSolareSoletermico.dblPercMaggio_RISC = 50.0F
                    clSolareSoletermico.dblPercGiugno_RISC = 50.0F
                    clSolareSoletermico.dblPercLuglio_RISC = 50.0F
                    clSolareSoletermico.dblPercAgosto_RISC = 50.0F
                    clSolareSoletermico.dblPercSettembre_RISC = 50.0F
                    clSolareSoletermico.dblPercOttobre_RISC = 50.0F
                    clSolareSoletermico.dblPercNovembre_RISC = 50.0F
                    clSolareSoletermico.dblPercDicembre_RISC = 50.0F

                    ' The detail file is saved before the building-level object is added to the
                    ' solar thermal list.
                    clSolareSoletermico.Salva()
                    Edificio.SolariTermici.Add(solareTermico)
                    solareTermici += 1


                End If
            Next


            'SISTEMI SOLARI NO CENTRALE
            Dim sistemiSOLARI As ImportatoreXMLV5.fotovoltaico = importatore.estraiFotovoltaico()

            ' Photovoltaics are independent of the plants. Every panel entry becomes its own
            ' system, named with a 1-based number, "Solare fotovoltaico 1" and so on.
            If Not IsNothing(sistemiSOLARI) AndAlso sistemiSOLARI.pannelli.Count > 0 Then
                For _i As Integer = 0 To sistemiSOLARI.pannelli.Count - 1
                    Dim solareFOTOVOLTAICOtemp As New cl_SolareFotovoltaico
                    solareFOTOVOLTAICOtemp.Nome = "Solare fotovoltaico " & (_i + 1).ToString

                    ' Each system gets a detail file named from the temp folder, its GUID and the
                    ' same state tag as solar thermal.
                    Dim nomefileFOTOVOLT As String = TERMOLOG.Archivi.Solare.NomiFile.nomeFileSlrY_2012(folderTemp, solareFOTOVOLTAICOtemp.GUID, "STATODIFATTO")

                    Dim clFotovoltaicoTemp As New Archivi.Solare.clSolarePhv(nomefileFOTOVOLT, nomefiledb, folderTemp, True, False)
                    clFotovoltaicoTemp.boolCalcolaAreaMinimaNecessaria = False

                    clFotovoltaicoTemp.Comune = prog.comune
                    clFotovoltaicoTemp.cmbGradoVentilazione = 0
                    clFotovoltaicoTemp.Descrizione = "Pannello fotovoltaico"
                    clFotovoltaicoTemp.Marca = "-"
                    clFotovoltaicoTemp.Modello = "-"
                    clFotovoltaicoTemp.Note = "-"

                    clFotovoltaicoTemp.SupAss = sistemiSOLARI.pannelli(_i).superficie
                    ' A fixed 50 % annual percentage. Efficiency is computed automatically from
                    ' the panel data.
                    clFotovoltaicoTemp.PercAnnuale = 50.0
                    clFotovoltaicoTemp.boolCalcoloAutomaticoEfficienza = True

                    ' Panel type code to catalogue id, efficiency and printable name. Any code
                    ' outside 0 to 5 falls back to monocrystalline silicon at 0.15.
                    Select Case sistemiSOLARI.pannelli(_i).tipologia
                        Case 0
                            clFotovoltaicoTemp.IdCollettore = -1
                            clFotovoltaicoTemp.dblEffPannello = 0.15
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Silicio monocristallino"
                            clFotovoltaicoTemp.IdCollettore = -1

                        Case 1
                            clFotovoltaicoTemp.IdCollettore = -2
                            clFotovoltaicoTemp.dblEffPannello = 0.13
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Silicio policristallino"
                            clFotovoltaicoTemp.IdCollettore = -2

                        Case 2
                            clFotovoltaicoTemp.IdCollettore = -3
                            clFotovoltaicoTemp.dblEffPannello = 0.06
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Film sottile di silicio amorfo"
                            clFotovoltaicoTemp.IdCollettore = -3

                        Case 3
                            clFotovoltaicoTemp.IdCollettore = -4
                            clFotovoltaicoTemp.dblEffPannello = 0.035
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Altri strati di film sottile"
                            clFotovoltaicoTemp.IdCollettore = -4

                        Case 4
                            clFotovoltaicoTemp.IdCollettore = -5
                            clFotovoltaicoTemp.dblEffPannello = 0.105
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                            clFotovoltaicoTemp.IdCollettore = -5
                        Case 5
                            clFotovoltaicoTemp.IdCollettore = -6
                            clFotovoltaicoTemp.dblEffPannello = 0.095
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Film sottile di telluro di cadmio (CdTe)"
                            clFotovoltaicoTemp.IdCollettore = -6

                        Case Else
                            clFotovoltaicoTemp.IdCollettore = -1
                            clFotovoltaicoTemp.dblEffPannello = 0.15
                            clFotovoltaicoTemp.TipoPannello_PerStampa = "Silicio monocristallino"
                            clFotovoltaicoTemp.IdCollettore = -1
                    End Select


                    ' The surface is treated as one panel. Input area and single-panel area both
                    ' equal the declared surface.
                    clFotovoltaicoTemp.numPannelli = 1

                    clFotovoltaicoTemp.AreaINPUT_o_MinimaNecessaria = clFotovoltaicoTemp.SupAss
                    clFotovoltaicoTemp.intRiflettivitàSuolo = 0.2F
                    clFotovoltaicoTemp.AreaSingoloPannello_DaARCHIVIO = CSng(clFotovoltaicoTemp.SupAss)


                    clFotovoltaicoTemp.Inclinazione = sistemiSOLARI.pannelli(_i).inclinazione

                    ' Same orientation-to-azimuth table as solar thermal.
                    Select Case sistemiSOLARI.pannelli(_i).orientamento
                        Case 0
                            clFotovoltaicoTemp.Azimut = 180 ' S
                        Case 1
                            clFotovoltaicoTemp.Azimut = -135 ' SO
                        Case 2
                            clFotovoltaicoTemp.Azimut = -90 ' O
                        Case 3
                            clFotovoltaicoTemp.Azimut = -45 ' NO
                        Case 4
                            clFotovoltaicoTemp.Azimut = 0 ' N
                        Case 5
                            clFotovoltaicoTemp.Azimut = 45 ' NE
                        Case 6
                            clFotovoltaicoTemp.Azimut = 90 ' E
                        Case 7
                            clFotovoltaicoTemp.Azimut = 135 ' SE
                        Case 8
                            clFotovoltaicoTemp.Azimut = 0 ' Orizzontale
                    End Select

                    ' Called after azimuth and inclination are set and before Salva persists the
                    ' file.
                    clFotovoltaicoTemp.AggiornaSole()
                    clFotovoltaicoTemp.Salva()
                    Edificio.SolariFotovoltaici.Add(solareFOTOVOLTAICOtemp)

                    solariFotovoltatici += 1

                Next

            End If


            'ZONE'
            Dim connessione As System.Data.SqlServerCe.SqlCeConnection = Nothing
            ' One connection is shared by the writes for zones, rooms, adjacent zones and
            ' dispersions. It is closed after the last dispersion.
            clHelperDBSqlCE.ApriConnessione(connessione, nomefiledb, True)

            ' Descriptions of the zones already written. A second entry with the same description
            ' is skipped, which keeps one heated zone per description.
            Dim elencoZoneScritte As New List(Of String)
            For Each zona1 As ImportatoreXMLV5.zona In locali
                ' Only HEATING and COOLING entries become heated zones.
                If zona1.tipoZona <> ImportatoreXMLV5.zona.e_tipo_zona.HEATING AndAlso zona1.tipoZona <> ImportatoreXMLV5.zona.e_tipo_zona.COOLING Then Continue For
                If elencoZoneScritte.Contains(zona1.descrizione) = True Then Continue For


                Dim zonaTermica As New clZonaRiscaldata_11300(prog, folderTemp)

                zonaTermica.Descrizione = zona1.descrizione
#Region "DATI ZONA "

                'classificazione
                If isTL90_Export_XML = True Then
                    ' For a matching export, every zone takes the first entry's classification
                    ' minus one. Otherwise each zone converts its own. A negative result falls
                    ' back to E.1(1), just as for the project.
                    zonaTermica.Classificazione = classTL90 - 1
                Else
                    zonaTermica.Classificazione = CInt(zona1.classificazioneDPR412) - 1
                End If
                If zonaTermica.Classificazione < 0 Then zonaTermica.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                ' E.1(1) and E.2 get the residential sub-classification. Other classes keep the
                ' sub-classification they already had.
                Select Case zonaTermica.Classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        zonaTermica.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali

                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                        zonaTermica.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali

                    Case clProgetto.E_CLASSIFICAZIONE.E_2
                        zonaTermica.SubClassificazione = Archivi.clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali

                End Select

                ' Net surface, volume and mean height are taken as given.
                zonaTermica.SupUtile = CDbl(zona1.superficieNetta)
                zonaTermica.VolumeNetto = CDbl(zona1.volumeNetto)
                zonaTermica.HMediaNetta = CDbl(zona1.altezzaNettaMedia)
                ' Gross volume is the building's gross heated volume shared by net volume: a 150
                ' m³ zone out of 300 m³ total with 450 m³ gross gets 225 m³. Gross height is net
                ' height plus 0.3 (2.7 becomes 3.0), so the gross surface is 225 / 3 = 75 m².
                ' These are Double divisions, so a zero total gives Infinity or NaN rather than an
                ' error.
                zonaTermica.VolumeLordo = CDbl(zona1.volumeNetto) * datiGenerali.volumeLordoRisc / VlordoTOT
                zonaTermica.HMediaLorda = CDbl(zona1.altezzaNettaMedia) + 0.3
                zonaTermica.SupLorda = zonaTermica.VolumeLordo / zonaTermica.HMediaLorda

                ' Fixed plaster, insulation, walls, floors and storeys choices. They feed
                ' CalcolaCapacità, which sets the tabulated heat capacity in the next step.
                zonaTermica.cmbIntonaco_11300 = 0
                zonaTermica.cmbIsolamento_11300 = 1
                zonaTermica.cmbParetiEsterne_11300 = 1
                zonaTermica.cmbPavimenti_11300 = 2
                zonaTermica.cmbNPiani_11300 = 0


                zonaTermica.CmTabellare_INPUT_kJ_m2K = clZonaRiscaldata_11300.CalcolaCapacità(zonaTermica.cmbIntonaco_11300, zonaTermica.cmbIsolamento_11300, zonaTermica.cmbPavimenti_11300, zonaTermica.cmbNPiani_11300, zonaTermica.cmbParetiEsterne_11300)


                ' The zone starts with no hot water and no cooling. The search below switches each
                ' one on when a plant system lists this zone.
                zonaTermica.boolACSassente = True
                zonaTermica.boolRaffrescamentoPresente = False


                'cerco se è presente ACS
                For i As Integer = 0 To sistemiImpiantistici.Count - 1
                    If sistemiImpiantistici(i).acs IsNot Nothing Then
                        For z As Integer = 0 To sistemiImpiantistici(i).acs.listaZone.Count - 1
                            If isTL90_Export_XML = True Then
                                If sistemiImpiantistici(i).acs.listaZone(z).Contains(zona1.descrizione) = True Then
                                    zonaTermica.boolACSassente = False
                                    Exit For
                                End If
                            Else
                                If sistemiImpiantistici(i).acs.listaZone(z).Contains(CStr(zona1.locali(0).idZonaW)) = True Then
                                    zonaTermica.boolACSassente = False
                                    Exit For
                                End If
                            End If

                        Next
                    End If

                    If sistemiImpiantistici(i).raffrescamento IsNot Nothing Then

                        'cerco se è presente RAFF
                        For R As Integer = 0 To sistemiImpiantistici(i).raffrescamento.listaZone.Count - 1
                            If isTL90_Export_XML = True Then
                                If sistemiImpiantistici(i).raffrescamento.listaZone(R).Contains(zona1.descrizione) = True Then
                                    zonaTermica.boolRaffrescamentoPresente = True
                                    Exit For
                                End If
                            Else
                                If sistemiImpiantistici(i).raffrescamento.listaZone(R).Contains(CStr(zona1.locali(0).idZonaC(0))) = True Then
                                    zonaTermica.boolRaffrescamentoPresente = True
                                    Exit For
                                End If

                            End If

                        Next
                    End If

                Next


                ' Zone-level ventilation is switched off. The room loop sets ventilation per room
                ' instead. Lighting follows the building-level flag.
                zonaTermica.boolVentilazione_DiZona = False
                zonaTermica.boolIlluminazionePresente = datiGenerali.illuminazione

                ' Every heated zone belongs to the first property unit.
                zonaTermica.GUID_UI = Edificio.UnitàImmobiliari(0).GUID


#End Region


#Region "RAMIFICAZIONI"


                Dim distribuzioneH As ImportatoreXMLV5.zona = Nothing
                Dim distribuzioneW As ImportatoreXMLV5.zona = Nothing
                Dim distribuzioneC As ImportatoreXMLV5.zona = Nothing

                Dim GUID_SI_trovatoH As String = ""
                Dim GUID_SI_trovatoW As String = ""
                Dim GUID_SI_trovatoC As String = ""

                Dim potenzaTerminaleH As Double
                Dim potenzaAusiliariH As Double
                Dim potenzaTerminaleC As Double
                Dim potenzaAusiliariC As Double

                Dim lunghezzaRAMIFICAZIONI_H As Integer = 0
                Dim lunghezzaRAMIFICAZIONI_W As Integer = 0
                Dim lunghezzaRAMIFICAZIONI_C As Integer = 0


                ' Branches start empty, with blank system GUIDs, before plant-specific branches
                ' are appended.
                zonaTermica.InizializzaRamificazioni(Edificio, "", "", "", False)


                ' Branches come from the plant-to-zones dictionary. Each zone receives one branch
                ' per plant and service, and the branch's active flag records whether that plant
                ' actually serves the zone.
                If ControllaAltimetria_ZONE_PILASTRI = True Then

                    ' The H, W and C counters decide the last argument of each
                    ' InizializzaRamificazioni call: False for the first branch of a service, True
                    ' for later ones. With two heating plants, the first call passes False and the
                    ' second True.
                    For Each cent_GUID In GUID_son_COLLEGATE_a_ZONE_nome

                        ' The plant is fetched by the GUID stored when it was created.
                        Dim centrale_local = Edificio.CentraliTermiche.Find(cent_GUID.Key)

                        If centrale_local.Serve_H = True Then
                            zonaTermica.InizializzaRamificazioni_H(centrale_local.Tipologia_SI_H(Edificio), centrale_local.GUID_SI_H, Not lunghezzaRAMIFICAZIONI_H = 0)
                            lunghezzaRAMIFICAZIONI_H += 1

                            If isTL90_Export_XML = True Then
                                ' With a matching export, the zone id itself is looked up in the
                                ' plant's zone list. Otherwise the lookup uses the first heating
                                ' id of the zone's first room, converted to a string.
                                zonaTermica.Ramificazioni_H.Last.boolAttiva_2013 = cent_GUID.Value.Contains(zona1.id) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                            Else
                                zonaTermica.Ramificazioni_H.Last.boolAttiva_2013 = cent_GUID.Value.Contains(CStr(zona1.locali(0).idZonaH(0))) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona

                            End If
                            ' The 4 m net height picks the emitter table. At 4 m or less, XML
                            ' emitter codes map to the low-room enumeration; above 4 m they map to
                            ' the tall-room enumeration. A code missing from the applicable table
                            ' leaves the description unchanged.
                            If zona1.altezzaNettaMedia <= 4 Then
                                zonaTermica.Ramificazioni_H.Last.LocaliHMinore4m = True

                                Select Case zona1.emissione.tipoEmettitore

                                    Case 0 'radiatore_H
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                                    Case 1 'radiatore_hh
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                                    Case 2 'radiatore_hh
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                                    Case 3 'pannello_radiante
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                                    Case 6 'aerotermo_elettrico_acqua
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                                    Case 7 'aerotermo_elettrico_aria
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                                    Case 8 'termoconverttore_elettrico_aria
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                                    Case 9 'termoconverttore_gas_aria
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                                    Case 10 'termoconverttore_gas_aria
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                                    Case 11 'Generatore elettrico
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete
                                End Select
                            Else
                                zonaTermica.Ramificazioni_H.Last.LocaliHMinore4m = False
                                Select Case zona1.emissione.tipoEmettitore
                                    Case 0 'radiatore_H
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                                    Case 1 'radiatore_hh
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato
                                    Case 2 'radiatore_hh
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato
                                    Case 4 'pannello_radiante
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                                    Case 5 'radiante_a_soffitto_o_parete
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                                    Case 6 'aerotermo_elettrico_acqua
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                                    Case 7 'aerotermo_elettrico_aria
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                                    Case 8 'termoventilatore
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate
                                    Case 11 'elettricoSpecifico
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                                    Case 12 'elettricoSpecifico
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate
                                    Case 13
                                        zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                                End Select
                            End If

                            ' Design power is taken as known and filled from the zone's emission
                            ' data. Auxiliary distribution power comes from the emitter's electric
                            ' power.
                            zonaTermica.Ramificazioni_H.Last.conoscoDato_Fi_des = True
                            zonaTermica.Ramificazioni_H.Last.Fi_des = CSng(zona1.emissione.potenzaTermica)
                            zonaTermica.Ramificazioni_H.Last.PotenzeAusiliariSistemaDistribuzione_sc = CSng(zona1.emissione.potenzaElettrica)
                            zonaTermica.Ramificazioni_H.Last.GUID_SI = centrale_local.GUID_SI_H

                            ' Suggested flow and return temperatures are derived from the low-room
                            ' emitter description, with the branch's design flow and return
                            ' temperature fields as arguments.
                            cl_Ramificazione_H.Idronico_Suggerisci_TMandata_TRitorno_Minore4(zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4, zonaTermica.Ramificazioni_H.Last.Teta_f_des, zonaTermica.Ramificazioni_H.Last.Teta_r_des)

                        Else

                        End If

                        If centrale_local.Serve_W = True Then
                            zonaTermica.InizializzaRamificazioni_W(centrale_local.Tipologia_SI_W(Edificio), centrale_local.GUID_SI_W, Not lunghezzaRAMIFICAZIONI_W = 0)
                            lunghezzaRAMIFICAZIONI_W += 1

                            If isTL90_Export_XML = True Then
                                ' Hot-water activity with a matching export: the zone id with its
                                ' first character replaced by "W" ("H_3" becomes "W_3"), or the
                                ' unchanged id, must be in the plant's list. Otherwise the first
                                ' room's hot-water id is looked up.
                                zonaTermica.Ramificazioni_W.Last.boolAttiva_2013 = (cent_GUID.Value.Contains("W" & zona1.id.Substring(1))) OrElse (cent_GUID.Value.Contains(zona1.id)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                            Else
                                zonaTermica.Ramificazioni_W.Last.boolAttiva_2013 = (cent_GUID.Value.Contains(zona1.locali(0).idZonaW)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                            End If
                            zonaTermica.Ramificazioni_W.Last.GUID_SI = centrale_local.GUID_SI_W
                        Else

                        End If


                        If centrale_local.Serve_C = True Then

                            zonaTermica.InizializzaRamificazioni_C(centrale_local.Tipologia_SI_C(Edificio), centrale_local.GUID_SI_C, Not lunghezzaRAMIFICAZIONI_C = 0)
                            lunghezzaRAMIFICAZIONI_C += 1

                            If isTL90_Export_XML = True Then
                                ' Cooling activity with a matching export: "C_" followed by the id
                                ' from its third character ("H_12" becomes "C_12"). The id must be
                                ' at least two characters long.
                                zonaTermica.Ramificazioni_C.Last.boolAttiva_2013 = cent_GUID.Value.Contains("C_" & zona1.id.Substring(2, zona1.id.Length - 2)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                            Else
                                zonaTermica.Ramificazioni_C.Last.boolAttiva_2013 = cent_GUID.Value.Contains(zona1.locali(0).idZonaC(0)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                            End If

                            ' Cooling branches take design power and auxiliary power from the same
                            ' emission data as heating.
                            zonaTermica.Ramificazioni_C.Last.conoscoDato_Fi_des = True
                            zonaTermica.Ramificazioni_C.Last.Fi_des = CDbl(zona1.emissione.potenzaTermica)
                            zonaTermica.Ramificazioni_C.Last.PotenzeAusiliariSistemaDistribuzione_sc = CDbl(zona1.emissione.potenzaElettrica)
                            zonaTermica.Ramificazioni_C.Last.GUID_SI = centrale_local.GUID_SI_C
                        Else

                        End If


                        'SISTEMA AERAULICO CON UTA PUO ESISTERE ANCHE SE CENTRALE CALDO O FREDDO MA NON ENTRAMBI
                        If trovatoI_Aer Then
                            Dim uta_local = Edificio.UTA.Find(centrale_local.GUID_UTA)
                            If Not IsNothing(uta_local) Then
                                If centrale_local.Serve_H AndAlso uta_local.Serve_H Then
                                    zonaTermica.InizializzaRamificazioni_H(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto, uta_local.GUID_SI_H, Not lunghezzaRAMIFICAZIONI_H = 0)
                                    lunghezzaRAMIFICAZIONI_H += 1
                                    If isTL90_Export_XML = True Then
                                        zonaTermica.Ramificazioni_H.Last.boolAttiva_2013 = cent_GUID.Value.Contains(zona1.id) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                                    Else
                                        zonaTermica.Ramificazioni_H.Last.boolAttiva_2013 = cent_GUID.Value.Contains(zona1.locali(0).idZonaH(0)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                                    End If
                                    ' Unit-fed heating branches get fixed emitter descriptions for
                                    ' both room-height tables. Unit-fed cooling branches get a
                                    ' fixed terminal type.
                                    zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete
                                    zonaTermica.Ramificazioni_H.Last.enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                                End If

                                If centrale_local.Serve_C AndAlso uta_local.Serve_C Then
                                    zonaTermica.InizializzaRamificazioni_C(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto, uta_local.GUID_SI_C, Not lunghezzaRAMIFICAZIONI_C = 0)
                                    lunghezzaRAMIFICAZIONI_C += 1

                                    If isTL90_Export_XML = True Then
                                        zonaTermica.Ramificazioni_C.Last.boolAttiva_2013 = cent_GUID.Value.Contains("C_" & zona1.id.Substring(2, zona1.id.Length - 2)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                                    Else
                                        zonaTermica.Ramificazioni_C.Last.boolAttiva_2013 = cent_GUID.Value.Contains(zona1.locali(0).idZonaC(0)) ' 12/05/2017  controlla le modifiche l'operatore non potrà modificare la zona
                                    End If
                                    zonaTermica.Ramificazioni_C.Last.cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Pannelli_isolati_annegati_a_pavimento
                                End If
                            End If
                        End If

                    Next


                Else

                    ' For each heating system, this looks for the typed heating zone that matches
                    ' this zone: by description for a matching export, by the first room's heating
                    ' id otherwise.
                    For indexsistemaH As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1

                        For Each locale As ImportatoreXMLV5.zona In zone

                            If ((isTL90_Export_XML = True AndAlso locale.descrizione = zona1.descrizione) OrElse (isTL90_Export_XML = False AndAlso locale.id = zona1.locali(0).idZonaH(0))) AndAlso locale.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.HEATING Then
                                Dim trovato_centrale As Boolean = False
                                'Non ci sarebbe bisogna di controllare -1 dovrebbe esserci comunque la centrale
                                If 1 > -1 Then
                                    ' A heating zone is accepted when some heating plant has a
                                    ' circuit named like this system and a plant system with the
                                    ' plant's description lists the zone in its heating list. The
                                    ' cascade of Exit For statements stops at the first such
                                    ' match.
                                    For CCC As Integer = 0 To centrali.Count - 1
                                        If centrali(CCC).serveH = True Then

                                            For i As Integer = 0 To centrali(CCC).distribuzione.Count - 1
                                                If centrali(CCC).distribuzione(i).descrizione = CType(Edificio.SistemiImpiantistici_H(indexsistemaH), cl_SistemaImpiantistico).Nome Then
                                                    For X As Integer = 0 To sistemiImpiantistici.Count - 1
                                                        If sistemiImpiantistici(X).descrizione = centrali(CCC).descrizione Then

                                                            If sistemiImpiantistici(X).riscaldamento.listaZone.Contains(locale.id) Then

                                                                trovato_centrale = True
                                                                distribuzioneH = locale
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                If trovato_centrale = True Then Exit For
                                            Next
                                            If trovato_centrale = True Then Exit For
                                        End If
                                    Next

                                    ' On a match, the system GUID and the zone's emission powers
                                    ' are kept, and one branch is added. The add flag is False
                                    ' only for the first system index.
                                    If trovato_centrale = True Then
                                        GUID_SI_trovatoH = CType(Edificio.SistemiImpiantistici_H(indexsistemaH), cl_SistemaImpiantistico).GUID
                                        potenzaTerminaleH = CDbl(locale.emissione.potenzaTermica)
                                        potenzaAusiliariH = CDbl(locale.emissione.potenzaElettrica)
                                        zonaTermica.InizializzaRamificazioni_H(CType(Edificio.SistemiImpiantistici_H(indexsistemaH), cl_SistemaImpiantistico).Tipologia, GUID_SI_trovatoH, indexsistemaH <> 0)

                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next

                    ' Hot-water counterpart: it matches ACS-type zones against the hot-water
                    ' lists. No powers are kept.
                    For indexsistemaW As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1
                        For Each locale As ImportatoreXMLV5.zona In zone

                            If ((isTL90_Export_XML = True AndAlso locale.descrizione = zona1.descrizione) OrElse (isTL90_Export_XML = False AndAlso locale.id = CStr(zona1.locali(0).idZonaW(0)))) AndAlso locale.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.ACS Then
                                Dim trovato_centrale As Boolean = False

                                If 1 > -1 Then

                                    For CCC As Integer = 0 To centrali.Count - 1
                                        If centrali(CCC).serveW = True Then

                                            For i As Integer = 0 To centrali(CCC).distribuzione.Count - 1
                                                If centrali(CCC).distribuzione(i).descrizione = CType(Edificio.SistemiImpiantistici_W(indexsistemaW), cl_SistemaImpiantistico).Nome Then
                                                    For x As Integer = 0 To sistemiImpiantistici.Count - 1
                                                        If sistemiImpiantistici(x).descrizione = centrali(CCC).descrizione Then

                                                            If sistemiImpiantistici(x).acs.listaZone.Contains(locale.id) Then

                                                                trovato_centrale = True
                                                                distribuzioneW = locale
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                If trovato_centrale = True Then Exit For
                                            Next
                                            If trovato_centrale = True Then Exit For
                                        End If
                                    Next

                                    If trovato_centrale = True Then


                                        GUID_SI_trovatoW = CType(Edificio.SistemiImpiantistici_W(indexsistemaW), cl_SistemaImpiantistico).GUID
                                        zonaTermica.InizializzaRamificazioni_W(CType(Edificio.SistemiImpiantistici_W(indexsistemaW), cl_SistemaImpiantistico).Tipologia, GUID_SI_trovatoW, indexsistemaW <> 0)
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next

                    ' Cooling counterpart: it matches COOLING zones against the cooling lists and
                    ' keeps emission powers for the first cooling branch.
                    For indexsistemaC As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1

                        For Each locale As ImportatoreXMLV5.zona In zone
                            If ((isTL90_Export_XML = True AndAlso locale.descrizione = zona1.descrizione) OrElse (isTL90_Export_XML = False AndAlso locale.id = zona1.locali(0).idZonaC(0))) AndAlso locale.tipoZona = ImportatoreXMLV5.zona.e_tipo_zona.COOLING Then
                                Dim trovato_centrale As Boolean = False

                                If 1 > -1 Then
                                    For CCC As Integer = 0 To centrali.Count - 1
                                        If centrali(CCC).serveC = True Then

                                            For i As Integer = 0 To centrali(CCC).distribuzione.Count - 1
                                                If centrali(CCC).distribuzione(i).descrizione = CType(Edificio.SistemiImpiantistici_C(indexsistemaC), cl_SistemaImpiantistico).Nome Then
                                                    For Xx As Integer = 0 To sistemiImpiantistici.Count - 1
                                                        If sistemiImpiantistici(Xx).descrizione = centrali(CCC).descrizione Then

                                                            If sistemiImpiantistici(Xx).raffrescamento.listaZone.Contains(locale.id) Then

                                                                trovato_centrale = True
                                                                distribuzioneC = locale
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                                If trovato_centrale = True Then Exit For
                                            Next
                                            If trovato_centrale = True Then Exit For
                                        End If
                                    Next

                                    If trovato_centrale = True Then

                                        GUID_SI_trovatoC = CType(Edificio.SistemiImpiantistici_C(indexsistemaC), cl_SistemaImpiantistico).GUID
                                        potenzaTerminaleC = CDbl(locale.emissione.potenzaTermica)
                                        potenzaAusiliariC = CDbl(locale.emissione.potenzaElettrica)
                                        zonaTermica.InizializzaRamificazioni_C(CType(Edificio.SistemiImpiantistici_C(indexsistemaC), cl_SistemaImpiantistico).Tipologia, GUID_SI_trovatoC, indexsistemaC <> 0)

                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next


                    ' When a heating system was found, branch 0 gets its emitter description from
                    ' the matched zone's height and emitter code, using the same tables as the
                    ' dictionary-based branch, plus the stored powers.
                    If GUID_SI_trovatoH <> "" Then
                        If distribuzioneH.altezzaNettaMedia <= 4 Then
                            zonaTermica.Ramificazioni_H(0).LocaliHMinore4m = True
                            'eliminato l'use di 4 emettitori aggiunti DNC_pannello_radiante_aria, DNC_radiatore_gas, UFC_pannello_radiante_aria, UFC_pannello_radiante_PARETE

                            Select Case distribuzioneH.emissione.tipoEmettitore

                                Case 0 'radiatore_hh
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                                Case 1 'radiatore_h
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                                Case 2 'radiatore_HT
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                                Case 3 'pannello_radiante
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                                Case 6 'aerotermo_elettrico_acqua
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                                Case 7 'aerotermo_elettrico_aria
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                                Case 8 'termoconverttore_elettrico_aria
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                                Case 9 'termoconverttore_gas_aria
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                                Case 10 'termoconverttore_gas_aria
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                                Case 11 'Generatore elettrico
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Sistemi_Radianti_elettrico_a_pannello_parete
                            End Select


                        Else
                            zonaTermica.Ramificazioni_H(0).LocaliHMinore4m = False
                            Select Case distribuzioneH.emissione.tipoEmettitore
                                Case 0 'radiatore_H
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                                Case 1 'radiatore_hh
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato
                                Case 2 'radiatore_hh
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato
                                Case 4 'pannello_radiante
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                                Case 5 'radiante_a_soffitto_o_parete
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                                Case 6 'aerotermo_elettrico_acqua
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                                Case 7 'aerotermo_elettrico_aria
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                                Case 8 'termoventilatore
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate
                                Case 11 'elettricoSpecifico
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                                Case 12 'elettricoSpecifico
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Unita_riscaldanti_ventilate
                                Case 13
                                    zonaTermica.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                            End Select
                        End If
                        zonaTermica.Ramificazioni_H(0).conoscoDato_Fi_des = True
                        zonaTermica.Ramificazioni_H(0).Fi_des = CSng(potenzaTerminaleH)
                        zonaTermica.Ramificazioni_H(0).PotenzeAusiliariSistemaDistribuzione_sc = CSng(potenzaAusiliariH)

                    End If

                    ' When a cooling system was found, branch 0 receives the stored cooling
                    ' powers.
                    If GUID_SI_trovatoC <> "" Then
                        zonaTermica.Ramificazioni_C(0).conoscoDato_Fi_des = True
                        zonaTermica.Ramificazioni_C(0).Fi_des = CDbl(potenzaTerminaleC)
                        zonaTermica.Ramificazioni_C(0).PotenzeAusiliariSistemaDistribuzione_sc = CDbl(potenzaAusiliariC)

                    End If

                End If



                ' The zone is written before its rooms so that zonaTermica.Id is available when
                ' each room is written. It is written again after the rooms, because the room loop
                ' changes zone permeability, exposure and branch air-flow links.
                zonaTermica.writeOnDB(connessione, nomefiledb)

#End Region


#Region "LOCALI  "

                'LOCALI'
                If Not IsNothing(zona1.locali) AndAlso zona1.locali.Count > 0 Then
                    ' Each XML room becomes one room record with a fresh GUID. Surface, volume and
                    ' height are copied, and lighting is absent exactly when the building has no
                    ' lighting.
                    For Each locale1 As ImportatoreXMLV5.locale In zona1.locali
                        Dim locale As New clLocale_11300(prog, folderTemp)


                        locale.GUID = Guid.NewGuid.ToString
                        locale.Descrizione = locale1.descrizione

                        locale.SUtile = CDbl(locale1.superficieNetta)
                        locale.VolumeNetto = CDbl(locale1.volumeNetto)
                        locale.HNetta = CDbl(locale1.altezzaNettaMedia)

                        locale.boolIll_Assente = Not datiGenerali.illuminazione
                        ' The room's ventilation zone is found among the VENTILATION entries. For
                        ' a matching export the id is "V_" followed by the zone id from its third
                        ' character. Otherwise the id equals the zone id or the room id. AndAlso
                        ' binds tighter than OrElse, so each test group carries its own flag
                        ' condition.
                        For _i As Integer = 0 To zone.Count - 1
                            If zone(_i).tipoZona <> ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then Continue For


                            If (zone(_i).id = "V_" + zona1.id.Substring(2, zona1.id.Length - 2) AndAlso isTL90_Export_XML = True) OrElse (zone(_i).id = zona1.id OrElse zone(_i).id = locale1.id) AndAlso isTL90_Export_XML = False Then

                                If Not IsNothing(zone(_i).ventilazione) Then
                                    ' Natural ventilation is the opposite of mechanical. Service 0
                                    ' gets direct flows: extraction and supply come straight from
                                    ' the ventilation zone.
                                    locale.VentNaturale = Not zone(_i).ventilazione.meccanica
                                    locale.VentilazioneAvanzata = False


                                    locale.collVentilazione_Servizi(0).boolVentilazioneMeccanica = zone(_i).ventilazione.meccanica
                                    locale.collVentilazione_Servizi(0).boolHoPortataDiretta = True

                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.mch = False
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.qve_ext = CDbl(zone(_i).ventilazione.portataEstrazione)
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.qve_sup = CDbl(zone(_i).ventilazione.portataImmissione)
                                    Dim trovatoAeraulico As Boolean = False
                                    Dim trovatoTerminaleAeraulico As Boolean = False
                                    ' A plant that lists this ventilation zone decides the
                                    ' ventilation type. An aeraulic circuit, or a hydronic circuit
                                    ' in a plant with a unit, means controlled mechanical
                                    ' ventilation, and the hydronic case also marks a mixed
                                    ' air-water plant. If no plant qualifies, the ventilation is
                                    ' hybrid mechanical-natural.
                                    For p As Integer = 0 To centrali.Count - 1

                                        If centrali.Item(p).listaZoneV.Contains(zone(_i).id) = True Then

                                            For k As Integer = 0 To centrali.Item(p).distribuzione.Count - 1

                                                If centrali.Item(p).distribuzione(k).tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                                    trovatoAeraulico = True
                                                    Exit For
                                                ElseIf centrali.Item(p).distribuzione(k).tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.IDRONICO Then

                                                    If Not IsNothing(centrali.Item(p).uta) AndAlso centrali.Item(p).uta.Count > 0 Then
                                                        trovatoAeraulico = True
                                                        trovatoTerminaleAeraulico = True
                                                        Exit For
                                                    End If

                                                End If

                                            Next

                                        End If
                                        If trovatoAeraulico = True Then
                                            Exit For
                                        End If

                                    Next

                                    If trovatoAeraulico = True Then
                                        locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                                    Else
                                        locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale
                                    End If


                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0

                                    ' For a numeric field, comparing with Nothing compares with
                                    ' zero. Supply and extraction both non-zero gives dual fans
                                    ' with recovery. Zero supply with non-zero extraction gives
                                    ' extraction only. Every other case, including both zero,
                                    ' gives supply only.
                                    If Not zone(_i).ventilazione.portataImmissione = Nothing AndAlso zone(_i).ventilazione.portataEstrazione <> 0 Then
                                        locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                                    ElseIf zone(_i).ventilazione.portataImmissione = Nothing AndAlso zone(_i).ventilazione.portataEstrazione <> 0 Then
                                        locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                                    Else
                                        locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                                    End If


                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = trovatoTerminaleAeraulico

                                    ' Services 1 (cooling) and 2 (ventilation) are clones of
                                    ' service 0, taken after service 0 is fully configured, with
                                    ' only their service changed.
                                    locale.collVentilazione_Servizi(1) = locale.collVentilazione_Servizi(0).Clone
                                    locale.collVentilazione_Servizi(1).QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

                                    locale.collVentilazione_Servizi(2) = locale.collVentilazione_Servizi(0).Clone
                                    locale.collVentilazione_Servizi(2).QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione

                                    ' Zone permeability and exposure come from the room's
                                    ' ventilation data. With several rooms, the last room that
                                    ' finds ventilation data sets them.
                                    zonaTermica.cmbPermeabilitaInvolucro_2013 = zone(_i).ventilazione.permeabilitaInvolucro
                                    zonaTermica.cmbEsposizione_2013 = zone(_i).ventilazione.facciateEsposte

                                    ' Every heating branch whose system is aeraulic references
                                    ' service 0's flow GUID. Aeraulic cooling branches reference
                                    ' service 1's flow GUID. These links change the zone, which is
                                    ' why it is written a second time.
                                    For indexSistema As Integer = 0 To zonaTermica.Ramificazioni_H.Count - 1
                                        Dim sistImp_local = Edificio.SistemiImpiantistici_H.Find(zonaTermica.Ramificazioni_H(indexSistema).GUID_SI)
                                        If Not IsNothing(sistImp_local) AndAlso sistImp_local.IsAeraulico Then
                                            zonaTermica.Ramificazioni_H(indexSistema).listaGUID_PortateAriaMeccaniche.Add(locale.collVentilazione_Servizi(0).PortataDiretta.GUID)

                                        End If
                                    Next

                                    For indexSistema As Integer = 0 To zonaTermica.Ramificazioni_C.Count - 1
                                        Dim sistImp_local = Edificio.SistemiImpiantistici_C.Find(zonaTermica.Ramificazioni_C(indexSistema).GUID_SI)
                                        If Not IsNothing(sistImp_local) AndAlso sistImp_local.IsAeraulico Then
                                            zonaTermica.Ramificazioni_C(indexSistema).listaGUID_PortateAriaMeccaniche.Add(locale.collVentilazione_Servizi(1).PortataDiretta.GUID)

                                        End If
                                    Next
                                    ' The search stops at the first matching ventilation zone that
                                    ' carries ventilation data.
                                    Exit For
                                End If

                            End If

                        Next

                        ' The room is stored under the zone's database id, which exists because
                        ' the zone was written first.
                        locale.writeOnDB(connessione, nomefiledb, zonaTermica.Id)

                        localiScritti += 1

                    Next
                Else

                    ' A zone without rooms gets a single room that mirrors it, named after the
                    ' zone with "_locale" appended.
                    Dim locale As New clLocale_11300(prog, folderTemp)


                    locale.Descrizione = zona1.descrizione + "_locale"

                    locale.SUtile = CDbl(zona1.superficieNetta)
                    locale.VolumeNetto = CDbl(zona1.volumeNetto)
                    locale.HNetta = CDbl(zona1.altezzaNettaMedia)

                    locale.boolIll_Assente = Not datiGenerali.illuminazione
                    For _i As Integer = 0 To zone.Count - 1
                        If zone(_i).tipoZona <> ImportatoreXMLV5.zona.e_tipo_zona.VENTILATION Then Continue For


                        ' Only the zone id can match here, since there is no XML room. The plant
                        ' scan requires an aeraulic circuit in a plant listing the ventilation
                        ' zone. No mixed flag or branch air-flow links are set.
                        If (zone(_i).id = "V_" + zona1.id.Substring(2, zona1.id.Length - 2) AndAlso isTL90_Export_XML = True) OrElse zone(_i).id = zona1.id AndAlso isTL90_Export_XML = False Then

                            If Not IsNothing(zone(_i).ventilazione) Then
                                locale.VentNaturale = Not zone(_i).ventilazione.meccanica
                                locale.VentilazioneAvanzata = False


                                locale.collVentilazione_Servizi(0).boolVentilazioneMeccanica = zone(_i).ventilazione.meccanica
                                locale.collVentilazione_Servizi(0).boolHoPortataDiretta = True

                                locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.mch = False
                                locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.qve_ext = CDbl(zone(_i).ventilazione.portataEstrazione)
                                locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.qve_sup = CDbl(zone(_i).ventilazione.portataImmissione)
                                Dim trovatoAeraulico As Boolean = False
                                For p As Integer = 0 To centrali.Count - 1

                                    For k As Integer = 0 To centrali.Item(p).distribuzione.Count - 1

                                        If centrali.Item(p).distribuzione(k).tipologia = ImportatoreXMLV5.circuito.e_tipo_circuito.AERAULICO Then
                                            If centrali.Item(p).listaZoneV.Contains(zone(_i).id) = True Then

                                                trovatoAeraulico = True
                                                Exit For

                                            End If

                                        End If

                                    Next

                                Next

                                If trovatoAeraulico = True Then
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                                Else
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale
                                End If


                                locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = 0

                                If Not zone(_i).ventilazione.portataImmissione = Nothing AndAlso zone(_i).ventilazione.portataEstrazione <> 0 Then
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                                ElseIf zone(_i).ventilazione.portataImmissione = Nothing AndAlso zone(_i).ventilazione.portataEstrazione <> 0 Then
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                                Else
                                    locale.collVentilazione_Servizi(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                                End If
                                locale.collVentilazione_Servizi(1) = locale.collVentilazione_Servizi(0).Clone
                                locale.collVentilazione_Servizi(1).QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

                                locale.collVentilazione_Servizi(2) = locale.collVentilazione_Servizi(0).Clone
                                locale.collVentilazione_Servizi(2).QualeServizio = clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione

                                zonaTermica.cmbPermeabilitaInvolucro_2013 = zone(_i).ventilazione.permeabilitaInvolucro
                                zonaTermica.cmbEsposizione_2013 = zone(_i).ventilazione.facciateEsposte
                                Exit For
                            End If

                        End If

                    Next

                    locale.writeOnDB(connessione, nomefiledb, zonaTermica.Id)

                    localiScritti += 1

                End If

                ' Second zone write. It stores permeability, exposure and air-flow links set while
                ' the rooms were processed.
                zonaTermica.writeOnDB(connessione, nomefiledb)

                elencoZoneScritte.Add(zona1.descrizione)
                zonale += 1
#End Region

            Next

            'ZONE NON RISCALDATE
            Dim znr As List(Of ImportatoreXMLV5.zonaNonRiscaldata) = importatore.estraiZoneNonRiscaldate()
            ' Unheated and adjacent zones. Entries whose description is blank after trimming are
            ' skipped.
            For Each zonaNR1 As ImportatoreXMLV5.zonaNonRiscaldata In znr

                If zonaNR1.descrizione.Trim = vbNullString Then Continue For

                Dim zonaConfinante As New Archivi.Edificio.clZonaConfinante(prog, folderTemp)

                zonaConfinante.Descrizione = zonaNR1.descrizione
                ' A non-climatised zone becomes a solar greenhouse or a plain unheated zone, with
                ' its reduction factor btr. Any other type becomes a heated adjacent building with
                ' its own classification and winter and summer temperatures.
                If zonaNR1.tipo = ImportatoreXMLV5.zonaNonRiscaldata.e_tipoZonaNonRiscaldata.NON_CLIMATIZZATA Then
                    If zonaNR1.serra = True Then
                        zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                    Else
                        zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                    End If

                    zonaConfinante.Btr_x_input = zonaNR1.btr

                Else
                    zonaConfinante.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE


                    ' Same classification rule as the heated zones: the XML value minus one, with
                    ' E.1(1) for negative results.
                    zonaConfinante.Classificazione = CInt(zonaNR1.classificazioneDPR412) - 1
                    If zonaConfinante.Classificazione < 0 Then zonaConfinante.Classificazione = Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1

                    zonaConfinante.T_risc = zonaNR1.Tinv
                    zonaConfinante.T_raff = zonaNR1.Test


                End If


                zonaConfinante.WriteOnDB(connessione, nomefiledb)
                zoneNON_riscaldateConfinanti += 1

            Next

            'OPACHE
            Dim collezioneMateriali As Archivi.Elementi.clCollezioneMateriali = New Archivi.Elementi.clCollezioneMateriali
            ' Loads the material archive so that imported layers can be matched against existing
            ' materials instead of being duplicated.
            collezioneMateriali.RetrieveFromDB(nomefiledb, False, "", False)

            ' Structures go through two passes over the same list: first those with layers as
            ' layered structures, then those without layers as precalculated ones. The two passes
            ' share the code counters and the name and id dictionaries.
            Dim opacheIMP As List(Of ImportatoreXMLV5.opaca) = importatore.estraiOpache2
            ' Code counters: 0 PAR walls, 1 SOL floors, 2 COP roofs, 3 POR doors, 4 VET glazing, 5
            ' SER windows. Because both passes share them, two layered walls get PAR001 and
            ' PAR002, and a precalculated wall after them gets PAR003.
            Dim progressivoOpache(6) As Integer

            Dim opacaTemp As Archivi.Elementi.Opaca = Nothing
            Dim opacaPrecalcolataTemp As Archivi.Elementi.Precalcolata = Nothing

            Dim dictionaryOpaca As New Dictionary(Of String, Archivi.Elementi.Opaca)

            Dim dictionaryOpacaGUID As New Dictionary(Of String, Archivi.Elementi.Opaca)

            Dim DictionaryMateriali As New Dictionary(Of String, Archivi.Elementi.Materiale)

            Dim materiale As Archivi.Elementi.Materiale = Nothing

            For Each opaca As ImportatoreXMLV5.opaca In opacheIMP

                If IsNothing(opaca.strati) = False Then
                    If opaca.nome.Trim = vbNullString Then
                        opaca.nome = "Elemento generico " & id.ToString : id += 1
                    End If

                    opacaTemp = New Archivi.Elementi.Opaca(prog, folderTemp)
                    ' The structure is normalised with the licence customer code before its fields
                    ' are filled. The name is passed through the string check used for stored
                    ' names.
                    opacaTemp.Normalizza(CStr(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong))
                    opacaTemp.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(opaca.nome, False)
                    opacaTemp.Note = ""
                    ' Type codes: 0 wall, 1 floor, 2 roof, 3 door. A roof is stored as a wall-type
                    ' structure that is inclined when the XML inclination is non-zero and
                    ' horizontal otherwise. Any other code gets no type and no code.
                    Select Case opaca.tipo
                        Case 0
                            opacaTemp.Tipo = "Parete"
                            opacaTemp.Disposizione = "Verticale"
                            opacaTemp.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
                            progressivoOpache(0) += 1
                            opacaTemp.Codice = "PAR" + progressivoOpache(0).ToString("000")

                        Case 1
                            opacaTemp.Tipo = "Pavimento"
                            opacaTemp.Disposizione = "Orizzontale"
                            opacaTemp.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE

                            progressivoOpache(1) += 1
                            opacaTemp.Codice = "SOL" + progressivoOpache(1).ToString("000")
                        Case 2

                            opacaTemp.Tipo = "Parete"
                            If opaca.inclinazione <> 0 Then
                                opacaTemp.Disposizione = "Inclinata"
                                opacaTemp.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA
                            Else
                                opacaTemp.Disposizione = "Orizzontale"
                                opacaTemp.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                            End If


                            progressivoOpache(2) += 1
                            opacaTemp.Codice = "COP" + progressivoOpache(2).ToString("000")

                        Case 3

                            opacaTemp.Tipo = "Porta"
                            opacaTemp.Disposizione = "Verticale"
                            opacaTemp.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
                            progressivoOpache(3) += 1
                            opacaTemp.Codice = "POR" + progressivoOpache(3).ToString("000")

                    End Select

                    ' U comes directly from the XML, not from the layers. The colour sets the
                    ' time-shift colour, and the dispersion direction is kept for the thermal
                    ' bridges.
                    opacaTemp.U = CSng(opaca.trasmittanza)
                    opacaTemp.SfasamentoColore = opaca.colore
                    opacaTemp.DisperdeVerso = opaca.verso 'serve per i ponti termici
                    opacaTemp.Visibile = True


                    For Each strato As ImportatoreXMLV5.materiale In opaca.strati

                        ' Each layer becomes a material with zero thickness, specific heat divided
                        ' by 1000 (900 becomes 0.9), density and generic category 99 "Varie".
                        ' ConfrontaMaterialeEAggiungi returns the archive material to use, and
                        ' only then is the thickness set, converted from metres to millimetres
                        ' (0.2 m gives 200).
                        materiale = New Archivi.Elementi.Materiale
                        materiale.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(strato.nome, False)
                        materiale.Spessore = 0
                        materiale.Lambda = CSng(strato.conduttivitaTermica)
                        materiale.Capacita = CSng(strato.caloreSpecifico / 1000)
                        materiale.Ro = CSng(strato.densita)

                        materiale.Tipo = 99
                        materiale.Categoria = "Varie"

                        materiale = Archivi.Elementi.clCollezioneMateriali.ConfrontaMaterialeEAggiungi(materiale, collezioneMateriali, nomefiledb)

                        materiale.Spessore = CSng(strato.spessore * 1000)


                        opacaTemp.Materiali.Add(materiale)
                    Next

                    ' Milano is the reference municipality for the time-shift calculation.
                    ' Adductances are reset and C is computed before the structure is written.
                    opacaTemp.ComuneSfasamento = "Milano"

                    opacaTemp.NomeDB = nomefiledb
                    opacaTemp.ResettaAdduttanze(Nothing)
                    opacaTemp.CalcolaC()

                    opacaTemp.writeOnDB(nomefiledb, True, False, False, Nothing)

                    ' Two lookups for the dispersions: by name and by XML id. When keys repeat,
                    ' the first structure stored under a key is the one kept.
                    If dictionaryOpaca.ContainsKey(opaca.nome) = False Then
                        dictionaryOpaca.Add(opaca.nome, opacaTemp)
                    End If

                    If dictionaryOpacaGUID.ContainsKey(opaca.id) = False Then
                        dictionaryOpacaGUID.Add(opaca.id, opacaTemp)
                    End If

                    opacheEXT += 1

                End If

            Next


            For Each opaca As ImportatoreXMLV5.opaca In opacheIMP

                ' Second pass: only structures without layers become precalculated elements.
                If IsNothing(opaca.strati) = False Then Continue For

                If opaca.nome.Trim = vbNullString Then
                    opaca.nome = "Elemento generico " & id.ToString : id += 1
                End If

                opacaPrecalcolataTemp = New Archivi.Elementi.Precalcolata(prog, folderTemp)
                opacaPrecalcolataTemp.Normalizza(CStr(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong))
                opacaPrecalcolataTemp.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(opaca.nome, False)
                opacaPrecalcolataTemp.Note = ""
                Select Case opaca.tipo
                    Case 0
                        opacaPrecalcolataTemp.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete
                        ' Precalculated types use numeric dispositions: 0 for walls, doors and
                        ' flat roofs, 1 for inclined roofs, 2 for floors, which are stored as the
                        ' ceiling type.
                        opacaPrecalcolataTemp.Disposizione = 0

                        progressivoOpache(0) += 1
                        opacaPrecalcolataTemp.Codice = "PAR" + progressivoOpache(0).ToString("000")

                    Case 1
                        opacaPrecalcolataTemp.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                        opacaPrecalcolataTemp.Disposizione = 2
                        progressivoOpache(1) += 1
                        opacaPrecalcolataTemp.Codice = "SOL" + progressivoOpache(1).ToString("000")
                    Case 2
                        opacaPrecalcolataTemp.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                        If opaca.inclinazione <> 0 Then
                            opacaPrecalcolataTemp.Disposizione = 1
                        Else
                            opacaPrecalcolataTemp.Disposizione = 0
                        End If

                        progressivoOpache(2) += 1
                        opacaPrecalcolataTemp.Codice = "COP" + progressivoOpache(2).ToString("000")

                    Case 3
                        opacaPrecalcolataTemp.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Porta
                        opacaPrecalcolataTemp.Disposizione = 0

                        progressivoOpache(3) += 1
                        opacaPrecalcolataTemp.Codice = "POR" + progressivoOpache(3).ToString("000")
                End Select

                ' Heat capacity is divided by 1000 and U is taken directly, since there are no
                ' layers to compute them from.
                opacaPrecalcolataTemp.Capacita = opaca.capacitàTermica / 1000
                opacaPrecalcolataTemp.U = opaca.trasmittanza
                opacaPrecalcolataTemp.DisperdeVerso = opaca.verso 'serve per i ponti termici
                opacaPrecalcolataTemp.Visibile = True

                opacaPrecalcolataTemp.writeOnDB(nomefiledb, False, False, Nothing)

                If dictionaryOpaca.ContainsKey(opaca.nome) = False Then
                    dictionaryOpaca.Add(opaca.nome, opacaTemp)
                End If

                If dictionaryOpacaGUID.ContainsKey(opaca.id) = False Then
                    dictionaryOpacaGUID.Add(opaca.id, opacaTemp)
                End If


                opacheEXT += 1
            Next

            'SERRAMENTI'
            Dim dictionaryVetri As New Dictionary(Of String, Archivi.Elementi.Opaca)

            Dim serramenti As List(Of ImportatoreXMLV5.serramento) = importatore.estraiSerramenti

            Dim dictionaryFinestre As New Dictionary(Of String, Archivi.Elementi.Finestra)

            Dim vetroIMP As Archivi.Elementi.Opaca = Nothing
            Dim finestraIMP As Archivi.Elementi.Finestra = Nothing

            For Each serramento As ImportatoreXMLV5.serramento In serramenti

                ' Windows are deduplicated by raw XML name, so the first window with a given name
                ' supplies all its data.
                If dictionaryFinestre.ContainsKey(serramento.nome) = True Then Continue For

                'verifico se esiste giò il vetro
                If dictionaryVetri.ContainsKey(serramento.nomeVetro) = False Then

                    vetroIMP = New Archivi.Elementi.Opaca(prog, folderTemp)
                    vetroIMP.NomeDB = nomefiledb

                    vetroIMP.Nome = serramento.nomeVetro
                    vetroIMP.Note = ""
                    progressivoOpache(4) += 1
                    vetroIMP.Codice = "VET" + progressivoOpache(4).ToString("000")

                    If vetroIMP.Nome.Trim = vbNullString Then
                        vetroIMP.Nome = "Vetro " & progressivoOpache(4).ToString
                    End If

                    ' Glazing is vertical, transparent and disperses to the outside. The Glaser,
                    ' time-shift and transmittance checks are disabled.
                    vetroIMP.Tipo = "Elemento trasparente"
                    vetroIMP.Disposizione = "Verticale"

                    vetroIMP.ComuneSfasamento = "Milano"
                    vetroIMP.siGlaser = False
                    vetroIMP.siSfasa = False
                    vetroIMP.siTrasm = False
                    vetroIMP.DisperdeVerso = "Esterno"

                    vetroIMP.Anno_Struttura = 2013
                    vetroIMP.Visibile = True

                    'AMBIANTE INTERNO
                    materiale = New Archivi.Elementi.Materiale
                    ' The layers are loaded from the program database by name: internal surface
                    ' resistance, 4 mm window glass, 12 mm air cavity, and an external surface
                    ' resistance last.
                    materiale.RetrieveFromName(TERMOLOG.Strumenti.Programma.Nome_db, "Adduttanza interna (flusso orizzontale)", "", Nothing)
                    vetroIMP.Materiali.Add(materiale)

                    Dim cameraAria As String = "Aria"

                    Dim vetroACamera As New Archivi.Elementi.Materiale
                    vetroACamera.RetrieveFromName(TERMOLOG.Strumenti.Programma.Nome_db, "Vetro da finestre (2500 kg/m3)", "", Nothing)
                    vetroACamera.Spessore = 4

                    Dim cameraAriaMateriale As New Archivi.Elementi.Materiale
                    cameraAriaMateriale.RetrieveFromName(TERMOLOG.Strumenti.Programma.Nome_db, cameraAria, "", Nothing)
                    cameraAriaMateriale.Spessore = 12

                    ' Layer stack by glass type. Type 0 adds only an air cavity. Types 1 and 2
                    ' give glass-air-glass, and types 3 and 4 give glass-air-glass-air-glass. The
                    ' argon variants use the same air material. Any other code leaves just the two
                    ' surface layers.
                    Select Case serramento.tipoVetro

                        Case 0 'Doppiocamera_aria
                            vetroIMP.Materiali.Add(cameraAriaMateriale)


                        Case 1 'tripla_lastra_aria
                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)


                            vetroIMP.Materiali.Add(vetroACamera)

                        Case 2 'tripla_lastra_argon
                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)

                            vetroIMP.Materiali.Add(vetroACamera)

                        Case 3 'quadrupla_lastra_aria
                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)

                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)

                            vetroIMP.Materiali.Add(vetroACamera)
                        Case 4 'quadrupla_lastra_argon
                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)

                            vetroIMP.Materiali.Add(vetroACamera)

                            vetroIMP.Materiali.Add(cameraAriaMateriale)

                            vetroIMP.Materiali.Add(vetroACamera)

                    End Select
                    materiale = New Archivi.Elementi.Materiale

                    'AMBIENTE ESTERNO
                    materiale.RetrieveFromName(TERMOLOG.Strumenti.Programma.Nome_db, "Adduttanza esterna (flusso orizzontale)", "", Nothing)
                    vetroIMP.Materiali.Add(materiale)

                    ' U and C are computed from the assembled layers before the glazing is written
                    ' and indexed by its raw name.
                    vetroIMP.CalcolaU()
                    vetroIMP.CalcolaC()

                    vetroIMP.writeOnDB(nomefiledb, True, False, False, Nothing)

                    dictionaryVetri.Add(serramento.nomeVetro, vetroIMP)

                    vetri += 1
                End If

                finestraIMP = New Archivi.Elementi.Finestra(nomefiledb, prog, folderTemp)

                ' Both the glass/frame data and the final values are marked as user-supplied, so
                ' the stored transmittances come from the XML.
                finestraIMP.IndicatiDallUtenteVetroTelaio = True
                finestraIMP.IndicatiDallUtenteValoriFinali = True

                ' The name is cleaned here, while the dictionary key set further down keeps the
                ' raw name used by the duplicate check above and by the dispersion lookup.
                finestraIMP.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(serramento.nome, False)

                progressivoOpache(5) += 1
                finestraIMP.Codice = "SER" + (progressivoOpache(5)).ToString("000")


                finestraIMP.primoGeometria.Ag = CDbl(serramento.areaVetro)
                finestraIMP.primoGeometria.lg = CDbl(serramento.perimetroVetro)
                finestraIMP.primoGeometria.Af = CDbl(serramento.areaTelaio)

                finestraIMP.primoGeometria.Tipo = 0 'RETTANGOLO

                'POTREBBE SALTARE DATO CHE VIENE RESTITUITA SOLO UNA SUP. DISPREDENTE
                finestraIMP.primoGeometria.Altezza = 100
                ' Only the dispersing area is known, so the geometry is a 100-high rectangle whose
                ' width is the area times 100. An area of 1.8 m² gives width 180 and height 100,
                ' which is 1.8 m² when both are in centimetres.
                finestraIMP.primoGeometria.Larghezza = serramento.superficieDisperdente * 100
                finestraIMP.primoGeometria.SpessSup = 10
                finestraIMP.primoGeometria.SpessLatSinistro = 10
                finestraIMP.primoGeometria.SpessLatDestro = 10
                finestraIMP.primoGeometria.SpessInf = 10

                ' The nominal and first-frame transmittance both take the raw value. U takes the
                ' corrected one, and DR the thermal resistance increment.
                finestraIMP.UW1 = CSng(serramento.trasmittanza)
                finestraIMP.Uw = CSng(serramento.trasmittanza)
                finestraIMP.U = CSng(serramento.trasmittanzaCorretta)
                finestraIMP.DR = CSng(serramento.deltaR)

                finestraIMP.primoVetro.NomeOpaca_Vetro = serramento.nomeVetro
                finestraIMP.primoVetro.psiG = CSng(serramento.trasmittanzaDistanziatore)
                finestraIMP.primoVetro.Ug = CSng(serramento.trasmittanzaVetro)

                'MATERIALI TELAIO
                Select Case serramento.tipoTelaio
                    ' Frame code 0 is wood. Codes 1, 2 and 3 are all metal, with indexTipo 1 for
                    ' code 2 and indexTipo 0 for code 3. Code 4 and unknown codes leave the frame
                    ' material unset.
                    Case 0 ' legno
                        finestraIMP.primoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno

                    Case 1 'alluminio 
                        finestraIMP.primoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                    Case 2 'Plastica 0.88 
                        finestraIMP.primoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                        finestraIMP.primoTelaio.indexTipo = 1
                    Case 3 'acciaio
                        finestraIMP.primoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                        finestraIMP.primoTelaio.indexTipo = 0
                    Case 4 'sconosciuto
                End Select

                'MATERIALI VETRO
                Select Case serramento.tipoVetro
                    ' Glass code 0 is normal double glazing. Codes 1 to 4 all use normal triple
                    ' glazing for the solar transmission factor.
                    Case 0 '"doppio_camera_aria"
                        finestraIMP.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                    Case 1 '"tripla_lastra_aria"
                        finestraIMP.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                    Case 2 '"tripla_lastra_argon"
                        finestraIMP.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                    Case 3 '"quadrupla_lastra_aria"
                        finestraIMP.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                    Case 4 '"quadrupla_lastra_argon"
                        finestraIMP.primoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                End Select


                finestraIMP.primoTelaio.Uf = CSng(serramento.trasmittanzaTelaio)

                ' A second frame, as in a double window, reuses the same mappings. Its geometry is
                ' 1 high with width equal to its area, so 1.8 m² gives width 1.8.
                If Not IsNothing(serramento.secondoInfisso) Then
                    finestraIMP.secondoGeometria.Ag = CDbl(serramento.secondoInfisso.areaVetro)
                    finestraIMP.secondoGeometria.lg = CDbl(serramento.secondoInfisso.perimetroVetro)
                    finestraIMP.secondoGeometria.Af = CDbl(serramento.secondoInfisso.areaTelaio)

                    finestraIMP.secondoGeometria.Tipo = 0 'RETTANGOLO

                    'POTREBBE SALTARE DATO CHE VIENE RESTITUITA SOLO UNA SUP. DISPREDENTE
                    finestraIMP.secondoGeometria.Altezza = 1
                    finestraIMP.secondoGeometria.Larghezza = serramento.secondoInfisso.superficieDisperdente


                    finestraIMP.UW2 = CSng(serramento.secondoInfisso.trasmittanza)


                    finestraIMP.secondoVetro.NomeOpaca_Vetro = serramento.secondoInfisso.nomeVetro
                    finestraIMP.secondoVetro.psiG = CSng(serramento.secondoInfisso.trasmittanzaDistanziatore)
                    finestraIMP.secondoVetro.Ug = CSng(serramento.secondoInfisso.trasmittanzaVetro)

                    finestraIMP.secondoTelaio.Uf = CSng(serramento.secondoInfisso.trasmittanzaTelaio)

                    Select Case serramento.secondoInfisso.tipoTelaio
                        Case 0 ' legno
                            finestraIMP.secondoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.legno

                        Case 1 'alluminio 
                            finestraIMP.secondoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                        Case 2 'Plastica 0.88 
                            finestraIMP.secondoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                            finestraIMP.secondoTelaio.indexTipo = 1
                        Case 3 'acciaio
                            finestraIMP.secondoTelaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                            finestraIMP.secondoTelaio.indexTipo = 0
                        Case 4 'sconosciuto
                    End Select

                    'MATERIALI VETRO
                    Select Case serramento.secondoInfisso.tipoVetro
                        Case 0 '"doppio_camera_aria"
                            finestraIMP.secondoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                        Case 1 '"tripla_lastra_aria"
                            finestraIMP.secondoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                        Case 2 '"tripla_lastra_argon"
                            finestraIMP.secondoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                        Case 3 '"quadrupla_lastra_aria"
                            finestraIMP.secondoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                        Case 4 '"quadrupla_lastra_argon"
                            finestraIMP.secondoCoeffTrasmSolare.indexTipoVetro = Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                    End Select

                End If
                finestraIMP.writeOnDB(nomefiledb, False, False, False, Nothing)

                ' Keyed by the raw XML name, so duplicates are already skipped by the check above.
                dictionaryFinestre.Add(serramento.nome, finestraIMP)

                serramentiEXT += 1

            Next

            'PONTI TERMICI'
            Dim ponti As List(Of ImportatoreXMLV5.ponteTermico) = importatore.estraiPontiTermici
            ' Thermal bridges are keyed by description. A repeated description is skipped, and the
            ' first one defines the bridge.
            Dim pontiTermiciNONesistentiIMPELIC As New Dictionary(Of String, Archivi.Elementi.PonteTermico)
            Dim pontetermiconuovo As Archivi.Elementi.PonteTermico

            Dim progressivoPonteTermicoEsterno As Integer = 1
            For Each ponte As ImportatoreXMLV5.ponteTermico In ponti

                If pontiTermiciNONesistentiIMPELIC.ContainsKey(ponte.descrizione) Then
                    Continue For
                End If

                pontetermiconuovo = New Archivi.Elementi.PonteTermico
                pontetermiconuovo.Normalizza("")
                pontetermiconuovo.Nome = ponte.descrizione

                ' Category codes 0 to 8 map to the archive category names. Any other code leaves
                ' the category empty.
                Select Case ponte.categoria
                    Case 0
                        pontetermiconuovo.Categoria = "COPERTURE"
                    Case 1
                        pontetermiconuovo.Categoria = "BALCONI"
                    Case 2
                        pontetermiconuovo.Categoria = "ANGOLI"
                    Case 3
                        pontetermiconuovo.Categoria = "PAVIMENTI"
                    Case 4
                        pontetermiconuovo.Categoria = "PARETI INTERNE"
                    Case 5
                        pontetermiconuovo.Categoria = "PAVIMENTI SU TERRENO"
                    Case 6
                        pontetermiconuovo.Categoria = "PILASTRI"
                    Case 7
                        pontetermiconuovo.Categoria = "SERRAMENTI"
                    Case 8
                        pontetermiconuovo.Categoria = "PAVIMENTI SU VESPAIO"
                End Select
                ' Marked as directly entered. Both the external and internal linear transmittances
                ' are set to the XML value.
                pontetermiconuovo.RicavatoDa = Archivi.Globale.GetEnumDescription(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.INPUT_DIRETTO)

                pontetermiconuovo.DisperdeVerso = "Esterno"
                pontetermiconuovo.PsiE = CSng(ponte.trasmittanzaLineare)
                pontetermiconuovo.PsII = pontetermiconuovo.PsiE
                pontetermiconuovo.Note = ""
                ' Codes follow the order written: PON001, PON002, and so on.
                pontetermiconuovo.Codice = "PON" + progressivoPonteTermicoEsterno.ToString("000")

                pontetermiconuovo.writeOnDB(nomefiledb, False, 0, False, Nothing)

                pontiTermiciNONesistentiIMPELIC.Add(pontetermiconuovo.Nome, pontetermiconuovo)

                progressivoPonteTermicoEsterno += 1
                pontitermici += 1

            Next

            ' Runs after zones, rooms and structures are written and before the dispersions, whose
            ' room matching reads prog.IstanzaProprieta.
            Call Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(folderTemp, prog, True)


            'DISPERSIONI'
            Dim dispersioni As List(Of ImportatoreXMLV5.dispersione) = importatore.estraiDispersioni()
            ' Progressive id passed to each new dispersion. It goes up only when a dispersion is
            ' actually written.
            Dim txtID As Integer = 1
            Dim condizione As Boolean = False

            ' Stays True unless some written window has a non-zero exposure. In that case the
            ' summary carries a window warning.
            Dim mancaEsclusioni As Boolean = True

            For Each dispersione As ImportatoreXMLV5.dispersione In dispersioni

                condizione = False
                ' indexZona and indexLocale are declared without an initializer inside the loop,
                ' so in VB they keep their values from the previous iteration. When no room
                ' matches, the dispersion is skipped.
                Dim indexZona As Integer
                Dim indexLocale As Integer
                Dim lunghezza As Integer = prog.IstanzaProprieta.gb_numZone

                For y As Integer = 1 To lunghezza
                    ' The zone match is a case-insensitive equality test. The room match is exact
                    ' and case-sensitive, and room index 0 is never checked.
                    If dispersione.zonaDescrizione.ToLower = prog.IstanzaProprieta.gb_Zone(y).Nome.ToLower Then

                        For x As Integer = 1 To prog.IstanzaProprieta.gb_Zone(y).Locali_Nomi.Count - 1
                            If prog.IstanzaProprieta.gb_Zone(y).Locali_Nomi(x) = dispersione.locale Then


                                ' The room index stored is the database id from idLocale, not the
                                ' loop position x.
                                indexZona = y
                                indexLocale = prog.IstanzaProprieta.gb_Zone(y).idLocale(x)
                                condizione = True
                                Exit For
                            End If
                        Next
                    End If

                    If condizione Then Exit For

                Next
                If condizione = False Then Continue For


                ' Val reads the leading number and gives 0 for text that does not start with one.
                ' Angles in (180, 360] become negative: 270 gives −90, 360 gives 0, and 180 stays
                ' 180.
                Dim esposizione As Double = Val(dispersione.esposizone)
                If esposizione > 180 AndAlso esposizione <= 360 Then
                    esposizione = -(360 - esposizione)
                End If

                ' The element type is matched in lower case: "opaca", "finestra" or
                ' "pontetermico". Other types are ignored.
                Select Case dispersione.tipo.ToLower

                    Case "opaca"

                        ' A structure dispersion is written when its stratigraphy id or its
                        ' description is a known key. Whenever an id is present, the id dictionary
                        ' supplies the structure.
                        If (Not IsNothing(dispersione.idComponenteStratigrafia) AndAlso dictionaryOpacaGUID.ContainsKey(dispersione.idComponenteStratigrafia)) OrElse dictionaryOpaca.ContainsKey(dispersione.descrizione) Then
                            Dim disperdente As Archivi.Edificio.clDispersione_11300

                            If Not IsNothing(dispersione.idComponenteStratigrafia) Then
                                disperdente = clDispersione_11300.Crea(indexZona, indexLocale, dictionaryOpacaGUID(dispersione.idComponenteStratigrafia), dispersione.superficie, clDispersione_11300.From_Gamma_To_Orientamento(esposizione), False, txtID)
                            Else
                                disperdente = clDispersione_11300.Crea(indexZona, indexLocale, dictionaryOpaca(dispersione.descrizione), dispersione.superficie, clDispersione_11300.From_Gamma_To_Orientamento(esposizione), False, txtID)


                            End If

                            ' A dispersion facing an adjacent zone, matched by id ignoring case,
                            ' takes that zone's description as direction, with direction "-" and
                            ' gamma 0. Otherwise the XML direction is used.
                            If IsNothing(dispersione.idAmbienteConfinante) = False AndAlso dispersione.idAmbienteConfinante.Trim <> vbNullString Then
                                For Each zona As ImportatoreXMLV5.zonaNonRiscaldata In znr
                                    If zona.id.ToLower = dispersione.idAmbienteConfinante.ToLower Then
                                        disperdente.Verso = zona.descrizione
                                        disperdente.Direzione = "-"
                                        disperdente.gamma = 0
                                        Exit For
                                    End If
                                Next
                            Else
                                disperdente.Verso = dispersione.verso
                            End If

                            ' The tilt comes from the XML inclination. The dispersion is written
                            ' through the shared connection.
                            disperdente.beta = CSng(dispersione.inclinazione)
                            disperdente.WriteOnDB(connessione, False)
                            txtID += 1
                            disperdentiEXT += 1

                        End If
                    Case "finestra"
                        If dictionaryFinestre.ContainsKey(dispersione.descrizione) Then
                            ' Any window with non-zero exposure clears the missing-exclusions
                            ' warning.
                            If esposizione <> 0 Then mancaEsclusioni = False
                            Dim disperdente As Archivi.Edificio.clDispersione_11300

                            disperdente = clDispersione_11300.Crea(indexZona, indexLocale, dictionaryFinestre(dispersione.descrizione), dispersione.superficie, clDispersione_11300.From_Gamma_To_Orientamento(esposizione), False, txtID)

                            If IsNothing(dispersione.idAmbienteConfinante) = False AndAlso dispersione.idAmbienteConfinante.Trim <> vbNullString Then
                                For Each zona As ImportatoreXMLV5.zonaNonRiscaldata In znr
                                    If zona.id.ToLower = dispersione.idAmbienteConfinante.ToLower Then
                                        disperdente.Verso = zona.descrizione
                                        disperdente.Direzione = "-"
                                        disperdente.gamma = 0
                                    End If
                                Next
                            Else
                                disperdente.Verso = dispersione.verso
                            End If

                            disperdente.beta = CSng(dispersione.inclinazione)

                            ' Window dispersions include solar gains.
                            disperdente.Includi_Apportosolare = True

                            disperdente.WriteOnDB(connessione, False)
                            txtID += 1
                            disperdentiEXT += 1
                        End If


                    Case "pontetermico"
                        If pontiTermiciNONesistentiIMPELIC.ContainsKey(dispersione.descrizione) Then
                            Dim disperdente As Archivi.Edificio.clDispersione_11300

                            ' Bridges are looked up by description in the bridge dictionary, with
                            ' the XML superficie value passed through as is.
                            disperdente = clDispersione_11300.Crea(indexZona, indexLocale, pontiTermiciNONesistentiIMPELIC(dispersione.descrizione), dispersione.superficie, clDispersione_11300.From_Gamma_To_Orientamento(esposizione), False, txtID)


                            If IsNothing(dispersione.idAmbienteConfinante) = False AndAlso dispersione.idAmbienteConfinante.Trim <> vbNullString Then
                                For Each zona As ImportatoreXMLV5.zonaNonRiscaldata In znr
                                    If zona.id.ToLower = dispersione.idAmbienteConfinante.ToLower Then
                                        disperdente.Verso = zona.descrizione
                                        disperdente.Direzione = "-"
                                        disperdente.gamma = 0
                                    End If
                                Next
                            Else
                                disperdente.Verso = dispersione.verso
                            End If

                            disperdente.beta = CSng(dispersione.inclinazione)

                            disperdente.WriteOnDB(connessione, False)
                            txtID += 1
                            disperdentiEXT += 1
                        End If

                End Select
            Next

            ' Closes the connection opened before the zones. Every database write through it
            ' happens before this point.
            clHelperDBSqlCE.ChiudiDB(connessione)

            ' A summary is produced only when the caller passed a dictionary. A new instance is
            ' assigned through the ByRef parameter, so the caller's original object is not filled.
            If Not IsNothing(dictRiepilogo) Then
                dictRiepilogo = New Dictionary(Of String, String)()

                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.ZONERISCALDATE.ToString, zonale.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.LOCALI.ToString, localiScritti.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.ZONENONRISCALDATE.ToString, zoneNON_riscaldateConfinanti.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.OPACHE.ToString, opacheEXT.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.FINESTRE.ToString, serramentiEXT.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.VETRI.ToString, vetri.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.PONTITERMICI.ToString, pontitermici.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.CENTRALI.ToString, centraliCreate.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORI.ToString, generatoriTotali.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORIGAS.ToString, generatoreTipoCalcoNormale.ToString())
                dictRiepilogo.Add(CStr(10), generatoreTipoCalcoBiomassa.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORIPDC.ToString, generatoreTipoCalcoPdc.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORIFRIGO.ToString, generatoreTipoCalcoFrigorifero.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORIELET.ToString, generatoreTipoCalcoEletrico.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.GENERATORIALTRO.ToString, generatoreTipoCalcoAltro.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.SOLARITERMICI.ToString, solareTermici.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.SOLARIFOTOVOLTAICI.ToString, solariFotovoltatici.ToString())
                dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.DISPERSIONI.ToString, disperdentiEXT.ToString())
                ' The window warning key is added only when no written window had a non-zero
                ' exposure, which includes the case of no windows at all.
                If mancaEsclusioni Then
                    dictRiepilogo.Add(E_RIEPILOGO_IMPORTATOREXML.ATTENZIONE_FINESTRE.ToString, "true")
                End If
            End If

            ' True means the full pass ran.
            Return True

        End If

    End Function
#End Region


End Class

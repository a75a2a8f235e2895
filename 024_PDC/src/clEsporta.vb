' Converts the heat-pump project in progetto into a zipped relazione (RelX) or certification
' (CerX) package. Converti rebuilds a temporary folder from files in the shared temp folder and
' opens the copied relazione.rel as a SQL CE database. Into that database, and into the shared
' ClGlobal.prog and ClGlobal.edificio objects, it writes one heated zone with its rooms,
' schedules, confining zones, dispersions, generators, heating plants and emission branches.
' FaiSchedule, getInt and getVent turn each room's hourly grids into scheduling entries,
' creaTerminaleAcqua builds water emitters, and the geometry helpers turn net sizes into gross
' ones. IO_SalvaFast and the progettoCorrente.xml writer then serialize the shared objects before
' the folder is zipped and deleted.
Imports BRALEREX
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Public Class clEsporta

    ''' <summary>
    ''' Source project being converted; it must be assigned before Converti runs, since almost every
    ''' step reads rooms, structures, dispersions or generators from it.
    ''' </summary>
    Public progetto As ProgettoPDC.clPDC
    ''' <summary>
    ''' Overwritten from ClGlobal.folderTemp at the start of each Converti call, so any value set
    ''' from outside is not kept.
    ''' </summary>
    Public folderTemp As String

    ''' <summary>
    ''' relx selects the output kind: it names the work folder and the file extension, and it sets
    ''' SoloCERTIFICAZIONE to its negation. statodifatto is not read in the code shown.
    ''' </summary>
    Public Sub Converti(ByVal relx As Boolean, ByVal statodifatto As Boolean)

        'da copiare 
        '   progettoCorrente.xml
        '   relazione.rel


        On Error Resume Next

        Dim fROM As String
        Dim ftO As String
        Dim cartella As String

        ' area and volume add up the net surface and net volume of every room. somma_u_per_s
        ' becomes the area-weighted average of the wall values, divided by 1000.
        Dim area As Double
        Dim volume As Double
        Dim somma_u_per_s As Double
        Dim somma_area As Single
        Dim i As Integer

        ' Running indexes shared across all generators: iterminale numbers emitters for their
        ' default names, and the iramificazione_* counters point at the branch of the zone being
        ' filled for each service.
        Dim iterminale As Integer
        Dim iramificazione_H, iramificazione_W, iramificazione_C As Integer

        folderTemp = TERMOLOG.Archivi.ClGlobal.folderTemp

        'definisco e preparo la cartella temporanea dove copiare tutto
        cartella = System.IO.Path.Combine(folderTemp, IIf(relx, "relx", "cerx"))


        ' The work folder is deleted and recreated on every run, so files left by a previous
        ' conversion cannot end up in the new package.
        If System.IO.Directory.Exists(cartella) Then
            System.IO.Directory.Delete(cartella, True)
        End If

        System.IO.Directory.CreateDirectory(cartella)

        System.IO.Directory.CreateDirectory(System.IO.Path.Combine(cartella, "input"))

        'copio progettoCorrente.xml
        fROM = System.IO.Path.Combine(folderTemp, "progettoCorrente.xml")
        ftO = System.IO.Path.Combine(cartella, "progettoCorrente.xml")

        ' File.Copy is called without overwrite; this works because the folder was just emptied. A
        ' missing source file is skipped by On Error Resume Next.
        System.IO.File.Copy(fROM, ftO)

        'copio ignew.xml
        fROM = System.IO.Path.Combine(folderTemp, "ignew.xml")
        ftO = System.IO.Path.Combine(cartella, "ignew.xml")

        System.IO.File.Copy(fROM, ftO)

        'copio la relazione 
        fROM = System.IO.Path.Combine(folderTemp, "relazione.rel")
        ' From here on ftO holds the path of the copied relazione.rel. It is the database file for
        ' the shared connection and for every later call that takes a file path (Elimina, zone and
        ' dispersion writes).
        ftO = System.IO.Path.Combine(cartella, "relazione.rel")

        System.IO.File.Copy(fROM, ftO)

        'apro archivio
        AccessoDataBase.AccessoDB.ApriConnessioneShared(ftO, False)

        Dim conn As SqlServerCe.SqlCeConnection = AccessoDataBase.AccessoDB.ConnShared

        'setto versione programma,...
        clCollezioneOpache.SettaVersiPerBRALEREX(ftO, conn)


        'setto dati in Progetto
        ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
        ClGlobal.prog.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica

        ' The three "not equipped" flags are the negation of what the PDC project declares, so a
        ' project with heating but no cooling marks only cooling as absent.
        ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 = Not progetto.haRiscaldamento
        ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = Not progetto.haACS
        ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not progetto.haRaffrescamento
        ClGlobal.prog.SoloCERTIFICAZIONE = Not relx
        ClGlobal.prog.Indirizzo = progetto.Indirizzo
        ClGlobal.prog.NCivico = progetto.civico
        ' The cover image is copied into the package, and the project is told about it, only when
        ' a name is set and the file exists in the temp folder.
        If progetto.imgCopertina <> "" AndAlso System.IO.File.Exists(System.IO.Path.Combine(folderTemp, progetto.imgCopertina)) Then
            System.IO.File.Copy(System.IO.Path.Combine(folderTemp, progetto.imgCopertina), System.IO.Path.Combine(cartella, progetto.imgCopertina))
            ClGlobal.prog.Immagine = progetto.imgCopertina
        End If

        'setto dati in Edificio
        ClGlobal.prog.boolAnalitico_ZoneConfinanti = False
        ClGlobal.prog.boolAnalitico_CapacitaTermica = False

        ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False
        ClGlobal.edificio.CENTRALIZZATO_ACS = False
        ClGlobal.edificio.CENTRALIZZATO_Raffrescamento = False

        'setto comune 
        Elementi.Comune.CopiaComune_DaArchivioaRelazione(cartella, ControlliStringhe.controlloStringaDaRegistrare(ClGlobal.prog.Comune, False))

        ' For both the client and the designer, an existing database record found by GUID (ID > 0)
        ' is reused. Otherwise the project's own subject is written, and the ID it receives after
        ' the write is used.
        Dim anagrafica As New clAnagrafica
        anagrafica.RetrieveFromDbSqlce(progetto.Committente.GUID, False)
        If anagrafica.ID > 0 Then
            ClGlobal.prog.IDCommittente = anagrafica.ID
        Else
            progetto.Committente.Soggetto = clAnagrafica.E_TIPO_SOGGETTO.Committente
            progetto.Committente.WriteOnDBSqlce()
            ClGlobal.prog.IDCommittente = progetto.Committente.ID
        End If

        anagrafica.RetrieveFromDbSqlce(progetto.Progettista.GUID, False)
        If anagrafica.ID > 0 Then
            ClGlobal.prog.IDProgettistaImpiantiTermici = anagrafica.ID
        Else
            progetto.Progettista.Soggetto = clAnagrafica.E_TIPO_SOGGETTO.Committente
            progetto.Progettista.WriteOnDBSqlce()
            ClGlobal.prog.IDProgettistaImpiantiTermici = progetto.Progettista.ID
        End If

        ' At least one property unit is guaranteed, because the next line and the zone's GUID_UI
        ' both read element 0.
        If ClGlobal.edificio.UnitàImmobiliari.Count = 0 Then
            ClGlobal.edificio.UnitàImmobiliari.Add(New Edificio.UnitàImmobiliare)
        End If

        ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.IdProprietario = progetto.Committente.ID

        'setto dati negli impianti
        Dim splR As New cl_SistemaImpiantistico_H(0)
        ClGlobal.edificio.SistemiImpiantistici_H.Add(splR)

        Dim spLW As New cl_SistemaImpiantistico_W
        ClGlobal.edificio.SistemiImpiantistici_W.Add(spLW)

        Dim splC As New cl_SistemaImpiantistico_C(0)
        ClGlobal.edificio.SistemiImpiantistici_C.Add(splC)

        'setto dati nelle Zone  
        Dim zr As Edificio.clZonaRiscaldata_11300

        ' Zones, dispersions and confining zones already in the copied relazione are removed
        ' first, so the single zone and four confining zones written below are the only ones
        ' present.
        Edificio.clCollezione_ZoneRiscaldate.Elimina(ftO, -1)
        Edificio.clCollezioneDispersioni_11300.Elimina(ftO, -1)

        Edificio.clCollezione_ZoneConfinanti.PulisciZoneConfinanti(ftO)

        zr = New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, cartella)

        zr.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID

        zr.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        zr.boolGeometriaGrafica = False

        zr.cmbIntonaco_11300 = 0
        zr.cmbIsolamento_11300 = 0
        zr.cmbParetiEsterne_11300 = 0
        zr.cmbPavimenti_11300 = 0
        zr.cmbNPiani_11300 = 0
        ' The tabular heat capacity comes from the five construction indices, which are all set to
        ' 0 just above.
        zr.CmTabellare_INPUT_kJ_m2K = Edificio.clZonaRiscaldata_11300.CalcolaCapacità(zr.cmbIntonaco_11300, zr.cmbIsolamento_11300, zr.cmbPavimenti_11300, zr.cmbNPiani_11300, zr.cmbParetiEsterne_11300)

        zr.InizializzaRamificazioni_H(splR.Tipologia, splR.GUID, False)
        zr.InizializzaRamificazioni_W(spLW.Tipologia, spLW.GUID, False)
        zr.InizializzaRamificazioni_C(splC.Tipologia, splC.GUID, False)

        zr.boolACSassente = ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013
        zr.boolRaffrescamentoPresente = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013

        zr.VentilazioneGenerale = ""
        zr.Descrizione = "Zona climatizzata"

        ' The zone is written now so that zr.Id exists and each room can take it as IdZona. It is
        ' written again further down, once the room totals give its areas and volumes.
        zr.writeOnDB(conn, "")

        'creo i locali e setto le ventilazioni

        Dim elencoLocali As New Dictionary(Of String, Integer)

        ' Building-wide collections: every room adds three schedules to schedulings, and its
        ' emitters are added to the four lists below. The branch-filling code therefore sees the
        ' emitters of all rooms together, not room by room.
        Dim schedulings As New clSchedulings

        Dim radiatori As New clRadiatori
        Dim pannelli As New clPannelli
        Dim fancoils As New clFanCoils
        Dim splits As New clSplits

        For Each locale As ProgettoPDC.clLocale In progetto.locali


            ' One database room per PDC room, keeping the PDC GUID. The schedules built by
            ' FaiSchedule use the same GUID in GUIDLOCALE, which links them to this room.
            Dim loc As New Edificio.clLocale_11300(ClGlobal.prog, cartella)

            loc.Descrizione = locale.nome
            loc.SUtile = locale.S
            loc.VolumeNetto = locale.V
            loc.HNetta = locale.h

            loc.IdZona = zr.Id

            loc.schedulingDiLocale = True

            loc.cmbTipologiaAmbiente = 0

            loc.GUID = locale.guid


            ' Three ventilation service entries are built with identical settings and all added to
            ' the room. With ventilation, each gets a direct mechanical flow equal to
            ' locale.portata for both extract and supply, with 0.8 recovery efficiency. Without
            ' it, each only has mechanical ventilation turned off.
            Dim vent As New Edificio.clLocale_Ventilazione_Servizio
            Dim vent1 As New Edificio.clLocale_Ventilazione_Servizio
            Dim vent2 As New Edificio.clLocale_Ventilazione_Servizio


            If locale.ventilazione Then
                'la ventilazione è presente

                ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = False

                vent.QualeServizio = 0
                vent.Waux = 0
                vent.boolHoPortataDiretta = True
                vent.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.BES
                vent.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.CM_CVENT1_Funz_con_occup_servizi
                vent.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.8
                vent.PortataDiretta.PortataMeccanica.qve_ext = locale.portata
                vent.PortataDiretta.PortataMeccanica.qve_sup = locale.portata
                vent.PortataDiretta.PortataMeccanica.boolPresenteSistemaControlloPortata = False
                vent.PortataDiretta.PortataMeccanica.boolFlussoAria = False
                vent.PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria = 0

                vent1.QualeServizio = 0
                vent1.Waux = 0
                vent1.boolHoPortataDiretta = True
                vent1.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.BES
                vent1.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.CM_CVENT1_Funz_con_occup_servizi
                vent1.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.8
                vent1.PortataDiretta.PortataMeccanica.qve_ext = locale.portata
                vent1.PortataDiretta.PortataMeccanica.qve_sup = locale.portata
                vent1.PortataDiretta.PortataMeccanica.boolPresenteSistemaControlloPortata = False
                vent1.PortataDiretta.PortataMeccanica.boolFlussoAria = False
                vent1.PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria = 0

                vent2.QualeServizio = 0
                vent2.Waux = 0
                vent2.boolHoPortataDiretta = True
                vent2.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.BES
                vent2.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.CM_CVENT1_Funz_con_occup_servizi
                vent2.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.8
                vent2.PortataDiretta.PortataMeccanica.qve_ext = locale.portata
                vent2.PortataDiretta.PortataMeccanica.qve_sup = locale.portata
                vent2.PortataDiretta.PortataMeccanica.boolPresenteSistemaControlloPortata = False
                vent2.PortataDiretta.PortataMeccanica.boolFlussoAria = False
                vent2.PortataDiretta.PortataMeccanica.T_ImmissioneFlussoAria = 0

            Else
                'la ventilazione non è presente
                vent.boolVentilazioneMeccanica = False
                vent.boolHoPortataDiretta = True

                vent1.boolVentilazioneMeccanica = False
                vent1.boolHoPortataDiretta = True

                vent2.boolVentilazioneMeccanica = False
                vent2.boolHoPortataDiretta = True

            End If

            loc.collVentilazione_Servizi.Add(vent)
            loc.collVentilazione_Servizi.Add(vent1)
            loc.collVentilazione_Servizi.Add(vent2)

            ' Writing the room assigns loc.Id. It is copied back into the PDC room and mapped by
            ' room name, and the dispersion loop later finds the room through that map. If a room
            ' name repeats, Add fails and is skipped, so the first room's ID is the one kept for
            ' that name.
            loc.writeOnDB(conn, "", zr.Id)

            'setto id del locale da creare in tabella 
            locale.iddb = loc.Id
            elencoLocali.Add(locale.nome, locale.iddb)

            ' The net totals feed the zone geometry computed after the loop. With no rooms, area
            ' stays 0, and the Double divisions by area below give NaN or infinity instead of
            ' raising an error.
            area += locale.S
            volume += locale.V

            FaiSchedule(locale, ClGlobal.prog.istanzaComune, cartella, schedulings)

            'creo i corpi scaldanti

            For Each radiatore As clRadiatore In locale.radiatori
                radiatori.Add(radiatore)
            Next

            For Each pannello As clPannello In locale.pannelli
                pannelli.Add(pannello)
            Next

            For Each fancoil As clFanCoil In locale.fancoil
                fancoils.Add(fancoil)
            Next

            For Each split As clSplit In locale.split
                splits.Add(split)
            Next

        Next

        ' The schedules are tied to the zone only after the loop, because zr.GUID is the same for
        ' all of them and the rooms' schedules exist only once every room has been processed.
        For Each ss In schedulings
            ss.GUIDZONA = zr.GUID
        Next

        'salvo lo scheduling in xml
        schedulings.Save(System.IO.Path.Combine(cartella, "scheduling.xml"))

        'eseguo i calcoli sulle dispersioni per poco plateale tramite trasmittanze

        ' preparo elenco delle strutture che sono dispersioni con la loro u 
        Dim elencoElementiDisperdenti_U As New Dictionary(Of Integer, Single)
        For Each struttura In progetto.strutture
            If struttura.tipo = "Parete" Then
                elencoElementiDisperdenti_U.Add(struttura.iddb, struttura.S)
            End If
        Next


        'faccio la somma pesata della u delle pareti nella zona 
        For Each dispersione In progetto.dispersioni
            If dispersione.tipo = "Parete" Then
                If elencoElementiDisperdenti_U.ContainsKey(dispersione.iddb) Then
                    somma_u_per_s += elencoElementiDisperdenti_U(dispersione.iddb) * dispersione.sup
                    somma_area += dispersione.sup
                End If
            End If
        Next

        ' With no matching walls the sum stays 0 and is left undivided, so the geometry helpers
        ' receive 0 and divide only by 0.9761.
        If somma_area <> 0 Then
            somma_u_per_s = somma_u_per_s / somma_area
        End If

        somma_u_per_s /= 1000


        ' Gross sizes come from net ones through the helper functions below. Example: 100 m² net
        ' with 0.3 gives a divisor of 0.9761 − 0.09165 = 0.88445, so about 113.1 m² gross.
        zr.SupUtile = area
        zr.SupLorda = SuperficieDaNettoALordo(area, somma_u_per_s)
        zr.VolumeNetto = volume
        zr.VolumeLordo = calcolaVolumeLordo(area, volume / area, somma_u_per_s)
        zr.HMediaNetta = volume / area
        zr.HMediaLorda = altezzaDaNettaALorda(zr.HMediaNetta, somma_u_per_s)
        zr.boolGeometriaGrafica = False

        ' Second write of the zone, now with its geometry. Passing ftO here, instead of the empty
        ' string used in the first write, is the only difference between the two calls.
        zr.writeOnDB(conn, ftO)

        'creo le zone confinanti

        Dim zc As Edificio.clZonaConfinante

        ' Four fixed confining zones are written with Btr factors 0.4, 0.8, 0.9 and 0.4. Their
        ' descriptions match the four unheated "verso" values that the dispersion loop maps to
        ' "Zona non riscaldata".
        zc = New Edificio.clZonaConfinante()
        zc.Descrizione = "Vano scala"
        zc.Btr_x_input = 0.4
        zc.listindexAmbienteConfinante = 1
        zc.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        zc.TipoZNRindex = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.NONDEFINITA
        zc.WriteOnDB(Nothing, ftO)

        zc = New Edificio.clZonaConfinante()
        zc.Descrizione = "Cantina-Garage"
        zc.Btr_x_input = 0.8
        zc.listindexAmbienteConfinante = 1
        zc.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        zc.TipoZNRindex = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.NONDEFINITA
        zc.WriteOnDB(Nothing, ftO)

        zc = New Edificio.clZonaConfinante()
        zc.Descrizione = "Sottotetto"
        zc.Btr_x_input = 0.9
        zc.listindexAmbienteConfinante = 1
        zc.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        zc.TipoZNRindex = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.NONDEFINITA
        zc.WriteOnDB(Nothing, ftO)

        zc = New Edificio.clZonaConfinante()
        zc.Descrizione = "Altro non riscaldato"
        zc.Btr_x_input = 0.4
        zc.listindexAmbienteConfinante = 1
        zc.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_1_1
        zc.TipoZNRindex = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.NONDEFINITA
        zc.WriteOnDB(Nothing, ftO)

        'scrivo le dispersioni 

        Dim dispersioni_db As New Dictionary(Of String, Integer)
        Dim dispersioni_ As New Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)

        Dim crono As Integer = 0

        Dim CodiceAcceso As String


        'azzero la collezione di dispersioni
        dispersioni_ = New Edificio.clCollezioneDispersioni_11300

        For Each dispersione In progetto.dispersioni
            crono += 1

            Dim Dispers_ As New Edificio.clDispersione_11300
            Dispers_.IDStruttura = dispersione.iddb

            Dispers_.nome = dispersione.nome

            Dispers_.Elemento_Disperdente = dispersione.nome
            Dispers_.Crono = crono
            Dispers_.IDZona = zr.Id

            Dispers_.GUIDUIEI = zr.GUID_UI
            ' The room is found by the dispersion's room name. If the name matches no room, the
            ' lookup fails and is skipped, and IDLocale keeps whatever value the new object
            ' already had.
            Dispers_.IDLocale = elencoLocali(dispersione.locale)


            'credo schermata elemento opaco precalcolato
            Dispers_.schermo_OpacaPrecalcolata = dispersione.colore


            ' Vertical elements keep beta 90. Floors, ceilings and roofs set it to 0. Unknown
            ' types fall back to the wall code "PA" and keep 90.
            Dim beta As Double = 90

            Select Case dispersione.tipo.ToLower
                Case "finestra"
                    CodiceAcceso = "SE"
                Case "parete"
                    CodiceAcceso = "PA"
                Case "pavimento"
                    CodiceAcceso = "PV"
                    beta = 0
                Case "soffitto"
                    CodiceAcceso = "SO"
                    beta = 0
                Case "copertura"
                    CodiceAcceso = "CO"
                    beta = 0
                Case "porta"
                    CodiceAcceso = "PO"
                Case "cassonetto"
                    CodiceAcceso = "CA"
                Case Else
                    CodiceAcceso = "PA"

            End Select

            ' Builds a per-type sequence. Example: the third window gets Codice "SE003" and a TAG
            ' of "3_" followed by its structure ID. Unknown types share the "PA" counter with
            ' walls.
            If Not dispersioni_db.ContainsKey(CodiceAcceso) Then
                dispersioni_db.Add(CodiceAcceso, 0)
            End If

            dispersioni_db(CodiceAcceso) += 1

            Dispers_.Codice = CodiceAcceso & dispersioni_db(CodiceAcceso).ToString("000")
            Dispers_.TAG = dispersioni_db(CodiceAcceso) & "_" & Dispers_.IDStruttura.ToString


            Dispers_.U = dispersione.U


            ' Windows take the FINESTRA structure type. Every other element takes
            ' STRUTTURA_PRECALCOLATA whatever the value of precalcolata.
            If CodiceAcceso = "SE" Then
                'serramenti
                Dispers_.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

            Else
                'non è serramenti

                If dispersione.precalcolata Then
                    'uso il secondo
                    Dispers_.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                Else
                    'uso il primo 
                    Dispers_.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                End If
            End If

            ' Elements marked for tax deduction are stored with tipo 3, and the others with 2.
            If dispersione.indetrazione Then
                Dispers_.tipo = 3
            Else
                Dispers_.tipo = 2
            End If

            ' PDC "verso" labels are translated into the names the zone expects. The four unheated
            ' spaces all become "Zona non riscaldata", and any other label is passed through as it
            ' is.
            Select Case dispersione.verso
                Case "Locale interno"
                    Dispers_.Verso = "Locale interno alla zona"
                Case "Altro impianto"
                    Dispers_.Verso = "Edificio confinante riscaldato"
                Case "Vano scala"
                    Dispers_.Verso = "Zona non riscaldata"
                Case "Cantina-Garage"
                    Dispers_.Verso = "Zona non riscaldata"
                Case "Sottotetto"
                    Dispers_.Verso = "Zona non riscaldata"
                Case "Altro non riscaldato"
                    Dispers_.Verso = "Zona non riscaldata"
                Case Else
                    Dispers_.Verso = dispersione.verso
            End Select

            Dispers_.Direzione = verificaOrientamento(dispersione.orienta)

            ' The sign of the PDC surface is dropped, and net area is set equal to gross area,
            ' because no openings are subtracted.
            Dispers_.AreaLorda = Math.Abs(dispersione.sup)
            Dispers_.AreaNetta = Dispers_.AreaLorda

            ' Solar gains are counted only when the passed-through verso is "esterno" in any
            ' letter case. The mapped labels above never match it.
            Dispers_.Includi_Apportosolare = Dispers_.Verso.ToLower = "esterno"

            Dispers_.NElementi = 1

            Dispers_.gamma = Edificio.clDispersione_11300.From_Orientamento_To_Gamma(Dispers_.Direzione).ToString
            Dispers_.beta = beta
            Dispers_.e = 1


            If Dispers_ IsNot Nothing Then
                dispersioni_.Add(Dispers_)
            End If

        Next

        ' The collection is written only when it holds at least one dispersion.
        If dispersioni_.Count > 0 Then
            dispersioni_.WriteOnDB(ftO, False, conn)
        End If
        ' The placeholder systems added earlier are removed. The lists are rebuilt one entry per
        ' served service per generator, and the elencoId_* maps record each generator's position.
        ClGlobal.edificio.SistemiImpiantistici_H.Clear()
        ClGlobal.edificio.SistemiImpiantistici_W.Clear()
        ClGlobal.edificio.SistemiImpiantistici_C.Clear()

        'Scrittura sistemi impiantistici 
        Dim generatore As TERMOLOG.Archivi.clGeneratoreBase_XML = Nothing


        Dim elencoId_H, elencoId_W, elencoId_C As New Dictionary(Of String, Integer)

        ' Thermal plants and storage tanks are rebuilt from scratch, one plant per generator.
        ClGlobal.edificio.CentraliTermiche.Clear()
        ClGlobal.edificio.Accumuli.Clear()

        If progetto.generatori IsNot Nothing Then


            For Each gen In progetto.generatori

                ' The archive generator found by idArchivio supplies the heat-pump data. It is
                ' converted to the clPompaDiCalore format and saved in the work folder as
                ' GUID.xml, which is the file each branch below reloads.
                Dim gen_ As New TERMOLOG.Archivi.Elementi.Generatore
                gen_.RetrieveFromId(Programma.Nome_db, gen.idArchivio)

                Dim pompaArchivio As New TERMOLOG.Archivi.clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                pompaArchivio.FromXMLNew(gen_.PompaCalore)

                Dim NomeFileXML As String = System.IO.Path.Combine(cartella, gen.GUID) & ".xml"
                pompaArchivio.SalvaXMLNew(NomeFileXML)
                gen.nomefile = NomeFileXML

                Dim generatore_db As New TERMOLOG.Archivi.clGeneratore_DB(cartella)
                generatore_db.GUIDCentraleTermica = ""

                Dim H As Boolean = gen.ServeH
                Dim W As Boolean = gen.ServeW
                Dim C As Boolean = gen.ServeC

                'riempo le tabelle dei sistemi impiantistici
                Select Case gen.Sistema
                    Case ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua
                        'creo l'impianto di riscaldamento ad acqua
                        If H Then
                            ' The current Count is recorded before Add, so it is exactly the index
                            ' the new system will have. The branch loops after the generators use
                            ' that index to get the system back.
                            elencoId_H.Add(gen.GUID, ClGlobal.edificio.SistemiImpiantistici_H.Count)
                            splR = New cl_SistemaImpiantistico_H(0)
                            splR.Nome = "Impianto riscaldamento ad acqua"

                            zr.InizializzaRamificazioni_H(0, splR.GUID, False)

                            ClGlobal.edificio.SistemiImpiantistici_H.Add(splR)
                        End If

                        If C Then
                            elencoId_C.Add(gen.GUID, ClGlobal.edificio.SistemiImpiantistici_C.Count)
                            splC = New cl_SistemaImpiantistico_C(0)
                            splC.Nome = "Impianto raffrescamento ad acqua"

                            zr.InizializzaRamificazioni_C(0, splC.GUID, False)


                            ClGlobal.edificio.SistemiImpiantistici_C.Add(splC)
                        End If

                        If W Then
                            elencoId_W.Add(gen.GUID, ClGlobal.edificio.SistemiImpiantistici_W.Count)
                            spLW = New cl_SistemaImpiantistico_W
                            spLW.Nome = "ACS"

                            zr.InizializzaRamificazioni_W(0, splC.GUID, False)

                            ClGlobal.edificio.SistemiImpiantistici_W.Add(spLW)
                        End If

                        'creo il generatore
                        Dim pdc1 As New TERMOLOG.Archivi.clPompaDiCalore(cartella, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                        pdc1.GUID_XML = gen.GUID
                        pdc1.CaricaDaXMLNew(NomeFileXML)
                        pdc1.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.REVERSIBILE
                        pdc1.TipoPompa = clPompaDiCalore.E_TipoPompa.ACQUA
                        pdc1.FonteEnergia = clPompaDiCalore.E_FonteEnergia.a_Elettrica
                        pdc1.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua
                        ' The ACS hot-sink temperature is 35 when the terminals are radiant panels
                        ' (alone or with radiators), and 55 otherwise.
                        If gen.tipoTerminali = ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI Or gen.tipoTerminali = ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTIERADIATORI Then
                            pdc1.TPozzoCaldo_ACS = 35
                        Else
                            pdc1.TPozzoCaldo_ACS = 55
                        End If

                        pdc1.NomeGeneratore = gen.Nome
                        pdc1.Combustibile = "Energia elettrica"
                        pdc1.CodiceCatastoRegionaleImpiantiTermici = ""
                        pdc1.AnnoInstallazione = Now.Year


                        'riempio clGeneratore_DB 
                        generatore_db.GUID_XML = gen.GUID
                        generatore_db.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        generatore_db.NomeGeneratore = pdc1.NomeGeneratore
                        ' The generator's database row is written here without a plant GUID. It is
                        ' written again after the plant is created, with GUIDCentraleTermica set.
                        generatore_db.Priorita = 1
                        generatore_db.boolAlternato = False


                        generatore_db.writeOnDB(conn)
                        generatore = pdc1

                    ' The air branch builds heating and cooling systems of type 2 but no ACS
                    ' system. It loads the heat pump XML before setting its GUID and saves the XML
                    ' back to the same file.
                    Case ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria
                        'creo l'impianto di riscaldamento ad aria
                        If H Then
                            elencoId_H.Add(gen.GUID, ClGlobal.edificio.SistemiImpiantistici_H.Count)
                            splR = New cl_SistemaImpiantistico_H(2)
                            splR.Nome = "Impianto riscaldamento ad aria"

                            zr.InizializzaRamificazioni_H(2, splR.GUID, False)

                            ClGlobal.edificio.SistemiImpiantistici_H.Add(splR)
                        End If

                        If C Then
                            elencoId_C.Add(gen.GUID, ClGlobal.edificio.SistemiImpiantistici_C.Count)
                            splC = New cl_SistemaImpiantistico_C(2)
                            splC.Nome = "Impianto raffrescamento ad aria"

                            zr.InizializzaRamificazioni_C(2, splR.GUID, False)


                            ClGlobal.edificio.SistemiImpiantistici_C.Add(splC)
                        End If

                        'creo il generatore
                        Dim pdc1 As New TERMOLOG.Archivi.clPompaDiCalore(cartella, "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                        pdc1.CaricaDaXMLNew(NomeFileXML)
                        pdc1.GUID_XML = gen.GUID

                        pdc1.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.REVERSIBILE
                        pdc1.TipoPompa = clPompaDiCalore.E_TipoPompa.ACQUA
                        pdc1.FonteEnergia = clPompaDiCalore.E_FonteEnergia.a_Elettrica
                        pdc1.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_aria

                        pdc1.TipoPozzoCaldo_RISC = clPompaDiCalore.e_Tipo_PozzoCaldo.TUTTA_ARIA

                        pdc1.NomeGeneratore = gen.Nome
                        pdc1.Combustibile = "Energia elettrica"
                        pdc1.CodiceCatastoRegionaleImpiantiTermici = ""
                        pdc1.AnnoInstallazione = Now.Year

                        pdc1.SalvaXMLNew(NomeFileXML)

                        'riempio clGeneratore_DB 
                        generatore_db.GUID_XML = gen.GUID
                        generatore_db.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        generatore_db.NomeGeneratore = pdc1.NomeGeneratore
                        generatore_db.Priorita = 1
                        generatore_db.boolAlternato = False


                        generatore_db.writeOnDB(conn)
                        generatore = pdc1

                End Select

                'qui devo creare la centrale termica 

                Dim ct As New cl_CentraleTermica


                ' The plant's service follows the generator's H/W/C flags. Each linked system is
                ' the one most recently added to its list, which for this generator is the one
                ' just created. Any combination not listed, including cooling alone, falls into
                ' the heating-only branch.
                If H And W And C Then
                    'servizio riscaldamento  raffrescamento e ACS
                    ct.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                    ct.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Last().GUID
                    ct.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                    ct.GUID_SI_C = ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID

                ElseIf H And C And Not W Then
                    'servizio riscaldamento e raffrescamento 
                    ct.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    ct.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Last().GUID
                    ct.GUID_SI_C = ClGlobal.edificio.SistemiImpiantistici_C(ClGlobal.edificio.SistemiImpiantistici_C.Count - 1).GUID

                ElseIf H And W And Not C Then
                    'servizio riscaldamento e ACS
                    ct.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    ct.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Last().GUID
                    ct.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                ElseIf Not H And W And Not C Then
                    'servizio ACS 
                    ct.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    ct.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
                Else
                    'servizio Riscaldamento
                    ct.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Last().GUID
                    ct.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                End If


                ' The plant GUID must exist before this point. Both the generator XML, saved under
                ' its GUID_XML, and the second database write carry it as the owner.
                generatore_db.GUIDCentraleTermica = ct.GUID

                generatore.Servizio = ct.Servizio
                generatore.GUID_appartenenza = ct.GUID
                generatore.SalvaXML(generatore_db.GUID_XML)

                ct.generatori_XML = New clCollezioneGeneratoreBase_XML
                ct.generatori_XML.Add(generatore)

                generatore_db.writeOnDB(conn)

                'guarda se deve costruire dei accumuli

                If gen.Sistema = 0 Then
                    If gen.idAccumulo > 0 AndAlso gen.volAccumulo > 0 Then
                        Dim salvataggio As New cl_Accumulo(ct.Servizio)
                        salvataggio.Tipo = cl_Accumulo.E_TIPO.REALE
                        salvataggio.GUID_SI_W = ct.GUID_SI_W
                        salvataggio.GUID_SI_H = ct.GUID_SI_H
                        salvataggio.GUID_SI_C = ct.GUID_SI_C
                        salvataggio.IDdb = gen.idAccumulo
                        salvataggio.Kboll = gen.kboll
                        salvataggio.Teta_s_HW_2013 = 55
                        salvataggio.Teta_s = 55
                        salvataggio.GUIDCentrale = ct.GUID
                        salvataggio.VolumeAccumulo = gen.volAccumulo
                        salvataggio.Nome = "Accumulo"

                        ClGlobal.edificio.Accumuli.Add(salvataggio)
                    End If
                End If


                ClGlobal.edificio.CentraliTermiche.Add(ct)

            Next

        End If

        'riempio il sistema e ramificazioni 
        If progetto.generatori IsNot Nothing Then
            If progetto.generatori.Count > 0 Then

                Dim NomeTerminale As String = ""
                Dim CodiceTerminale As String = ""
                Dim Descrizione As String = ""


                ' Heating branches are filled in generator order. Each generator is looked up
                ' again by GUID in frmMAIN.ilProgetto, and kv.Value is its index in the heating
                ' system list.
                For Each kv As KeyValuePair(Of String, Integer) In elencoId_H

                    Dim genProgetto As ProgettoPDC.clWizardImpianti_Generatore = frmMAIN.ilProgetto.generatori.Find(kv.Key)

                    If genProgetto.ServeH Then
                        splR = ClGlobal.edificio.SistemiImpiantistici_H(kv.Value)


                        If splR.Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
                            splR.Codice = "Circuito " & genProgetto.Nome

                            ' A branch is added only when the index runs past the existing ones,
                            ' so branches already created by the zone's initialization are reused
                            ' before new ones are appended.
                            If zr.Ramificazioni_H.Count - 1 < iramificazione_H Then
                                zr.Ramificazioni_H.Add(New cl_Ramificazione_H(splR.GUID))
                            End If

                            ' Design return is always flow minus 10. Example: a fluid temperature
                            ' of 45 gives 45/35.
                            zr.Ramificazioni_H(iramificazione_H).Teta_f_des = genProgetto.getTemperaturaFluido
                            zr.Ramificazioni_H(iramificazione_H).Teta_r_des = genProgetto.getTemperaturaFluido - 10
                            zr.Ramificazioni_H(iramificazione_H).boolAttiva_2013 = True
                            zr.Ramificazioni_H(iramificazione_H).GUID_SI = splR.GUID

                            'metto i radiatori come primo circuito 
                            For Each radiatore As clRadiatore In radiatori
                                'creo una ramificazione e mi preparo a mettere dentro i terminali

                                zr.Ramificazioni_H(iramificazione_H).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata

                                radiatore.Calcola()

                                Dim terminale As cl_Ramificazione_TerminaleEmissione = creaTerminaleAcqua(ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.RADIATORI, genProgetto.getTemperaturaFluido, genProgetto.getTemperaturaFluido - 10, iterminale, zr, radiatore.resa55)

                                'mi preparo per il prossimo terminale
                                zr.Ramificazioni_H(iramificazione_H).coll_TerminaliEmissione.Add(terminale)

                                iterminale += 1
                            Next

                            ' Panels and fan coils go in the next branch when radiators exist.
                            ' Otherwise they share the current branch. Both loops use the
                            ' PANNELLIRADIANTI emitter kind.
                            If pannelli.Count > 0 OrElse fancoils.Count > 0 Then
                                If radiatori.Count > 0 Then
                                    iramificazione_H += 1

                                    If zr.Ramificazioni_H.Count - 1 < iramificazione_H Then
                                        zr.Ramificazioni_H.Add(New cl_Ramificazione_H(splR.GUID))
                                    End If
                                End If
                                zr.Ramificazioni_H(iramificazione_H).GUID_SI = splR.GUID
                                zr.Ramificazioni_H(iramificazione_H).boolAttiva_2013 = True

                                For Each pannello As clPannello In pannelli

                                    zr.Ramificazioni_H(iramificazione_H).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013

                                    Dim terminale As cl_Ramificazione_TerminaleEmissione = creaTerminaleAcqua(ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI, genProgetto.getTemperaturaFluido, genProgetto.getTemperaturaFluido - 10, iterminale, zr, pannello.resa55)

                                    zr.Ramificazioni_H(iramificazione_H).coll_TerminaliEmissione.Add(terminale)

                                    iterminale += 1
                                Next

                                ' aggiungo i fancoil visto che sono alimentabili ad acqua  come caratteristiche
                                For Each pannello As clFanCoil In fancoils

                                    zr.Ramificazioni_H(iramificazione_H).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

                                    Dim terminale As cl_Ramificazione_TerminaleEmissione = creaTerminaleAcqua(ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI, genProgetto.getTemperaturaFluido, genProgetto.getTemperaturaFluido - 10, iterminale, zr, pannello.resa55)

                                    zr.Ramificazioni_H(iramificazione_H).coll_TerminaliEmissione.Add(terminale)

                                    iterminale += 1
                                Next

                            End If

                        Else
                            'sistema diretto 

                            splR.Codice = "Diretto " & genProgetto.Nome

                            If zr.Ramificazioni_H.Count - 1 < iramificazione_H Then
                                zr.Ramificazioni_H.Add(New cl_Ramificazione_H(splR.GUID))
                            End If

                            zr.Ramificazioni_H(iramificazione_H).boolAttiva_2013 = True
                            zr.Ramificazioni_H(iramificazione_H).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori

                            ' Direct systems get no emitters. The split powers are added into the
                            ' branch's Fi_des, and iterminale still advances once per split.
                            For Each splt In splits
                                'effettuo una somma per poter far andare in negativo in quanto niente calcolo 
                                zr.Ramificazioni_H(iramificazione_H).Fi_des += splt.potenza
                                iterminale += 1
                            Next

                        End If

                        ' Each heating generator moves the branch index on by one, so the next
                        ' generator starts a fresh branch.
                        iramificazione_H += 1

                    End If

                Next

                'creo la lista di cosa devo fare con gli altri generatori 

                For Each kv As KeyValuePair(Of String, Integer) In elencoId_C

                    Dim genProgetto As ProgettoPDC.clWizardImpianti_Generatore = frmMAIN.ilProgetto.generatori.Find(kv.Key)

                    If genProgetto.ServeC Then
                        splC = ClGlobal.edificio.SistemiImpiantistici_C(kv.Value)

                        If splC.Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico Then
                            splC.Codice = "Circuito " & genProgetto.Nome

                            If zr.Ramificazioni_C.Count - 1 < iramificazione_C Then
                                zr.Ramificazioni_C.Add(New cl_Ramificazione_C(splC.GUID))
                            End If
                            zr.Ramificazioni_C(iramificazione_C).Teta_f_des = 7
                            zr.Ramificazioni_C(iramificazione_C).Teta_r_des = 12
                            zr.Ramificazioni_C(iramificazione_C).boolAttiva_2013 = True
                            zr.Ramificazioni_C(iramificazione_C).GUID_SI = splC.GUID

                            If pannelli.Count > 0 OrElse fancoils.Count > 0 Then
                                zr.Ramificazioni_C(iramificazione_C).GUID_SI = splC.GUID

                                zr.Ramificazioni_C(iramificazione_C).boolAttiva_2013 = True


                                For Each pannello As clPannello In pannelli

                                    zr.Ramificazioni_C(iramificazione_C).cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.NON_DEFINITO

                                    Dim terminale As cl_Ramificazione_TerminaleEmissione = creaTerminaleAcqua(ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI, genProgetto.getTemperaturaFluido, genProgetto.getTemperaturaFluido - 10, iterminale, zr, pannello.resa55)

                                    zr.Ramificazioni_C(iramificazione_C).coll_TerminaliEmissione.Add(terminale)

                                    iterminale += 1
                                Next

                                ' aggiungo i fancoil  come caratteristiche
                                For Each pannello As clFanCoil In fancoils

                                    zr.Ramificazioni_C(iramificazione_C).cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Ventilconvettori_idronici

                                    Dim terminale As cl_Ramificazione_TerminaleEmissione = creaTerminaleAcqua(ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI, genProgetto.getTemperaturaFluido, genProgetto.getTemperaturaFluido - 10, iterminale, zr, pannello.resa55)

                                    zr.Ramificazioni_C(iramificazione_C).coll_TerminaliEmissione.Add(terminale)

                                    iterminale += 1
                                Next


                            End If

                        Else
                            'sistema diretto 
                            splC.Codice = "Diretto " & genProgetto.Nome


                            If zr.Ramificazioni_C.Count - 1 < iramificazione_C Then
                                zr.Ramificazioni_C.Add(New cl_Ramificazione_C(splC.GUID))
                            End If
                            ' Direct cooling marks the branch as using direct-expansion terminals
                            ' and adds the split powers into Fi_des, with no emitter objects.
                            zr.Ramificazioni_C(iramificazione_C).cmbTerminaleErogazione = cl_Ramificazione_C.E_TERMINALE_EROGAZIONE.Terminali_ad_espansione_diretta

                            zr.Ramificazioni_C(iramificazione_C).boolAttiva_2013 = True
                            zr.Ramificazioni_C(iramificazione_C).GUID_SI = splC.GUID


                            For Each split As clSplit In splits

                                ' non posso fare la somma in quanto capita in negativo per poter scrivere il dato devo aggiungere metodi tali da far passare il controllo 
                                zr.Ramificazioni_C(iramificazione_C).Fi_des += split.potenza

                                iterminale += 1
                            Next

                        End If

                        iramificazione_C += 1

                    End If

                Next


                ' ACS branches only get activated and linked to their system. No emitters or
                ' temperatures are set for them.
                For Each kv As KeyValuePair(Of String, Integer) In elencoId_W


                    Dim genProgetto As ProgettoPDC.clWizardImpianti_Generatore = frmMAIN.ilProgetto.generatori.Find(kv.Key)

                    If genProgetto.ServeW Then
                        spLW = ClGlobal.edificio.SistemiImpiantistici_W(kv.Value)

                        spLW.Codice = "ACS " & genProgetto.Nome

                        If zr.Ramificazioni_W.Count - 1 < iramificazione_W Then
                            zr.Ramificazioni_W.Add(New cl_Ramificazione_W(spLW.GUID))
                        End If

                        zr.Ramificazioni_W(iramificazione_W).boolAttiva_2013 = True
                        zr.Ramificazioni_W(iramificazione_W).GUID_SI = spLW.GUID

                        iramificazione_W += 1

                    End If

                Next

            End If

        End If

        ' The branches are saved after every generator has been processed, so all three services
        ' are stored together.
        zr.Salva_Ramificazioni_2013()

        ' Replaces the ignew.xml copied at the start with the building as it now stands, together
        ' with an empty plant object.
        IO_SalvaFast(ClGlobal.edificio, Nothing, cartella)

        'salvo le informazioni accessorie su progettoCorrente.xml
        Dim fswProgetto As New System.IO.StreamWriter(System.IO.Path.Combine(cartella, "progettoCorrente.xml"))
        Dim xwProgetto As New Xml.XmlTextWriter(fswProgetto)

        xwProgetto.WriteStartElement("ProgettoCorrente")
        ClGlobal.prog.WriteXml(xwProgetto)
        xwProgetto.WriteEndElement()

        xwProgetto.Close()
        fswProgetto.Close()

        'chiudo l'archivio 
        AccessoDataBase.AccessoDB.ChiudiDBShared()


        'salvo il file in un percorso
        Dim ext As String = "." & IIf(relx, "RelX", "CerX")
        ' The output sits next to the PDC project file, whose name loses its last five characters.
        ' Example: a name ending in a five-character extension becomes "name.RelX". If that
        ' exists, "name (1).RelX" through "name (100).RelX" are tried, and when all exist the
        ' "(100)" name is kept.
        Dim proposta As String = Globale.nomeFilePDCSmart.Substring(0, Globale.nomeFilePDCSmart.Length - 5)
        Dim daControllare As String = proposta & ext

        If System.IO.File.Exists(daControllare) Then
            ext = " ({0})." & IIf(relx, "RelX", "CerX")
            For i = 1 To 100
                daControllare = proposta & String.Format(ext, i.ToString)
                If Not System.IO.File.Exists(daControllare) Then
                    Exit For
                End If
            Next
        End If

        ' The whole work folder, including the database, XML files, scheduling and image, is
        ' compressed into the chosen file and then removed.
        Zip.Comprimi(cartella, "*.*", daControllare, True, "", Nothing, False)


        'cancello cartella 
        System.IO.Directory.Delete(cartella, True)


        ' Success is reported only when the zip file exists. The selection arguments make Explorer
        ' open with the file highlighted.
        If System.IO.File.Exists(daControllare) Then
            MsgBox("Conversione terminata", MsgBoxStyle.Information, "BRALEREX")
            Process.Start("Explorer.exe", String.Format("/select,{0}", daControllare))
        Else
            MsgBox("Non sono riuscito a portare a termine la conversione", MsgBoxStyle.Information, "BRALEREX")
        End If


    End Sub

#Region "FUNZIONI PER IL COPIA INCOLLA VELOCE DEL EDIFICIO E DELL'IMPIANTO"
    ''' <summary>
    ''' Writes ignew.xml in the given folder with a Progetto root that holds the building inside an
    ''' Edificio element, followed by the plant's own XML. A Nothing plant is replaced by a new
    ''' empty one. Errors are skipped, so a failed write can leave the file partial.
    ''' </summary>
    Public Sub IO_SalvaFast(pedificio As Edificio.Edificio, pimpianto As clImpianto2, pcartella As String)

        On Error Resume Next
        Dim FileName As String

        FileName = System.IO.Path.Combine(pcartella, "ignew.xml")

        If pimpianto Is Nothing Then pimpianto = New clImpianto2

        Dim swp As New System.IO.StreamWriter(FileName)
        Dim xwpr As New Xml.XmlTextWriter(swp)
        xwpr.WriteStartElement("Progetto")

        'serializzo edificio
        xwpr.WriteStartElement("Edificio")
        pedificio.WriteXml(xwpr)
        xwpr.WriteEndElement()

        pimpianto.WriteXml(xwpr)
        xwpr.WriteEndElement()

        xwpr.Close()
        swp.Close()

    End Sub
#End Region

    ''' <summary>
    ''' Divides the net area by 0.9761 − 0.3055 × the average value. Example: 80 m² with 0.4 gives
    ''' 80 / 0.8539 ≈ 93.7 m².
    ''' </summary>
    Private Function SuperficieDaNettoALordo(ByVal superficieNetta As Double, ByVal spessoreMedioMuri As Double)
        Return superficieNetta / (0.9761 - (0.3055 * spessoreMedioMuri))
    End Function

    ''' <summary>
    ''' The divisor is applied twice: once through the gross area and once more on the height.
    ''' Example: 100 m², 2.7 m and 0.3 give 100 / 0.88445 × 2.7 / 0.88445 ≈ 345.2 m³.
    ''' </summary>
    Private Function calcolaVolumeLordo(ByVal superficieNetta As Double, ByVal altezzaNetta As Double, ByVal spessoreMedioMuri As Double)
        Return SuperficieDaNettoALordo(superficieNetta, spessoreMedioMuri) * altezzaNetta / (0.9761 - (0.3055 * spessoreMedioMuri))
    End Function

    ''' <summary>
    ''' Same divisor as the area. Example: 2.7 m with 0.3 gives about 3.05 m.
    ''' </summary>
    Private Function altezzaDaNettaALorda(ByVal altezzaNetta As Double, ByVal spessoreMedioMuri As Double)
        Return altezzaNetta / (0.9761 - (0.3055 * spessoreMedioMuri))
    End Function

    ''' <summary>
    ''' Normalizes an orientation to the upper-case English points N, S, E, W, NE, NW, SE, SW.
    ''' Italian O, NO and SO become W, NW and SW. Only all-upper or all-lower short forms are
    ''' accepted, so a value like "Ne" falls through to the word checks.
    ''' </summary>
    Private Function verificaOrientamento(ByVal orientamento As String) As String

        Select Case orientamento
            Case "N", "S", "W", "E"
                Return orientamento
            Case "NE", "NW", "SE", "SW"
                Return orientamento
            Case "n", "s", "w", "e"
                Return orientamento.ToUpper
            Case "ne", "nw", "se", "sw"
                Return orientamento.ToUpper
            Case "O", "o"
                Return "W"
            Case "NO", "no"
                Return "NW"
            Case "SO", "so"
                Return "SW"
        End Select


        ' Full words are compared after lowering the case, in Italian or English. Anything else,
        ' including an empty string, returns "-".
        Select Case True
            Case orientamento.ToLower.Equals("nord"), orientamento.ToLower.Equals("north")
                Return "N"
            Case orientamento.ToLower.Equals("sud"), orientamento.ToLower.Equals("south")
                Return "S"
            Case orientamento.ToLower.Equals("ovest"), orientamento.ToLower.Equals("west")
                Return "W"
            Case orientamento.ToLower.Equals("est"), orientamento.ToLower.Equals("east")
                Return "E"
            Case Else
                Return "-"
        End Select

    End Function

    ''' <summary>
    ''' Adds three schedules for one room to sch: two heating schedules covering the two halves of
    ''' the heating season, taken from the municipality's start and end days, and one cooling
    ''' schedule for a fixed period. Slot 0 holds heating, slot 1 cooling, slot 2 internal gains and
    ''' slot 3 ventilation.
    ''' </summary>
    Public Sub FaiSchedule(ByVal locale As ProgettoPDC.clLocale, ByVal comune As TERMOLOG.Archivi.Elementi.Comune, ByVal cartella As String, ByVal sch As clSchedulings)

        'creo lo scheduling
        '------------------

        Dim sss As String

        Dim sched As New clScheduling(6)
        sched.Crea(locale.TinvSetPoint, locale.TinvSetBack, locale.Test, 999)

        Dim Occupazione As New Dictionary(Of String, Boolean)
        Dim DispariciSilenziose As New Dictionary(Of String, Double)

        For i = 0 To 6
            For j = 0 To 23
                ' Keys are the 1-based day and hour, so i = 2 and j = 13 give "3-14". The heating
                ' grid has three states: values above 1 are occupied, 1 is not occupied, and 0 is
                ' also recorded for the -999 override below.
                sss = (i + 1).ToString & "-" & (j + 1).ToString
                Occupazione.Add(sss, locale.schedH(i)(j) > 1)
                If locale.schedH(i)(j) = 0 Then
                    DispariciSilenziose.Add(sss, 999)
                End If
            Next
        Next


        sched.ListaCalcolo(0) = New clSchedulingCalcolo
        sched.ListaCalcolo(0).CreaH(locale.TinvSetPoint, locale.TinvSetBack, Occupazione)

        ' After CreaH fills the presences, every slot whose grid value was 0 has its value
        ' replaced by -999.
        For Each p In sched.ListaCalcolo(0).Presenze
            sss = p.Giorno.ToString & "-" & p.Ora.ToString
            If DispariciSilenziose.ContainsKey(sss) Then
                p.Valore = -999
            End If
        Next

        Dim s As clScheduling

        ' Ventilation and internal-gain profiles are built by the helpers, and their first
        ' calculation entry is cloned into slots 3 and 2. Each schedule therefore gets its own
        ' copies.
        s = getVent(locale)
        sched.ListaCalcolo(3) = s.ListaCalcolo(0).Clone

        s = getInt(locale)
        sched.ListaCalcolo(2) = s.ListaCalcolo(0).Clone

        sched.Dal = New Date(2010, comune.MeseINIZIALE_RISC, comune.GiornoINIZIALE_RISC)
        sched.Al = New Date(2010, 12, 31)
        sched.GUIDLOCALE = locale.guid
        sched.Usato = True


        sched.Colore = Color.Blue
        sch.Add(sched)


        ' The second heating schedule is a clone of the first, with only its period and colour
        ' changed, so both share the same heating, ventilation and gain profiles.
        sched = sched.Clone
        sched.GUIDLOCALE = locale.guid
        sched.Usato = True
        sched.Dal = New Date(2010, 1, 1)
        sched.Al = New Date(2010, comune.MeseFINALE_RISC, comune.GiornoFINALE_RISC)

        sched.Colore = Color.Cyan

        sch.Add(sched)

        sched = New clScheduling(6)
        ' The cooling schedule is created with -999 for both heating temperatures. Its occupancy
        ' comes from schedC, where any value above 0 counts as occupied.
        sched.Crea(-999, -999, locale.Test, 999)


        Occupazione = New Dictionary(Of String, Boolean)

        For i = 0 To 6
            For j = 0 To 23
                sss = (i + 1).ToString & "-" & (j + 1).ToString
                Occupazione.Add(sss, locale.schedC(i)(j) > 0)
            Next
        Next

        sched.ListaCalcolo(1) = New clSchedulingCalcolo
        sched.ListaCalcolo(1).CreaC(locale.Test, 999, Occupazione)

        s = getVent(locale)
        sched.ListaCalcolo(3) = s.ListaCalcolo(0).Clone

        s = getInt(locale)
        sched.ListaCalcolo(2) = s.ListaCalcolo(0).Clone

        sched.Dal = New Date(2010, 5, 1)
        sched.Al = New Date(2010, 9, 30)
        sched.GUIDLOCALE = locale.guid
        sched.Usato = True


        sched.Colore = Color.Green
        sch.Add(sched)

    End Sub

    ''' <summary>
    ''' Builds a year-long internal-gain schedule. Hours with schedP above 0 are occupied, with gain
    ''' locale.persone × locale.S and 0 otherwise. Example: 0.05 × 20 m² gives 1.
    ''' </summary>
    Private Function getInt(ByVal locale As ProgettoPDC.clLocale) As clScheduling

        On Error Resume Next

        Dim sss As String
        Dim sched As New clScheduling(6)

        Dim Occupazione As New Dictionary(Of String, Boolean)

        sched = New clScheduling(6)
        Occupazione = New Dictionary(Of String, Boolean)

        For i = 0 To 6
            For j = 0 To 23
                sss = (i + 1).ToString & "-" & (j + 1).ToString
                Occupazione.Add(sss, locale.schedP(i)(j) > 0)
            Next
        Next

        sched.ListaCalcolo(0) = New clSchedulingCalcolo
        sched.ListaCalcolo(0).CreaInternalGain(locale.persone * locale.S, 0, Occupazione)

        ' Removes the entry at index 1 five times, dropping the five entries that follow the gain
        ' entry. The caller only reads index 0.
        For i = 1 To 5
            sched.ListaCalcolo.RemoveAt(1)
        Next

        sched.Dal = New Date(2010, 1, 1)
        sched.Al = New Date(2010, 12, 31)
        sched.GUIDLOCALE = locale.guid
        sched.Usato = True

        Return sched

    End Function

    ''' <summary>
    ''' Builds a year-long ventilation schedule from schedV. The maximum flow is half the room
    ''' volume. The minimum is the room's mechanical flow when ventilation is present, otherwise the
    ''' same as the maximum. Example: V = 60 gives 30, and portata 12 gives a range of 12 to 30.
    ''' </summary>
    Private Function getVent(ByVal locale As ProgettoPDC.clLocale) As clScheduling

        On Error Resume Next

        Dim sss As String
        Dim sched As New clScheduling(6)

        Dim Occupazione As New Dictionary(Of String, Boolean)

        For i = 0 To 6
            For j = 0 To 23
                sss = (i + 1).ToString & "-" & (j + 1).ToString
                Occupazione.Add(sss, locale.schedV(i)(j) > 0)
            Next
        Next

        Dim portataMinima, portataMax As Single
        portataMax = 0.5 * locale.V
        If locale.ventilazione Then
            portataMinima = locale.portata
        Else
            portataMinima = portataMax
        End If

        sched.ListaCalcolo(0) = New clSchedulingCalcolo
        sched.ListaCalcolo(0).CreaVentilation(portataMinima, portataMax, Occupazione)

        sched.Dal = New Date(2010, 1, 1)
        sched.Al = New Date(2010, 12, 31)
        sched.GUIDLOCALE = locale.guid
        sched.Usato = True

        Return sched

    End Function

    ''' <summary>
    ''' Builds one water emitter named from numero, with the given flow and return temperatures and
    ''' no regulation. Its multiplier and design power depend on tipo, against a 20 °C room.
    ''' </summary>
    Private Function creaTerminaleAcqua(ByVal tipo As ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI, ByVal Teta_f_des As Single, ByVal Teta_r_des As Single, ByVal numero As Integer, ByVal zr As Edificio.clZonaRiscaldata_11300, ByVal potenza As Single) As cl_Ramificazione_TerminaleEmissione

        Dim terminale As New cl_Ramificazione_TerminaleEmissione

        terminale.Nome = cl_Ramificazione_TerminaleEmissione.CreaNome_Default(numero)

        terminale.T_mandata = Teta_f_des
        terminale.T_ritorno = Teta_r_des

        terminale.boolSenzaRegolazione = True

        Select Case tipo
            Case ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.RADIATORI
                ' For radiators, B is chosen so that B × ΔT^1.3 gives back the nominal 65, and the
                ' multiplier is potenza / 65, so Fi_des equals potenza. Example: 55/45 gives ΔT =
                ' 30, and resa55 = 1300 gives a multiplier of 20 and Fi_des = 1300.
                terminale.Esponente_curva = 1.3

                terminale.boolRicavaB = True
                terminale.Potenza_termica_nominale = 65
                terminale.Differenza_T_media_fluido_ambiente = ((terminale.T_mandata + terminale.T_ritorno) / 2) - 20

                terminale.B = terminale.Potenza_termica_nominale / (terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva)
                terminale.Fi_primo_des = terminale.B * terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva

                terminale.CoeffMolt = potenza / 65

                terminale.Fi_des = terminale.Fi_primo_des * terminale.CoeffMolt

                terminale.Calcola(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, 20)

            Case ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI

                terminale.Esponente_curva = 1.1
                terminale.Potenza_termica_nominale = 80
                terminale.Differenza_T_media_fluido_ambiente = ((terminale.T_mandata + terminale.T_ritorno) / 2) - 20

                'per il calcolo automatico 
                terminale.CoeffMolt = zr.SupUtile 'prendere l'area Utile 


                terminale.Fi_des = terminale.Fi_primo_des * terminale.CoeffMolt

                terminale.Calcola(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, 20)

            Case ProgettoPDC.clWizardImpianti_Generatore.E_TERMINALI.VENTILCONVETTORIOFANCOIL
                terminale.Esponente_curva = 1

                terminale.boolRicavaB = True
                terminale.Potenza_termica_nominale = 65
                terminale.Differenza_T_media_fluido_ambiente = ((terminale.T_mandata + terminale.T_ritorno) / 2) - 20

                terminale.B = terminale.Potenza_termica_nominale / (terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva)

                terminale.Fi_primo_des = terminale.B * terminale.Differenza_T_media_fluido_ambiente ^ terminale.Esponente_curva

                ' CInt rounds to the nearest whole number, with halves going to the even one.
                ' Example: 1000 / 65 ≈ 15.38 gives 15.
                terminale.CoeffMolt = CInt(potenza / 65.0)


                terminale.Fi_des = terminale.Fi_primo_des * terminale.CoeffMolt

                terminale.Calcola(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, 20)

        End Select

        ' A multiplier of 0 is replaced by 50. This covers a zero power or area, and any tipo not
        ' handled above.
        If terminale.CoeffMolt = 0 Then
            terminale.CoeffMolt = 50
        End If

        Return terminale

    End Function


End Class

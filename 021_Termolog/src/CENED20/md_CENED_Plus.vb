' Reads an XML file deserialized into CENED_1_2.dati and rebuilds a project from it, writing
' everything to the database under folderTemp and replacing the units of lEdificio. Unheated
' neighbouring zones are created first. Each thermal zone of each subalterno then becomes one
' heated zone with a single room. Walls are turned into precalculated structures that are cached
' by description. Every element of the zone and of its sunspace finds its wall by number and
' becomes a dispersion held in memory. After all zones are scanned, the dispersions are numbered
' and written over one connection, unreferenced fixed unheated zones are deleted, and the project
' is saved, with a progress form shown until then.
Imports System.Windows.Forms
Imports System.IO

Namespace CENED20

    Partial Friend Module md_CENED_Plus

#Region "IMPORTO DA CENED+ [ver 1.2]"
        ''' <summary>
        ''' Because of On Error Resume Next below, a failing statement does not stop the import: the
        ''' next line runs, and a failed assignment leaves its target holding its previous value.
        ''' lEdificio must not be null, since its units are cleared and rebuilt. folderTemp selects
        ''' both the project to load and the database that every write goes to.
        ''' </summary>
        Public Sub ImportaDaCENED_1_2(ByVal nomeFile As String, ByVal folderTemp As String, ByVal lEdificio As TERMOLOG.Archivi.Edificio.Edificio)
            'verifico l'esistenza del file

            On Error Resume Next

            ' A missing file ends the import silently, before any form, message or database write.
            If Not IO.File.Exists(nomeFile) Then Exit Sub

            ' Err is cleared so that b2 reflects only errors raised while building the serializer
            ' or opening the stream.
            Err.Clear()
            Dim b2 As Boolean
            ' x and reader are typed Object, so Deserialize and close are bound at run time.
            Dim x As Object = New System.Xml.Serialization.XmlSerializer(GetType(CENED_1_2.dati))
            Dim reader As Object = New System.IO.StreamReader(nomeFile)
            Dim myDati As CENED_1_2.dati

            ' b2 is tested only later, after the deserialize attempt and after the reader is
            ' closed.
            b2 = (Err.Number <> 0)

            ' Clearing Err again makes the test below depend only on the Deserialize call.
            Err.Clear()
            myDati = CType(x.Deserialize(reader), CENED_1_2.dati)
            ' A positive Err.Number means the XML could not be read into dati; the reader is
            ' closed and the import stops with a message before anything is written.
            If Err.Number > 0 Then
                MsgBox(My.Resources.Attenzione_ho_riscontrato_un_p, MsgBoxStyle.Information, My.Resources.Attenzione)
                reader.close()
                Exit Sub
            End If
            Dim mydati0 As CENED_1_2.dati = myDati
            reader.close()


            ' A setup error recorded in b2 also stops the import here, after the stream is closed
            ' and still before any project change.
            If b2 Then
                MsgBox(My.Resources.Attenzione_ho_riscontrato_un_p1, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If


            ' The project stored in folderTemp is loaded first and its fields are then overwritten
            ' from the file; these project fields are persisted only by Progetto.Salva at the end.
            Dim Progetto As New TERMOLOG.Archivi.clProgetto(folderTemp, False)
            Progetto.Carica()
            ' A plain number is used as it is. Otherwise the text before the first "-" is tried,
            ' so "1961-1975" gives 1961. If that part is not numeric either, the current year is
            ' used and the user is told.
            If IsNumeric(mydati0.anno_di_costruzione) Then
                Progetto.AnnoCostruzione = CType(mydati0.anno_di_costruzione, Integer)
            Else
                Dim t As String = mydati0.anno_di_costruzione.Split("-"c)(0)
                If Not IsNumeric(t) Then
                    t = Now.Year.ToString
                    MsgBox("Non riesco a determinare l'anno di costruzione", MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                Progetto.AnnoCostruzione = CInt(t)
            End If

            Progetto.Comune = mydati0.comune
            Progetto.Indirizzo = mydati0.indirizzo
            Progetto.NCivico = mydati0.ncivico

            ' tipo_ace goes through CInt before being mapped. Each flag below is true only for the
            ' exact text "PUNTUALE". calcolo_ft later decides which unheated zones are created,
            ' and calcolo_ponte_termico decides whether thermal bridges become their own
            ' dispersions or percentages.
            Progetto.TipoIntervento_Legge192 = TipoRelazione_Legge192_DaCened_AEpix(CInt(mydati0.tipo_ace))
            Progetto.boolAnalitico_PontiTermici = (mydati0.calcolo_ponte_termico = "PUNTUALE")
            Progetto.boolAnalitico_CapacitaTermica = (mydati0.calcolo_capacita = "PUNTUALE")
            Progetto.boolAnalitico_ZoneConfinanti = (mydati0.calcolo_ft = "PUNTUALE")
            ' These values are fixed for every import, whatever the file holds: no construction
            ' type, certification only, the Legge90_LOMBARDIA decree for both current and last
            ' calculation, and both seasonal calculations switched off.
            Progetto.boolAnalitico_StruttureVersoTerreno = False
            Progetto.Descrizione = ""


            Progetto.TipologiaCostruttiva = 0
            Progetto.SoloCERTIFICAZIONE = True
            Progetto.Decreto = TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
            Progetto.DecretoUltimoCalcolo = Progetto.Decreto

            Progetto.EseguiCalcoloProgetto_Estivo = False
            Progetto.EseguiCalcoloProgetto_Invernale = False

            ' The same responsabile fields feed IDTerzoResponsabile and
            ' IDProgettistaArchitettonico through two separate CreoAnagrafica calls. The other
            ' three roles pass only one name string, as the second argument.
            Progetto.IDTerzoResponsabile = TERMOLOG.Archivi.Anagrafiche.helperPersone.CreoAnagrafica(mydati0.responsabile.ragione_sociale, mydati0.responsabile.nome, mydati0.responsabile.cognome, "", "", "", "", "", "", -1)
            Progetto.IDProgettistaArchitettonico = TERMOLOG.Archivi.Anagrafiche.helperPersone.CreoAnagrafica(mydati0.responsabile.ragione_sociale, mydati0.responsabile.nome, mydati0.responsabile.cognome, "", "", "", "", "", "", -1)
            Progetto.IDProgettistaImpiantiTermici = TERMOLOG.Archivi.Anagrafiche.helperPersone.CreoAnagrafica("", mydati0.progettista_impianto_climatizzazione, "", "", "", "", "", "", "", -1)
            Progetto.IDDirettoreLavoriImpiantiTermici = TERMOLOG.Archivi.Anagrafiche.helperPersone.CreoAnagrafica("", mydati0.direttore_lavori, "", "", "", "", "", "", "", -1)
            Progetto.IDCostruttore = TERMOLOG.Archivi.Anagrafiche.helperPersone.CreoAnagrafica("", mydati0.costruttore, "", "", "", "", "", "", "", -1)

            ' du and ei are scratch values refilled before each use by the lookups and creators
            ' below. ee counts cassonetti over the whole import and is never reset, so their names
            ' run "Cassonetto 1", "Cassonetto 2" and so on across all zones.
            Dim du As Double
            Dim ee As Integer
            Dim ei As Double
            Dim IDPrecalcolata As Integer


            'creo le zone non riscaldate
            Dim idZNR As New Dictionary(Of Integer, Integer)
            ' idZNR maps a zone number to the database Id of the created unheated zone, and
            ' zonanonriscaldata maps the same number to its description. Dispersions carry that
            ' description in Verso, and both maps are used at the end to find and delete
            ' unreferenced zones.
            Dim zonanonriscaldata As New Dictionary(Of Integer, String)
            ' In analytic mode one unheated zone is created per entry of
            ' zone_ambiente_circostante, keyed by its numero. A repeated numero makes Add raise,
            ' which is skipped: the first mapping stays, although CreaZonaNR still creates the
            ' extra zone.
            If Progetto.boolAnalitico_ZoneConfinanti Then
                For Each zona As CENED_1_2.zona In mydati0.zone_ambiente_circostante
                    IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, zona.descrizione_zona, zona.numero, 0.45)
                    idZNR.Add(zona.numero, IDPrecalcolata)
                    zonanonriscaldata.Add(zona.numero, zona.descrizione_zona)
                Next
            Else
                'faccio l'accorpamento delle zone non riscaldate perchè non scendo qui nel dettaglio
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Ambiente 1", 1, 1)
                ' In the non-analytic case there are eleven fixed zones, each with its own last
                ' argument to CreaZonaNR. Each pair of Add calls stores Id and description under
                ' the same number. The numbers must stay 1 to 11 because the loops at the end walk
                ' exactly that range. An element with ambiente_circostante "3" ends up with Verso
                ' "Ambiente 3".
                idZNR.Add(1, IDPrecalcolata)
                zonanonriscaldata.Add(1, "Ambiente 1")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Ambiente 2", 2, 0.4)
                idZNR.Add(2, IDPrecalcolata)
                zonanonriscaldata.Add(2, "Ambiente 2")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Ambiente 3", 3, 0.5)
                idZNR.Add(3, IDPrecalcolata)
                zonanonriscaldata.Add(3, "Ambiente 3")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Ambiente 4", 4, 0.6)
                idZNR.Add(4, IDPrecalcolata)
                zonanonriscaldata.Add(4, "Ambiente 4")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Ambiente 5", 5, 0.8)
                idZNR.Add(5, IDPrecalcolata)
                zonanonriscaldata.Add(5, "Ambiente 5")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Piano interrato 1", 6, 0.5)
                idZNR.Add(6, IDPrecalcolata)
                zonanonriscaldata.Add(6, "Piano interrato 1")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Piano interrato 2", 7, 0.8)
                idZNR.Add(7, IDPrecalcolata)
                zonanonriscaldata.Add(7, "Piano interrato 2")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Sottotetto - aerato", 8, 1)
                idZNR.Add(8, IDPrecalcolata)
                zonanonriscaldata.Add(8, "Sottotetto - aerato")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Sottotetto - tetto isolato", 9, 0.7)
                idZNR.Add(9, IDPrecalcolata)
                zonanonriscaldata.Add(9, "Sottotetto - tetto isolato")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Terreno", 10, 0.45)
                idZNR.Add(10, IDPrecalcolata)
                zonanonriscaldata.Add(10, "Terreno")
                IDPrecalcolata = CreaZonaNR(Progetto, folderTemp, "Vespaio aerato", 11, 0.8)
                idZNR.Add(11, IDPrecalcolata)
                zonanonriscaldata.Add(11, "Vespaio aerato")
            End If

            Dim idtemp As Integer
            ' The subalterni and their zone_termiche drive both the progress count and the import
            ' loop below, in the same order.
            Dim myace As CENED_1_2.ace = mydati0.ace

            ' Dispersions are kept in memory and written only after every zone is scanned, because
            ' Crono and Codice are numbered per zone and room over the whole list. The second list
            ' holds the elements on the outer side of a sunspace, which belong to the sunspace
            ' zone.
            Dim listaDispersioni As New List(Of TERMOLOG.Archivi.Edificio.clDispersione_11300)
            Dim listaDispersioniAmbientiNonRiscaldati As New List(Of TERMOLOG.Archivi.Edificio.clDispersione_11300)

            'preapro i maggioratori di ponti termici sotto... per non doverli ricercare in ogni elemento dell'edificio 
            Dim mctest As New Dictionary(Of String, Double)
            ' These caches live across all subalterni and zones, so a wall, window or thermal
            ' bridge with the same key is created once and its Id is reused. For a bridge key
            ' formed as code_transmittance, mctest holds the linear transmittance, mctest2 the
            ' code and mctest3 the created Id. mcFACCIATA and mcFACCIATAaree hold Id and du per
            ' opaque-wall description.
            Dim mctest2 As New Dictionary(Of String, String)
            Dim mctest3 As New Dictionary(Of String, Integer)
            Dim mcFACCIATA As New Dictionary(Of String, Integer)
            Dim mcFACCIATAaree As New Dictionary(Of String, Double)
            ' finestratest2, finestratest and finestratestSolare do the same for transparent
            ' walls, holding Id, du and ei per description.
            Dim finestratest2 As New Dictionary(Of String, Integer)
            Dim finestratest As New Dictionary(Of String, Double)
            Dim finestratestSolare As New Dictionary(Of String, Double)

            Dim frmSt As frmStatus
            frmSt = New frmStatus
            frmSt.Value = 0
            frmSt.Show()
            ' DoEvents lets the status form paint before the long, blocking import.
            Windows.Forms.Application.DoEvents()

            ' The count mirrors the three passes of the import loop below. Walls add one each.
            ' Then elementi for pass 1 and serra_elementi for passes 2 and 3 each add Count - 1.
            ' For 4 walls, 10 elements and 3 sunspace elements the maximum is 4 + 9 + 2 + 2 = 17.
            Dim picDATAbar As Integer = 0

            'calcolo il max della barra stato
            For Each sub0 As CENED_1_2.dati_subalterno In myace.subalterni
                For Each zt As CENED_1_2.dati_zona_termica In sub0.zone_termiche
                    'conteggio i muri
                    For indexpareti As Integer = 0 To zt.energia_netta.pareti.Count - 1
                        picDATAbar += 1
                    Next


                    For tiposerra As Integer = 1 To 3
                        Dim np As Integer
                        If tiposerra = 1 Then
                            np = zt.energia_netta.elementi.Count - 1
                        Else
                            np = zt.energia_netta.serra_solare.serra_elementi.Length - 1
                        End If
                        picDATAbar += np
                    Next

                Next
            Next

            ' Despite its name, this maps the database Id of each heated zone to the GUID of its
            ' unit; the writing loop uses it to fill GUIDUIEI.
            Dim statoZoneNonRiscaldate As New Dictionary(Of Integer, String)


            frmSt.Maximum = picDATAbar

            'azzero edificio
            lEdificio.UnitàImmobiliari.Clear()

            ' Each subalterno becomes a new unit named after it. The heated zones created inside
            ' this loop attach to the last unit added, through its GUID.
            For Each sub0 As CENED_1_2.dati_subalterno In myace.subalterni 'su 1'
                lEdificio.UnitàImmobiliari.Add(New TERMOLOG.Archivi.Edificio.UnitàImmobiliare(sub0.subalterno))
                lEdificio.UnitàImmobiliari.Item(lEdificio.UnitàImmobiliari.Count - 1).Nome = sub0.subalterno

                For Each zt As CENED_1_2.dati_zona_termica In sub0.zone_termiche 'su 2

                    ' These maps are rebuilt for every thermal zone and keyed by the wall numero
                    ' from the file, so an element can refer only to walls of its own zone.
                    Dim zoneopache As New Dictionary(Of Integer, Integer)
                    Dim finestre As New Dictionary(Of Integer, Integer)
                    Dim finestrecassonetto As New Dictionary(Of Integer, Integer)
                    Dim areeopache As New Dictionary(Of Integer, Double)
                    Dim percPerPontiOpache As New Dictionary(Of Integer, Double)
                    Dim areefinestre As New Dictionary(Of Integer, Double)
                    Dim areecassonettifinestre As New Dictionary(Of Integer, Double)
                    Dim descparete As New Dictionary(Of Integer, String)
                    Dim descfinestra As New Dictionary(Of Integer, String)
                    Dim desccassonetto As New Dictionary(Of Integer, String)
                    Dim mqVetroFinestra As New Dictionary(Of Integer, Double)
                    Dim finestratesolare As New Dictionary(Of Integer, Double)
                    Dim schermosolare As New Dictionary(Of Integer, Integer)

                    Dim ZonaRiscaldata As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(Progetto, folderTemp)

                    ZonaRiscaldata.GUID_UI = lEdificio.UnitàImmobiliari.Item(lEdificio.UnitàImmobiliari.Count - 1).GUID

                    Dim guidRamosH_UI As String = ""
                    ' The zone's branches are linked to the first heating, hot-water and cooling
                    ' system of the building. When a list is empty the GUID stays "", and
                    ' InizializzaRamificazioni receives these values.
                    If lEdificio.SistemiImpiantistici_H.Count > 0 Then
                        guidRamosH_UI = CType(lEdificio.SistemiImpiantistici_H.Item(0), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                    End If

                    Dim guidRamosW_UI As String = ""
                    If lEdificio.SistemiImpiantistici_W.Count > 0 Then
                        guidRamosW_UI = CType(lEdificio.SistemiImpiantistici_W.Item(0), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                    End If

                    Dim guidRamosC_UI As String = ""
                    If lEdificio.SistemiImpiantistici_C.Count > 0 Then
                        guidRamosC_UI = CType(lEdificio.SistemiImpiantistici_C.Item(0), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                    End If

                    ZonaRiscaldata.InizializzaRamificazioni(lEdificio, guidRamosH_UI, guidRamosW_UI, guidRamosC_UI, False)

                    ' The description joins the subalterno, cleaned by pulisciStringa, and the
                    ' zone code; the sunspace zone later reuses it as "Serra (description)".
                    ZonaRiscaldata.Descrizione = TERMOLOG.Archivi.ClGlobal.pulisciStringa(sub0.subalterno, "-") & " - " & zt.cod_zona_termica
                    ZonaRiscaldata.Classificazione = DammiNumeroClassificazione(zt.energia_netta.destinazione_uso)
                    ' Val reads the leading number with "." as decimal separator whatever the
                    ' culture and returns 0 for empty or non-numeric text, so a missing quantity
                    ' becomes 0 instead of an error.
                    ZonaRiscaldata.VolumeNetto = Val(zt.energia_netta.ambienti_riscaldati.volume_netto)
                    ZonaRiscaldata.VolumeLordo = Val(zt.energia_netta.ambienti_riscaldati.volume_lordo)
                    ZonaRiscaldata.SupUtile = Val(zt.energia_netta.ambienti_riscaldati.superficie_utile)
                    ZonaRiscaldata.SupLorda = Val(zt.energia_netta.ambienti_riscaldati.superficie_lorda)
                    ZonaRiscaldata.HMediaNetta = Val(zt.energia_netta.altezza_media_netta)
                    ZonaRiscaldata.HMediaLorda = Val(zt.energia_netta.altezza_media_netta)

                    ZonaRiscaldata.fRH = 0

                    ' The file's codes start at 1 and the combo indexes at 0, so code "2" becomes
                    ' index 1. CInt here follows the current culture, unlike Val.
                    ZonaRiscaldata.cmbIntonaco_11300 = CInt(zt.energia_netta.intonaco) - 1
                    ZonaRiscaldata.cmbIsolamento_11300 = CInt(zt.energia_netta.isolamento) - 1
                    ZonaRiscaldata.cmbParetiEsterne_11300 = CInt(zt.energia_netta.parete_esterna) - 1
                    ZonaRiscaldata.cmbPavimenti_11300 = CInt(zt.energia_netta.pavimento) - 1
                    ZonaRiscaldata.cmbNPiani_11300 = 0


                    ZonaRiscaldata.CmTabellare_INPUT_kJ_m2K = Val(zt.energia_netta.capacita_termica_areica)
                    ' The file value is multiplied by SupUtile, so it is taken per unit of useful
                    ' surface. For example, 4 over 120 gives 480.
                    ZonaRiscaldata.QInt_2012_e_DIAGNOSI = Val(zt.energia_netta.valore_globale_apporti_interni) * ZonaRiscaldata.SupUtile


                    ZonaRiscaldata.boolGeometriaGrafica = False
                    ZonaRiscaldata.GUID = Guid.NewGuid.ToString

                    ' The first heating branch gets fixed emitter defaults rather than values from
                    ' the file: flow 70, return 60 and DeltaTeta 65. Only its system GUID comes
                    ' from the building.
                    ZonaRiscaldata.Ramificazioni_H(0).GUID_SI = guidRamosH_UI
                    ZonaRiscaldata.Ramificazioni_H(0).LocaliHMinore4m = True
                    ZonaRiscaldata.Ramificazioni_H(0).enum_Descrizione_Minore4 = TERMOLOG.Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                    ZonaRiscaldata.Ramificazioni_H(0).enum_Descrizione_Maggiore4 = TERMOLOG.Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannello_radiante_su_SOFFITTO_Presenza_mobilio_non_ventilato
                    ZonaRiscaldata.Ramificazioni_H(0).cmbHLocale = 0
                    ZonaRiscaldata.Ramificazioni_H(0).check1 = False
                    ZonaRiscaldata.Ramificazioni_H(0).check2 = False
                    ZonaRiscaldata.Ramificazioni_H(0).indexTipologieTerminale_2012 = 0
                    ZonaRiscaldata.Ramificazioni_H(0).indexPortataAria = 0
                    ZonaRiscaldata.Ramificazioni_H(0).Wvn = 0
                    ZonaRiscaldata.Ramificazioni_H(0).indexCmbVentilatore = 0
                    ZonaRiscaldata.Ramificazioni_H(0).conoscoDato_Fi_des = False
                    ZonaRiscaldata.Ramificazioni_H(0).Teta_f_des = 70
                    ZonaRiscaldata.Ramificazioni_H(0).Teta_r_des = 60
                    ZonaRiscaldata.Ramificazioni_H(0).DeltaTeta_des = 65
                    ZonaRiscaldata.Ramificazioni_H(0).Fi_des = 0

                    ' The first hot-water branch is linked to the building's first hot-water
                    ' system, if any, and named "ACS".
                    ZonaRiscaldata.Ramificazioni_W(0).GUID_SI = guidRamosW_UI
                    ZonaRiscaldata.Ramificazioni_W(0).Nome = "ACS"

                    ZonaRiscaldata.Qh_w_kWh_2012_e_DIAGNOSI = 0
                    Dim fdvzona As Double = 1
                    Dim af As Double = ZonaRiscaldata.SupUtile

                    ' Writing the zone assigns ZonaRiscaldata.Id, which the map below, the room
                    ' and every dispersion of this zone need, so this write must come first.
                    ZonaRiscaldata.writeOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))

                    'NB: mi serve però l'Id che viene creato all'atto della scrittura su db --> lo salvo in un dictionary
                    statoZoneNonRiscaldate.Add(ZonaRiscaldata.Id, ZonaRiscaldata.GUID_UI)

                    'creo un locale unico
                    Dim Locale As New TERMOLOG.Archivi.Edificio.clLocale_11300(Progetto, folderTemp)
                    ' Each zone gets one room, written with the zone Id; all elements of passes 1
                    ' and 2 hang on this room.
                    Locale.Descrizione = "Locale unico"
                    Locale.IdZona = ZonaRiscaldata.Id
                    Locale.writeOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), ZonaRiscaldata.Id)

                    'inrocio le perimetrali
                    'inroccio le pareti
                    Dim xxxx As Integer = zt.energia_netta.pareti.Count - 1
                    ' The first pass gives every wall a precalculated structure, reused by
                    ' description, and maps its numero to Id, du and description so that the
                    ' element passes can look them up by number.
                    For i As Integer = 0 To xxxx 'su 3
                        If TypeOf zt.energia_netta.pareti(i) Is CENED_1_2.parete_opaca Then
                            Dim p As CENED_1_2.parete_opaca = CType(zt.energia_netta.pareti(i), CENED_1_2.parete_opaca)

                            'se già presente...
                            If mcFACCIATA.ContainsKey(p.descrizione_parete) Then
                                'leggo da dictionary
                                IDPrecalcolata = mcFACCIATA(p.descrizione_parete)
                                ' On a cache hit du is read back as well, so every wall sharing a
                                ' description carries the du that CreaPrecalcolata produced the
                                ' first time.
                                du = mcFACCIATAaree(p.descrizione_parete)
                            Else
                                'altrimenti creo precalcolata
                                IDPrecalcolata = CreaPrecalcolata(p, Progetto, folderTemp, du)
                                ' du, as left by CreaPrecalcolata, is cached together with the Id
                                ' under the same description.
                                mcFACCIATA.Add(p.descrizione_parete, IDPrecalcolata)
                                mcFACCIATAaree.Add(p.descrizione_parete, du)
                            End If


                            'aggiungo al dictionay
                            'mi segno che quella parete da 3 mi corrisponde a tale parete opaca...
                            zoneopache.Add(p.numero, IDPrecalcolata)
                            ' A repeated numero within one zone makes these Add calls raise, which
                            ' is skipped, so the first wall for that number stays mapped.
                            areeopache.Add(p.numero, du)
                            descparete.Add(p.numero, p.descrizione_parete)

                            'mi segno anche la % per i ponti termici
                            Dim vres As Double
                            ' tipo_parete selects a thermal-bridge percentage: "6" gives 20 and
                            ' any unlisted code gives 0. It survives on a dispersion only when
                            ' bridges are not analytic, since the writing loops reset it to 0
                            ' otherwise.
                            Select Case p.tipo_parete
                                Case "1"
                                    vres = 5
                                Case "2"
                                    vres = 15
                                Case "3"
                                    vres = 5
                                Case "4"
                                    vres = 10
                                Case "5"
                                    vres = 10
                                Case "6"
                                    vres = 20
                                Case "7"
                                    vres = 30
                                Case Else
                                    vres = 0

                            End Select
                            percPerPontiOpache.Add(p.numero, vres)
                            ' A given grado_finitura is stored one lower, so "3" becomes 2. It is
                            ' later set as schermo_OpacaPrecalcolata only on dispersions that face
                            ' outside.
                            If p.grado_finitura <> "" Then
                                'inserisco il grado eventuale di finitura a sfavore in termini di assorbimento
                                schermosolare.Add(p.numero, CInt(Val(p.grado_finitura) - 1))
                            End If

                        ElseIf TypeOf zt.energia_netta.pareti(i) Is CENED_1_2.parete_trasparente Then
                            'pareti trasparenti
                            Dim p As CENED_1_2.parete_trasparente = CType(zt.energia_netta.pareti(i), CENED_1_2.parete_trasparente)
                            ' Transparent walls follow the same cache-or-create pattern, also
                            ' carrying ei from CreaFinestra.
                            If finestratest2.ContainsKey(p.descrizione_parete) Then
                                'leggo da dictionary
                                IDPrecalcolata = finestratest2(p.descrizione_parete)
                                du = finestratest(p.descrizione_parete)
                                ei = finestratestSolare(p.descrizione_parete)
                            Else
                                'altrimenti creo precalcolata
                                IDPrecalcolata = CreaFinestra(p, Progetto, folderTemp, du, ei)
                                finestratest2.Add(p.descrizione_parete, IDPrecalcolata)
                                finestratest.Add(p.descrizione_parete, du)
                                finestratestSolare.Add(p.descrizione_parete, ei)
                            End If

                            'aggiungo al dictionay
                            'mi segno che quella parete da 3 mi corrisponde a tale parete opaca...
                            finestre.Add(p.numero, IDPrecalcolata)
                            areefinestre.Add(p.numero, du)
                            descfinestra.Add(p.numero, p.descrizione_parete)

                            finestratesolare.Add(p.numero, ei)

                            ' A cassonetto is built only when both its surface and its
                            ' transmittance are given. Unlike walls it is not cached, so each such
                            ' wall gets its own structure. areecassonettifinestre keeps the
                            ' transmittance and mqVetroFinestra the surface; these later reach
                            ' CreaDispersioneCassonetto as its du and ei.
                            If p.superficie_cassonetto <> "" And p.trasmittanza_cassonetto <> "" Then
                                ee += 1
                                idtemp = CreaPrecalcolataCassonetto(Progetto, folderTemp, Val(p.trasmittanza_cassonetto), Val(p.superficie_cassonetto), p.cassonetto, ee)
                                finestrecassonetto.Add(p.numero, idtemp)
                                areecassonettifinestre.Add(p.numero, Val(p.trasmittanza_cassonetto))
                                mqVetroFinestra.Add(p.numero, Val(p.superficie_cassonetto))
                                desccassonetto.Add(p.numero, "Cassonetto " & ee.ToString)
                            End If
                        End If

                        frmSt.Avanza(1)

                    Next

                    Windows.Forms.Application.DoEvents()

                    'inrocio i elementi
                    'Inroccio elementi!!!

                    Dim verso As String = ""
                    ' verso_serra is set on entering pass 2 and labels every sunspace dispersion
                    ' that faces the heated zone.
                    Dim verso_serra As String = ""

                    Dim idparete As Integer
                    Dim descrparete As String
                    Dim myIDZona As Integer
                    Dim disp As TERMOLOG.Archivi.Edificio.clDispersione_11300

                    ' Pass 1 reads the zone's elementi into the heated zone and its room. Passes 2
                    ' and 3 both read serra_elementi. Pass 2 keeps elements not placed "Esterna"
                    ' and attaches them to the heated zone. Pass 3 keeps the "Esterna" ones and
                    ' attaches them, with room 0, to a sunspace zone.
                    For index0_serra As Integer = 1 To 3 'elementi interni e serra
                        'inroccio le pareti
                        Dim yyy As Integer
                        If index0_serra = 1 Then
                            yyy = zt.energia_netta.elementi.Count - 1
                        Else
                            yyy = zt.energia_netta.serra_solare.serra_elementi.Length - 1
                            verso_serra = "Serra (" & ZonaRiscaldata.Descrizione & ")"
                            'mi inserisco la zona serra per le barrate in quanto rientra negli AR!!!
                            If zt.energia_netta.serra_solare.serra_elementi.Length > 0 And index0_serra = 3 Then
                                Dim serra As New TERMOLOG.Archivi.Edificio.clZonaConfinante(Progetto, folderTemp)
                                serra.TipoZNRindex = 1
                                serra.VolumeNetto = Val(zt.energia_netta.serra_solare.volume_serra)
                                ' A sunspace whose apribile is "No" is excluded from cooling.
                                serra.EscludiRaffrescamento_SerreSolari = (zt.energia_netta.serra_solare.apribile = "No")
                                serra.RicambiAria = Val(zt.energia_netta.serra_solare.ricambi_serra)
                                serra.Descrizione = verso_serra
                                serra.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                                myIDZona = serra.Id
                            End If
                        End If


                        frmSt.StatoVisibile = True
                        frmSt.Stato = "Importazione strutture"
                        Windows.Forms.Application.DoEvents()

                        ' tic refreshes the status text at index 0, 11, 22 and so on, limiting how
                        ' often DoEvents runs.
                        Dim tic As Integer = 0
                        For index1 As Integer = 0 To yyy
                            If tic = 0 Then
                                frmSt.Stato = "Importazione strutture zona " & zt.cod_zona_termica
                                Windows.Forms.Application.DoEvents()
                                tic = 10
                            Else
                                tic -= 1
                            End If

                            Dim elem As Object
                            Dim myIDLocale As Integer
                            ' The pass decides where each element comes from and which zone and
                            ' room it joins; in pass 3 myIDZona keeps the sunspace zone Id set
                            ' above.
                            If index0_serra = 1 Then
                                elem = zt.energia_netta.elementi(index1)
                                myIDZona = ZonaRiscaldata.Id
                                myIDLocale = Locale.Id
                            ElseIf index0_serra = 2 Then
                                elem = zt.energia_netta.serra_solare.serra_elementi(index1)
                                myIDZona = ZonaRiscaldata.Id
                                myIDLocale = Locale.Id
                            Else
                                elem = zt.energia_netta.serra_solare.serra_elementi(index1)
                                myIDLocale = 0
                            End If


                            If TypeOf elem Is CENED_1_2.elemento_opaco Or TypeOf elem Is CENED_1_2.serra_elemento_opaco Then
                                Dim elementoopaco As Object
                                If index0_serra = 1 Then

                                    elementoopaco = CType(elem, CENED_1_2.elemento_opaco)
                                    ' "AE" in either field marks an outside element. Otherwise
                                    ' ambiente_circostante is kept as the side, and pass 1 later
                                    ' replaces it with the description of an unheated zone.
                                    If elementoopaco.ambiente_circostante = "AE" Or elementoopaco.zona_ambiente_circostante = "AE" Then
                                        verso = "Esterno"
                                    Else
                                        'zona non riscaldata
                                        verso = elementoopaco.ambiente_circostante
                                    End If
                                Else
                                    elementoopaco = CType(elem, CENED_1_2.serra_elemento_opaco)

                                    If elementoopaco.ambiente_circostante = "AE" Then
                                        verso = "Esterno"
                                    Else
                                        'zona non riscaldata
                                        verso = elementoopaco.ambiente_circostante
                                    End If


                                    ' Continue For skips the element and also its progress step at
                                    ' the end of the loop body.
                                    If index0_serra = 2 AndAlso elementoopaco.collocazione = "Esterna" Then Continue For
                                    If index0_serra = 3 AndAlso elementoopaco.collocazione <> "Esterna" Then Continue For
                                End If


                                ' The element's parete goes through Val and then CInt, so "7"
                                ' gives 7, and selects the wall mapped in the first pass of this
                                ' zone.
                                idparete = zoneopache(CInt(Val(elementoopaco.parete)))
                                descrparete = descparete(CInt(Val(elementoopaco.parete)))
                                du = areeopache(CInt(Val(elementoopaco.parete)))
                                disp = CreaDispersioneOpaca(Progetto, folderTemp, idparete, du, descrparete, myIDZona, myIDLocale, elementoopaco)

                                ' In passes 1 and 2, outside-facing elements go to the main list,
                                ' carrying the wall's finish grade when one was given.
                                If verso = "Esterno" AndAlso index0_serra <> 3 Then
                                    disp.Verso = "Esterno"
                                    'qui inserisco mettere la percentuale per la parete opachi!!!
                                    If schermosolare.ContainsKey(CInt(Val(elementoopaco.parete))) Then disp.schermo_OpacaPrecalcolata = schermosolare(CInt(Val(elementoopaco.parete)))
                                    listaDispersioni.Add(disp)
                                Else
                                    ' In pass 3 every element faces outside, belongs to the
                                    ' sunspace zone and has room 0.
                                    If index0_serra = 3 Then
                                        disp.Verso = "Esterno"
                                        disp.IDLocale = 0
                                        disp.IDZona = myIDZona
                                        If verso = "Esterno" AndAlso schermosolare.ContainsKey(CInt(Val(elementoopaco.parete))) Then disp.schermo_OpacaPrecalcolata = schermosolare(CInt(Val(elementoopaco.parete)))
                                        listaDispersioniAmbientiNonRiscaldati.Add(disp)

                                    Else
                                        ' In pass 1 the neighbour number comes from
                                        ' ambiente_circostante, or from zona_ambiente_circostante
                                        ' when the first is empty. A result of 0 (empty or
                                        ' non-numeric) drops the element. Otherwise Verso becomes
                                        ' that unheated zone's description and the wall's
                                        ' structure is marked as facing an unheated zone.
                                        If index0_serra = 1 Then
                                            Dim index00 As Integer
                                            index00 = CInt(IIf(elementoopaco.ambiente_circostante <> "", Val(elementoopaco.ambiente_circostante), Val(elementoopaco.zona_ambiente_circostante)))
                                            'se non è definita la zona a cui appartiene...!!!
                                            If index00 = 0 Then Continue For
                                            disp.Verso = zonanonriscaldata(index00)
                                            TERMOLOG.Archivi.Elementi.Precalcolata.ImpostaVerso(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), idparete, "Zona non riscaldata")
                                        Else
                                            ' In pass 2 the inward elements face the sunspace.
                                            disp.Verso = verso_serra
                                        End If
                                        listaDispersioni.Add(disp)
                                    End If
                                End If


                                ' Analytic bridges apply only to pass 1. Each bridge is keyed by
                                ' code and linear transmittance, so code "P1" with "0.15" gives
                                ' "P1_0.15". It is created once with sequence number mctest3.Count
                                ' + 1, and every occurrence adds its own dispersion with that
                                ' bridge's length.
                                If Progetto.boolAnalitico_PontiTermici And index0_serra = 1 Then 'verifico se ha ponti termici
                                    For indexpt As Integer = 0 To elementoopaco.ponti_termici.Length - 1

                                        Dim CC As String = elementoopaco.ponti_termici(indexpt).codice_pt + "_" + elementoopaco.ponti_termici(indexpt).trasmittanza_lineica
                                        If Not mctest.ContainsKey(CC) Then
                                            'se non presente calcolo la stratigrafia...
                                            idparete = CreaPonteTermico(Progetto, folderTemp, Val(elementoopaco.ponti_termici(indexpt).trasmittanza_lineica), elementoopaco.ponti_termici(indexpt).codice_pt, mctest3.Count + 1)

                                            mctest3.Add(CC, idparete)

                                            mctest2.Add(CC, elementoopaco.ponti_termici(indexpt).codice_pt)
                                            mctest.Add(CC, Val(elementoopaco.ponti_termici(indexpt).trasmittanza_lineica))

                                        End If

                                        ' Values are read back from the caches so that new and
                                        ' already known bridges take the same path.
                                        idparete = mctest3(CC)
                                        descrparete = mctest2(CC)
                                        du = mctest(CC)
                                        disp = CreaDispersionePonte(Progetto, folderTemp, idparete, du, descrparete, myIDZona, myIDLocale, CStr(elementoopaco.esposizione), Val(elementoopaco.ponti_termici(indexpt).lunghezza), 1)
                                        listaDispersioni.Add(disp)
                                    Next
                                Else 'valuto una maggiorazione dell'elemento

                                    'se c'è la percentuale di maggiorazione la aggiungo altrimenti 0
                                    If percPerPontiOpache.ContainsKey(CInt(Val(elementoopaco.parete))) Then
                                        ' In the other cases the wall-type percentage, if mapped,
                                        ' becomes the element's thermal-bridge increase.
                                        disp.PercMaggiorazionePT = CSng(percPerPontiOpache(CInt(Val(elementoopaco.parete))))
                                    End If

                                End If

                            ElseIf TypeOf elem Is CENED_1_2.elemento_trasparente_singolo Or TypeOf elem Is CENED_1_2.serra_elemento_trasparente_singolo Then

                                Dim elementoTrasparente As Object
                                If index0_serra = 1 Then
                                    elementoTrasparente = CType(elem, CENED_1_2.elemento_trasparente_singolo)
                                Else
                                    elementoTrasparente = CType(elem, CENED_1_2.serra_elemento_trasparente_singolo)
                                    If index0_serra = 2 AndAlso elementoTrasparente.collocazione = "Esterna" Then Continue For
                                    If index0_serra = 3 AndAlso elementoTrasparente.collocazione <> "Esterna" Then Continue For
                                End If

                                ' Single windows find their transparent wall by the parete number
                                ' mapped in the first pass.
                                idparete = finestre(CInt(Val(elementoTrasparente.parete)))
                                descrparete = descfinestra(CInt(Val(elementoTrasparente.parete)))
                                du = areefinestre(CInt(Val(elementoTrasparente.parete)))
                                ei = finestratesolare(CInt(Val(elementoTrasparente.parete)))

                                ' The element's solar screens are stored against the window's
                                ' precalculated structure, which may be shared by windows with the
                                ' same description.
                                SalvaSchermoSolare(idparete, folderTemp, elementoTrasparente.schermi_solari)

                                disp = CreaDispersioneFinestraSingola(Progetto, folderTemp, idparete, du, descrparete, ei, myIDZona, myIDLocale, elementoTrasparente)

                                ' Routing matches the opaque case: pass 3 goes to the sunspace
                                ' list, pass 1 faces outside and pass 2 faces the sunspace.
                                If index0_serra = 3 Then
                                    disp.Verso = "Esterno"
                                    disp.IDLocale = 0
                                    disp.IDZona = myIDZona
                                    listaDispersioniAmbientiNonRiscaldati.Add(disp)
                                Else
                                    'se la zona energetica
                                    If index0_serra = 1 Then
                                        disp.Verso = "Esterno"
                                    Else
                                        disp.Verso = verso_serra
                                    End If
                                    listaDispersioni.Add(disp)
                                End If

                                ' A wall with a cassonetto adds a separate dispersion, scaled by
                                ' the element's quantita.
                                If finestrecassonetto.ContainsKey(CInt(Val(elementoTrasparente.parete))) Then
                                    idparete = finestrecassonetto(CInt(Val(elementoTrasparente.parete)))
                                    descrparete = desccassonetto(CInt(Val(elementoTrasparente.parete)))
                                    du = areecassonettifinestre(CInt(Val(elementoTrasparente.parete)))
                                    ei = mqVetroFinestra(CInt(Val(elementoTrasparente.parete)))
                                    disp = CreaDispersioneCassonetto(Progetto, folderTemp, idparete, du, descrparete, myIDZona, myIDLocale, CStr(elementoTrasparente.esposizione), ei, CInt(elementoTrasparente.quantita))

                                    If index0_serra = 3 Then
                                        disp.Verso = "Esterno"
                                        disp.IDLocale = 0
                                        disp.IDZona = myIDZona
                                        listaDispersioniAmbientiNonRiscaldati.Add(disp)
                                    Else
                                        ' In pass 1 the cassonetto keeps the Verso set by
                                        ' CreaDispersioneCassonetto; an empty one becomes "-" when
                                        ' the list is written.
                                        If index0_serra = 1 Then
                                        Else
                                            disp.Verso = verso_serra
                                        End If
                                        listaDispersioni.Add(disp)
                                    End If

                                End If

                            ElseIf TypeOf elem Is CENED_1_2.elemento_trasparente_doppio Then

                                Dim elementoTrasparente As Object
                                If index0_serra = 1 Then
                                    elementoTrasparente = CType(elem, CENED_1_2.elemento_trasparente_doppio)
                                Else
                                    elementoTrasparente = CType(elem, CENED_1_2.elemento_trasparente_doppio)
                                    If index0_serra = 2 AndAlso elementoTrasparente.collocazione = "Esterna" Then Continue For
                                    If index0_serra = 3 AndAlso elementoTrasparente.collocazione <> "Esterna" Then Continue For

                                End If


                                ' Double windows are looked up through parete_ext. Unlike opaque
                                ' elements, a neighbour number of 0 here means outside rather than
                                ' dropping the element.
                                idparete = finestre(CInt(Val(elementoTrasparente.parete_ext)))
                                descrparete = descfinestra(CInt(Val(elementoTrasparente.parete_ext)))
                                du = areefinestre(CInt(Val(elementoTrasparente.parete_ext)))
                                ei = finestratesolare(CInt(Val(elementoTrasparente.parete_ext)))

                                SalvaSchermoSolare(idparete, folderTemp, elementoTrasparente.schermi_solari)

                                disp = CreaDispersioneFinestraDoppia(Progetto, folderTemp, idparete, du, descrparete, ei, myIDZona, myIDLocale, elementoTrasparente)

                                If index0_serra = 3 Then
                                    disp.Verso = "Esterno"
                                    disp.IDLocale = 0
                                    disp.IDZona = myIDZona
                                    listaDispersioniAmbientiNonRiscaldati.Add(disp)

                                Else
                                    If index0_serra = 1 Then
                                        Dim index00 As Integer

                                        index00 = CInt(IIf(elementoTrasparente.ambiente_circostante <> "", Val(elementoTrasparente.ambiente_circostante), Val(elementoTrasparente.zona_ambiente_circostante)))
                                        If index00 = 0 Then
                                            disp.Verso = "Esterno"
                                        Else
                                            disp.Verso = zonanonriscaldata(index00)
                                        End If
                                    Else
                                        disp.Verso = verso_serra
                                    End If
                                    listaDispersioni.Add(disp)
                                End If


                                ' The cassonetto of a double window follows the same routing. In
                                ' pass 1, when it faces an unheated zone, it also marks its
                                ' structure as facing one.
                                If finestrecassonetto.ContainsKey(CInt(Val(elementoTrasparente.parete_ext))) Then
                                    idparete = finestrecassonetto(CInt(Val(elementoTrasparente.parete_ext)))
                                    descrparete = desccassonetto(CInt(Val(elementoTrasparente.parete_ext)))
                                    du = areecassonettifinestre(CInt(Val(elementoTrasparente.parete_ext)))
                                    ei = mqVetroFinestra(CInt(Val(elementoTrasparente.parete_ext)))
                                    disp = CreaDispersioneCassonetto(Progetto, folderTemp, idparete, du, descrparete, myIDZona, myIDLocale, CStr(elementoTrasparente.esposizione), ei, CInt(elementoTrasparente.quantita))

                                    If index0_serra = 3 Then
                                        disp.Verso = "Esterno"
                                        disp.IDLocale = 0
                                        disp.IDZona = myIDZona
                                        listaDispersioniAmbientiNonRiscaldati.Add(disp)

                                    Else

                                        If index0_serra = 1 Then
                                            Dim index00 As Integer
                                            index00 = CInt(IIf(elementoTrasparente.ambiente_circostante <> "", Val(elementoTrasparente.ambiente_circostante), Val(elementoTrasparente.zona_ambiente_circostante)))
                                            If index00 = 0 Then
                                                disp.Verso = "Esterno"
                                            Else
                                                disp.Verso = zonanonriscaldata(index00)

                                                TERMOLOG.Archivi.Elementi.Precalcolata.ImpostaVerso(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), idparete, "Zona non riscaldata")
                                            End If
                                        Else
                                            disp.Verso = verso_serra
                                        End If

                                        listaDispersioni.Add(disp)
                                    End If

                                End If

                            End If

                            ' Advancing stops at Maximum, so the bar never goes past its end if
                            ' more steps occur than were counted.
                            If frmSt.Value < frmSt.Maximum Then
                                frmSt.Avanza(1)
                            End If

                        Next
                    Next

                Next
            Next

            Dim connection As SqlServerCe.SqlCeConnection = Nothing
            ' One connection serves every dispersion write and is closed before any zone is
            ' deleted.
            TERMOLOG.Archivi.clHelperDBSqlCE.ApriConnessione(connection, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), True)

            ' riordino2 keeps the last Crono used for each zone_room key; mctest_SERIE2 collects
            ' the unheated zones that some dispersion refers to.
            Dim riordino2 As New Dictionary(Of String, Integer)
            Dim chiave2 As String = ""
            Dim crono2 As Integer = 0
            Dim mctest_SERIE2 As New Dictionary(Of String, Integer)

            'in questo caso faccio il cronologico per zona e poi per locale 
            For i As Integer = 0 To listaDispersioni.Count - 1
                ' For zone 5 and room 7 the key is "5_7". Three dispersions there get Crono 1, 2
                ' and 3; if the second is a window their codes are PA001, SE002 and PA003, because
                ' windows and walls share one count per key.
                chiave2 = listaDispersioni(i).IDZona.ToString & "_" & listaDispersioni(i).IDLocale.ToString
                If riordino2.ContainsKey(chiave2) Then
                    crono2 = riordino2.Item(chiave2) + 1
                    riordino2.Item(chiave2) = crono2
                Else
                    riordino2.Add(chiave2, 1)
                    crono2 = 1
                End If

                'se il valore del verso è nullo lo metto a -
                If listaDispersioni(i).Verso = "" Then listaDispersioni(i).Verso = "-"

                listaDispersioni(i).Crono = crono2
                If listaDispersioni(i).tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    listaDispersioni(i).Codice = "SE" & crono2.ToString("000")
                Else
                    listaDispersioni(i).Codice = "PA" & crono2.ToString("000")
                End If

                ' With analytic bridges the percentage is zeroed, since each bridge is already its
                ' own dispersion.
                listaDispersioni(i).indexMaggPonteTermico11300 = 0
                If Progetto.boolAnalitico_PontiTermici Then listaDispersioni(i).PercMaggiorazionePT = 0

                'NB: Aggiorno la relazione tra IdZona e GUID_UI
                If statoZoneNonRiscaldate.ContainsKey(listaDispersioni(i).IDZona) Then
                    ' GUIDUIEI is set only when IDZona is a heated zone written above, linking the
                    ' dispersion to that zone's unit.
                    listaDispersioni(i).GUIDUIEI = statoZoneNonRiscaldate.Item(listaDispersioni(i).IDZona)
                End If

                listaDispersioni(i).WriteOnDB(connection, False)

                ' When a Verso equals an unheated zone's description, numbers 1 to 11 are searched
                ' for it and the zone's Id is recorded once, marking that zone as used.
                If zonanonriscaldata.ContainsValue(listaDispersioni(i).Verso) Then
                    If Not mctest_SERIE2.ContainsKey(listaDispersioni(i).Verso) Then
                        For indexnr As Integer = 1 To 11
                            If zonanonriscaldata(indexnr) = listaDispersioni(i).Verso Then
                                mctest_SERIE2.Add(listaDispersioni(i).Verso, idZNR(indexnr))
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next


            ' The sunspace list gets its own Crono per zone_room key from a fresh counter. Its
            ' entries receive no Codice and are written with True instead of False.
            crono2 = 0
            riordino2 = New Dictionary(Of String, Integer)
            For i As Integer = 0 To listaDispersioniAmbientiNonRiscaldati.Count - 1
                chiave2 = listaDispersioniAmbientiNonRiscaldati(i).IDZona.ToString & "_" & listaDispersioniAmbientiNonRiscaldati(i).IDLocale.ToString
                If riordino2.ContainsKey(chiave2) Then
                    crono2 = riordino2.Item(chiave2) + 1
                    riordino2.Item(chiave2) = crono2
                Else
                    riordino2.Add(chiave2, 1)
                    crono2 = 1
                End If

                'se il valore del verso è nullo lo metto a -

                If listaDispersioni(i).Verso = "" Then listaDispersioni(i).Verso = "-"

                ' As in the main list, analytic bridges leave no percentage here.
                listaDispersioniAmbientiNonRiscaldati(i).Crono = crono2
                listaDispersioniAmbientiNonRiscaldati(i).indexMaggPonteTermico11300 = 0
                If Progetto.boolAnalitico_PontiTermici Then listaDispersioniAmbientiNonRiscaldati(i).PercMaggiorazionePT = 0
                listaDispersioniAmbientiNonRiscaldati(i).WriteOnDB(connection, True)
            Next

            'elimino tutte le zone confinanti che non sono utilizzate!!!!!

            TERMOLOG.Archivi.clHelperDBSqlCE.ChiudiDB(connection)

            ' Only in the fixed-zone case is each of the eleven zones deleted when no main-list
            ' dispersion used its description. The sunspace list does not count, since all of its
            ' dispersions face outside.
            If Not Progetto.boolAnalitico_ZoneConfinanti Then
                'cancello le zone non riscaldate non utilizzate...
                For indexnr As Integer = 1 To 11
                    If mctest_SERIE2.ContainsKey(zonanonriscaldata(indexnr)) = True Then
                    Else
                        'cancello la zona non riscaldata!!!
                        TERMOLOG.Archivi.Edificio.clZonaConfinante.Elimina(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), idZNR(indexnr))
                    End If
                Next
            End If

            frmSt.Dispose()

            ' Zones, rooms and dispersions were written as they were created; this call persists
            ' the project fields set at the start.
            Progetto.Salva(False)
            MsgBox("Importazione del file [" & Path.GetFileName(nomeFile) & "] effettuata", MsgBoxStyle.Information, "Attenzione")

        End Sub

#End Region
    End Module
End Namespace

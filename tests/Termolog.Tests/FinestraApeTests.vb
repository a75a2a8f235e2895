Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class FinestraApeTests

    Private Shared Function Privato(f As frmTermolog, nome As String, ParamArray args As Object()) As Object
        Return GetType(frmTermolog).GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    ''' <summary>The window as `Termolog.exe "*.relx"` starts it: a temp folder of its own and IO_Nuova_Relazione(True, True).</summary>
    Private Shared Function NuovaRelazione() As frmTermolog
        For Each db In {Programma.Nome_dbRelazioneVuota, Programma.Nome_db}
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", Path.GetFileName(If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf"))), db, True)
        Next
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        Dim f As New frmTermolog
        GetType(frmTermolog).GetField("FolderTemp", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Programma.GetTempFolder)
        Assert.True(CBool(Privato(f, "IO_Nuova_Relazione", True, True)))
        Return f
    End Function

    ''' <summary>A zone of 80 m² (216 m³ net) of the building's unit, written as the envelope tab's CreaZona writes it, and the project read back.</summary>
    Private Shared Sub UnaZona(f As frmTermolog)
        TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        Assert.Equal(1, f.progettoCorrente.IstanzaProprieta.gb_numZone)
    End Sub

    ''' <summary>A room of the zone with a 30 m² north wall to the outside (brick, 300 mm), written as the structure editor and the envelope table write them.</summary>
    Private Shared Sub UnaParete(f As frmTermolog)
        Dim parete As New TERMOLOG.Archivi.Elementi.Opaca With {.Nome = "Muro", .Codice = "M1", .Tipo = TERMOLOG.Archivi.Elementi.Opaca.TIPO_FRM_DB_PARETE, .Disposizione = "Verticale", .U = 1.4F}
        Dim mattone As New TERMOLOG.Archivi.Elementi.Materiale With {.Nome = "Mattone", .Tipo = 1, .Spessore = 300, .Lambda = 0.5F, .Ro = 1800, .Capacita = 0.84F}
        mattone.writeOnDB(ClGlobal.File_DB)
        parete.Materiali.Add(mattone)
        parete.writeOnDB(ClGlobal.File_DB, True)
        Dim zona = f.progettoCorrente.IstanzaProprieta.gb_Zone(1).id
        Dim locale As New Edificio.clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Descrizione = "Soggiorno", .SUtile = 80}
        locale.writeOnDB(Nothing, ClGlobal.File_DB, zona)
        Dim muro As New Edificio.clDispersione_11300 With {.IDZona = zona, .IDLocale = locale.Id, .IDStruttura = parete.Id, .Codice = "M1", .nome = "Muro",
            .Verso = "Esterno", .Direzione = "N", .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .U = 1.4F, .AreaNetta = 30}
        muro.WriteOnDB(clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB), False)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
    End Sub

    ''' <summary>The APE's XML as the print's APE export writes it (frmAPE2015_EsportaXML.EsportaXML, behind its Academy/trial check,
    ''' its save dialog and the regional switch: the national v12 certificate of the unit) holds the project's data.</summary>
    <Fact> Sub APE_ScrittoConIDatiDelProgetto()
        Using f = NuovaRelazione()
            UnaZona(f)
            With f.progettoCorrente
                .Indirizzo = "Via Roma" : .NCivico = "12" : .AnnoCostruzione = 1975
            End With
            Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
            ua.Dati_Aggiuntivi.NPiano = "2" : ua.Dati_Aggiuntivi.Foglio = "7" : ua.Dati_Aggiuntivi.Particella = "301"
            Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
            Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
            Dim ape = XDocument.Load(xml).Root
            Dim id = ape.Element("datiGenerali").Element("datiIdentificativi")
            Assert.Equal({"Via Roma 12", "1975", "2"}, {id.Element("indirizzo").Value, id.Element("annoCostruzione").Value, id.Element("piano").Value})
            Assert.Equal({"7", "301"}, {id.Element("catasto").Element("datiCatastali").Element("foglio").Value, id.Element("catasto").Element("datiCatastali").Element("particella").Value})
            Assert.Equal("1", ape.Element("datiGenerali").Element("numeroUnitaImmobiliari").Value)
        End Using
    End Sub

    ''' <summary>The printed APE as the print's APE button fills it (Stampa_ACE_Legge90 behind its demo and licence checks, then
    ''' Stampa_Documento_ConCampi past the review dialogs): the shipped template copied to the user's Templates folder as the
    ''' start steps copy it, loaded in a text control, the municipality's fields, then the unit's (Stampa_Singola_UI_2013).</summary>
    <Fact> Sub APE_StampatoDalModello()
        Using f = NuovaRelazione()
            UnaZona(f)
            Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
            ua.Nome = "Alloggio A" : ua.Dati_Aggiuntivi.Foglio = "7" : ua.Dati_Aggiuntivi.Particella = "301"
            Directory.CreateDirectory(Programma.Folder_Templates())
            Dim modello = "Attestato di prestazione energetica degli edifici.doc"
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", modello), Path.Combine(Programma.Folder_Templates(), modello), True)
            Dim txtc As New TXTextControl.TextControl()
            txtc.CreateControl()
            GestoreTxtControl.CaricaFile(txtc, Path.Combine(Programma.Folder_Templates(), modello), False)
            Call New TERMOLOG.Archivi.Elementi.ComunePerStampa(f.progettoCorrente.Comune, Programma.Nome_db).SostituisciCampiComune(txtc)
            Call New Termolog.Elementi.Attestato(ua.GUID, txtc, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE, False, "").Stampa_Singola_UI_2013(ua.GUID)
            Assert.Contains("Subalterno: Alloggio A", txtc.Text)
            Assert.Contains("Foglio: 7", txtc.Text)
            Assert.Contains("Particella: 301", txtc.Text)
            Assert.Contains("Aut: X", txtc.Text)
            Assert.DoesNotContain("«Ep_gl_nren»", txtc.Text)
        End Using
    End Sub

    ''' <summary>The hourly dynamic calculation as the calculation tab's button runs it for an hourly (ISO 52016) project,
    ''' past the handler's demo and licence checks (frmTermolog.Orario_Calcolo): the results page's hourly view, the
    ''' pre-calculation dialog answered as the user does (ideal plant on 24 h, OK), the engine on its thread, the zone's hourly
    ''' results written. No climate archive ships, so the project gets two winter days at 0 °C as an imported climate.</summary>
    <Fact> Sub CalcoloOrario_RisultatiDalMotore52016()
        Using f = NuovaRelazione()
            UnaZona(f)
            UnaParete(f)
            f.progettoCorrente.Decreto = clProgetto.eDECRETO.Iso52016
            ClGlobal.motoreh = Nothing
            ClGlobal.getMotoreH.climate = Enumerable.Range(0, 48).Select(Function(i) New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
                .year = 2010, .month = 1, .monthday = 1 + i \ 24, .day = 1 + i \ 24, .hour = 1 + i Mod 24, .week = 1, .tetae_air = 0, .H = 3, .vw = 2}).ToArray()
            Privato(f, "Controlli_Istanzia_RISULTATI", True)
            Dim ris = CType(GetType(frmTermolog).GetProperty("CtrHOME_Risultati1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ctrHOME_Risultati)
            ris.New_Load()
            ris.CreateControl()
            Dim finito = False
            AddHandler ris.Orario_CalcoloTerminato, Sub(s, e) finito = True
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub(s, e)
                                   For Each d In Application.OpenForms.OfType(Of frmMotoreOrario_PreCalcolo).ToList()
                                       t.Stop()
                                       For Each nome In {"PictureBox3_Click", "OK_Button_Click"}
                                           d.GetType().GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d, {d, EventArgs.Empty})
                                       Next
                                   Next
                               End Sub
            t.Start()
            ris.orario_calcola()
            Dim limite = Now.AddMinutes(2)
            While Not finito AndAlso Now < limite
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            End While
            Assert.True(finito)
            Dim ore = XDocument.Load(TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.NomeFileCalcoloZona(f.progettoCorrente.IstanzaProprieta.gb_Zone(1).GUIDZona)).Root.Element("output_t").Elements("o").ToList()
            ' every hour of the climate: the zone held at its 20 °C by the ideal plant, which needs heat against the 0 °C outside
            Assert.Equal(48, ore.Count)
            Assert.All(ore, Sub(o)
                                Assert.InRange(Val(o.Attribute("t1").Value), 19.5, 20.5)
                                Assert.True(Val(o.Attribute("f1").Value) > 0)
                            End Sub)
        End Using
    End Sub

End Class

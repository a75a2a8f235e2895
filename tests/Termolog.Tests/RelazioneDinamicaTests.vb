Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class RelazioneDinamicaTests

    Private Shared Function Privato(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    Private Shared Function Controllo(o As Object, nome As String) As Object
        Return o.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    ''' <summary>The window as `Termolog.exe "*.relx"` starts it, a zone of one room with a 30 m² north wall (as FinestraApeTests
    ''' makes them), an hourly (ISO 52016) project whose climate is January and February 2010 (no archive climate ships).</summary>
    Private Shared Function Progetto() As frmTermolog
        For Each db In {Programma.Nome_dbRelazioneVuota, Programma.Nome_db}
            Directory.CreateDirectory(Path.GetDirectoryName(db))
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        Dim f As New frmTermolog
        GetType(frmTermolog).GetField("FolderTemp", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Programma.GetTempFolder)
        Assert.True(CBool(Privato(f, "IO_Nuova_Relazione", True, True)))
        Edificio.clCollezione_ZoneRiscaldate.CreaZona("Alloggio", 80, 90, 216, 270, 2.7, 3, False, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, Guid.NewGuid().ToString(), Nothing)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        Dim parete As New TERMOLOG.Archivi.Elementi.Opaca With {.Nome = "Muro", .Codice = "M1", .Tipo = TERMOLOG.Archivi.Elementi.Opaca.TIPO_FRM_DB_PARETE, .Disposizione = "Verticale", .U = 1.4F}
        Dim mattone As New TERMOLOG.Archivi.Elementi.Materiale With {.Nome = "Mattone", .Tipo = 1, .Spessore = 300, .Lambda = 0.5F, .Ro = 1800, .Capacita = 0.84F}
        mattone.writeOnDB(ClGlobal.File_DB)
        parete.Materiali.Add(mattone)
        parete.writeOnDB(ClGlobal.File_DB, True)
        Dim zona = f.progettoCorrente.IstanzaProprieta.gb_Zone(1).id
        Dim locale As New Edificio.clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Descrizione = "Soggiorno", .SUtile = 80}
        locale.writeOnDB(Nothing, ClGlobal.File_DB, zona)
        Call New Edificio.clDispersione_11300 With {.IDZona = zona, .IDLocale = locale.Id, .IDStruttura = parete.Id, .Codice = "M1", .nome = "Muro",
            .Verso = "Esterno", .Direzione = "N", .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .U = 1.4F, .AreaNetta = 30}.WriteOnDB(clHelperDBSqlCE.getConnectionWrite(ClGlobal.File_DB), False)
        clDati.AggiornaDati_Comune_Zone_Strutture2(ClGlobal.folderTemp, f.progettoCorrente)
        f.progettoCorrente.Decreto = clProgetto.eDECRETO.Iso52016
        ClGlobal.motoreh = Nothing
        ClGlobal.getMotoreH.climate = Enumerable.Range(0, 1416).Select(Function(i) New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .year = 2010, .month = 1 + i \ 744, .monthday = 1 + (i Mod 744) \ 24, .day = 1 + (i \ 24) Mod 7, .hour = 1 + i Mod 24, .week = 1 + i \ 168,
            .tetae_air = 3 + 4 * Math.Sin(i * Math.PI / 12) + i / 400, .H = 3, .vw = 2}).ToArray()
        Return f
    End Function

    ''' <summary>The hourly calculation as the calculation tab's button runs it (FinestraApeTests.CalcoloOrario_RisultatiDalMotore52016), the
    ''' pre-calculation dialog answered with the ideal plant on 24 h and, for a period, "Specifica intervallo" from month da to month a; the
    ''' zone's hourly results (t1, f1) as written.</summary>
    Private Shared Function Calcola(f As frmTermolog, Optional da As Integer = 0, Optional a As Integer = 0) As List(Of XElement)
        Privato(f, "Controlli_Istanzia_RISULTATI", True)
        Dim ris = CType(GetType(frmTermolog).GetProperty("CtrHOME_Risultati1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ctrHOME_Risultati)
        ris.New_Load()
        ris.CreateControl()
        Dim finito = False
        Dim fine As ctrHOME_Risultati.Orario_CalcoloTerminatoEventHandler = Sub(s, e) finito = True
        AddHandler ris.Orario_CalcoloTerminato, fine
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub(s, e)
                               For Each d In Application.OpenForms.OfType(Of frmMotoreOrario_PreCalcolo).ToList()
                                   t.Stop()
                                   Privato(d, "PictureBox3_Click", d, EventArgs.Empty)
                                   If da > 0 Then
                                       Controllo(d, "chkSpecificaIntervallo").Checked = True
                                       Controllo(d, "cmbFrom").SelectedIndex = da - 1
                                       Controllo(d, "cmbTo").SelectedIndex = a - 1
                                   End If
                                   Privato(d, "OK_Button_Click", d, EventArgs.Empty)
                               Next
                           End Sub
        t.Start()
        ris.orario_calcola()
        Dim limite = Now.AddMinutes(4)
        While Not finito AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        RemoveHandler ris.Orario_CalcoloTerminato, fine
        Assert.True(finito)
        Return XDocument.Load(TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.NomeFileCalcoloZona(f.progettoCorrente.IstanzaProprieta.gb_Zone(1).GUIDZona)).Root.Element("output_t").Elements("o").ToList()
    End Function

    ''' <summary>60.3: a period of January gives the year's January (its 336-hour warm-up cannot start before the climate's first hour),
    ''' and a period of February the year's February.</summary>
    <Fact> Sub Periodo_DaGennaio_DaLeOreDellAnno()
        Using f = Progetto()
            Dim anno = Calcola(f)
            Dim gennaio = Calcola(f, 1, 1)
            Dim febbraio = Calcola(f, 2, 2)
            Dim f1 = Function(o As XElement) Val(o.Attribute("f1").Value)
            Assert.True(Enumerable.Range(0, 744).Average(Function(i) f1(anno(i))) > 100)
            For i = 0 To 743
                Assert.Equal(f1(anno(i)), f1(gennaio(i)), 1)
                Assert.Equal(Val(anno(i).Attribute("t1").Value), Val(gennaio(i).Attribute("t1").Value), 2)
            Next
            For i = 744 To 1415
                Assert.InRange(f1(febbraio(i)), f1(anno(i)) - 2, f1(anno(i)) + 2)
            Next
        End Using
    End Sub

    ''' <summary>60.2: the dynamic calculation's report (Calcolo dinamico > Relazione, ctrRisultati_MotoreOrario.Relazione past its demo
    ''' check): after a calculation, Finish of frmStampaProgettoDinamico with the chapters and attachments it offers writes the report,
    ''' which holds the zone's results (the shipped templates copied to the user's Templates folder as the start steps copy them).</summary>
    <Fact> Sub RelazioneDinamica_FineScriveLaRelazione()
        Using f = Progetto()
            Calcola(f)
            Directory.CreateDirectory(Programma.Folder_Templates())
            For Each modello In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
                File.Copy(modello, Path.Combine(Programma.Folder_Templates(), Path.GetFileName(modello)), True)
            Next
            Using frm As New frmStampaProgettoDinamico(ClGlobal.edificio.UnitàImmobiliari(0).GUID)
                frm.MotoreOrario = ClGlobal.getMotoreH
                Privato(frm, "Wizard1_FinishButtonClick", frm, New System.ComponentModel.CancelEventArgs)
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.True(File.Exists(frm.nomeFileFinale))
                Dim testo = New Syncfusion.DocIO.DLS.WordDocument(frm.nomeFileFinale).GetText()
                Assert.Contains("nomezona: Alloggio", testo)
                ' the zone's mean heating power of the month, in the chapter's results
                Assert.Matches("FIHAVG: [1-9]", testo)
            End Using
        End Using
    End Sub

End Class

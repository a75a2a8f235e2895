Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit
Imports Terminale = ArchiviUI.clWizardImpianti_TerminaleDiGeneratore

' The plants the wizard builds when it ends (frmWizardImpianti_WizardCircuiti).
Public Class WizardImpiantiCircuitiTests
    Const NP = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>The open project in a new temp folder with its report database (the shipped empty one, as a new report
    ''' copies it), a building of as many units as given, one zone each ("z1", "z2" ...) of 300 m3.</summary>
    Private Shared Sub Progetto(unita As Integer)
        Dim d = Path.Combine(Path.GetTempPath(), "i110b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.folderTemp = d
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.edificio = New Edificio.Edificio(True)
        For k = 2 To unita
            ClGlobal.edificio.UnitàImmobiliari.Add(New Edificio.UnitàImmobiliare With {.Nome = "UI " & k, .Edificio = ClGlobal.edificio.Edifici(0).GUID})
        Next
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel, True)
        With ClGlobal.prog.IstanzaProprieta
            .gb_numZone = unita
            ReDim .gb_Zone(unita)
            Using cnn = clHelperDBSqlCE.getConnectionWrite(rel), cmd = cnn.CreateCommand()
                cmd.CommandText = "INSERT INTO ZoneRiscaldate (descrizione, guid, guid_ui, volume) VALUES (@nome, @guid, @ui, 300)"
                For k = 1 To unita
                    .gb_Zone(k) = New clProprietaProgetto.TIPO_ZONE With {.Nome = "Zona " & k, .GUIDZona = "z" & k, .GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(k - 1).GUID}
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@nome", .gb_Zone(k).Nome)
                    cmd.Parameters.AddWithValue("@guid", .gb_Zone(k).GUIDZona)
                    cmd.Parameters.AddWithValue("@ui", .gb_Zone(k).GUIDUI_ZR)
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End With
    End Sub

    ''' <summary>A zone of the first unit, with no branches yet (as read before its first plant).</summary>
    Private Shared Function Zona(guid As String, volume As Double, raffrescamento As Boolean) As Edificio.clZonaRiscaldata_11300
        Dim z As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.GUID = guid, .GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID,
            .VolumeLordo = volume, .boolRaffrescamentoPresente = raffrescamento}
        z.InizializzaRamificazioni(Nothing, "", "", "")
        Return z
    End Function

    Private Shared Function Esegui(f As ArchiviUI.frmWizardImpianti_WizardCircuiti, metodo As String, ParamArray argomenti As Object()) As Object
        Return GetType(ArchiviUI.frmWizardImpianti_WizardCircuiti).GetMethod(metodo, NP).Invoke(f, argomenti)
    End Function

    ' A boiler for each unit (identical plants) and then a boiler for the whole building, in a building of two units:
    ' the second makes one plant for the building, not one for the last unit the first visited.
    <Fact> Sub Caldaia_di_edificio_dopo_una_per_unita_serve_l_edificio()
        Progetto(2)
        Dim perUnita As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia) With {
            .connessione = ArchiviUI.clWizardImpianti_Generatore.E_CONNESSIONE.CENTRALE_IDENTICA}
        Dim edificio As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia) With {
            .connessione = ArchiviUI.clWizardImpianti_Generatore.E_CONNESSIONE.TUTTE_UI}
        Using f As New ArchiviUI.frmWizardImpianti_WizardCircuiti
            f.Impianto = New ArchiviUI.clWizardImpianti()
            f.Impianto.generatori_Scelte.Add(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia)
            f.Impianto.generatori_Caldaie.Add(perUnita)
            f.Impianto.generatori_Caldaie.Add(edificio)
            Esegui(f, "CreaImpianti")
        End Using
        Dim centrali = ClGlobal.edificio.CentraliTermiche.Cast(Of cl_CentraleTermica).Select(Function(c) c.GUID).ToList()
        Assert.Equal(3, centrali.Count)
        Assert.Contains(edificio.GUID, centrali)
    End Sub

    ' A Lombardy project with centralised hot water, a gas water heater and then a chiller: the chiller's cooling
    ' system gets the tabular distribution as every cooling circuit does, not the hot-water flag the heater left.
    <Fact> Sub Macchina_frigo_dopo_lo_scalda_acqua_con_distribuzione_tabellare()
        Progetto(1)
        ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_LOMBARDIA
        ClGlobal.edificio.CENTRALIZZATO_ACS = True
        Using f As New ArchiviUI.frmWizardImpianti_WizardCircuiti
            f.Impianto = New ArchiviUI.clWizardImpianti()
            f.Impianto.generatori_Scelte.AddRange({ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio, ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo})
            f.Impianto.generatori_ScaldaAcqua_GasGasolio.Add(New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio) With {
                .Servizi = ArchiviUI.clWizardImpianti_Generatore.E_SERVIZI.W})
            f.Impianto.generatori_MacchineFrigo.Add(New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo))
            Esegui(f, "CreaImpianti")
        End Using
        Assert.Equal(1, ClGlobal.edificio.SistemiImpiantistici_W.Count)
        Assert.True(ClGlobal.edificio.SistemiImpiantistici_C.Cast(Of cl_SistemaImpiantistico_C).Single().DistribuzioneIdronica.boolTabellareIdronico)
    End Sub

    ' A zone of 400 m3 with radiators and floor panels of one generator (two branches of its heating system), the
    ' generator sized for 1000 m3 with 200 W of pumps: its plant scales them to 80 W, counting the zone once.
    <Fact> Sub Due_terminali_in_una_zona_contano_il_volume_una_volta()
        Progetto(1)
        Dim gen As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia) With {.wpompe = 200, .volServito = 1000}
        gen.Terminali(0).T2 = Terminale.E_TERMINALE.pannello
        Using f As New ArchiviUI.frmWizardImpianti_WizardCircuiti
            f.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp) From {Zona("z1", 400, False)}
            Assert.True(CBool(Esegui(f, "CreaCircuitoIdronicoH_HW", gen, 0, Nothing)))
            Assert.Equal(2, f.ZoneRiscaldate(0).Ramificazioni_H.Count)
            Dim sistema = ClGlobal.edificio.SistemiImpiantistici_H(ClGlobal.edificio.SistemiImpiantistici_H.Count - 1)
            Dim centrale As New cl_CentraleTermica(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H) With {.GUID_SI_H = sistema.GUID}
            Esegui(f, "calcolaRipartizione", gen, centrale)
            Assert.Equal(80.0, sistema.DistribuzioneIdronica.PA_SistemaDistribuzione, 3)
        End Using
    End Sub

    ' The plant room's generator of a wizard generator taken from the archive, by its kind: a micro-cogenerator is
    ' registered as cogeneration (it went the heat-pump way); a heat pump on water, for a boiler or as a heat pump, and a
    ' heat-pump water heater as heat pumps (they went the cogenerator way, or wrote a row of no kind), the water heater
    ' at 35/20.
    <Fact> Sub Generatore_della_centrale_della_sua_categoria()
        Progetto(1)
        Dim acqua = ArchiviUI.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua
        Dim generatori = {New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione) With {.idArchivio = 1},
            New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.PDC) With {.idArchivio = 1, .Sistema = acqua},
            New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.PDC) With {.idArchivio = 1, .Sistema = ArchiviUI.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.CaldaiaAcqua},
            New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC) With {.idArchivio = 1, .Sistema = acqua, .Tf = 50}}
        Dim aggiungi = GetType(ArchiviUI.frmWizardImpianti_WizardCircuiti).GetMethod("CentraleH_HW_AggiungiGeneratore", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim categorie As New List(Of String)
        For Each gen In generatori
            Assert.Equal(1, CInt(aggiungi.Invoke(Nothing, {gen, 0, 1, "ct", New Dictionary(Of String, String), New Dictionary(Of String, Single),
                                                           New Dictionary(Of String, cl_Accumulo), New Dictionary(Of String, String)})))
            Using cn = clHelperDBSqlCE.getConnection(Path.Combine(ClGlobal.folderTemp, "relazione.rel")), cmd = cn.CreateCommand()
                cmd.CommandText = "SELECT Categoria FROM InfoListaGeneratori ORDER BY ID DESC"
                categorie.Add(CType(CInt(cmd.ExecuteScalar()), clGeneratoreBase_XML.E_CATEGORIA_GENERATORE).ToString())
            End Using
        Next
        Dim pdc = "POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE"
        Assert.Equal({"COGENERAZIONE", pdc, pdc, pdc}, categorie)
        Assert.Equal(35.0F, generatori(3).Tf)
    End Sub

    ' A chiller with fan coils in a cooled zone, followed by a zone without cooling and without terminals: the second
    ' zone's cooling branch gets no emitter, not the fan coil of the zone before.
    <Fact> Sub Zona_senza_raffrescamento_non_prende_il_terminale_della_precedente()
        Progetto(1)
        Dim gen As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo)
        gen.Connessioni(0).guidZona = "z1"
        gen.Terminali(0) = New Terminale("z1", Terminale.E_TERMINALE.fancoil, Terminale.E_TERMINALE.assente)
        Using f As New ArchiviUI.frmWizardImpianti_WizardCircuiti
            f.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp) From {Zona("z1", 300, True), Zona("z2", 300, False)}
            Assert.True(CBool(Esegui(f, "CreaCircuitoIdronicoC", gen, 0, Nothing)))
            Assert.Single(f.ZoneRiscaldate(0).Ramificazioni_C(0).coll_TerminaliEmissione)
            Dim seconda = f.ZoneRiscaldate(1).Ramificazioni_C.Single()
            Assert.False(seconda.boolAttiva_2013)
            Assert.Empty(seconda.coll_TerminaliEmissione)
        End Using
    End Sub
End Class

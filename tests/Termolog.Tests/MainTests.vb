Imports Xunit
Imports TERMOLOG.Strumenti

Public Class MainTests

    <Fact>
    Public Sub PannelloProblemi_ElencaIProblemiDelCalcolo_SoloUnoGraveSegnalaErrori()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "main_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella

        Dim problemi As New clGestioneProblematicheCalcolo
        problemi.Add(New clErrore With {.Descrizione = "Manca la trasmittanza di <cite>P1</cite>", .Dove = "ZR|1", .Grave = False, .Categoria = clErrore.E_CATEGORIA.STRUTTURE, .Suggerimento = ""})
        problemi.Add(New clErrore With {.Descrizione = "Avviso del motore regionale", .Dove = "Impianto", .Grave = True, .WarningCENED = True, .Categoria = clErrore.E_CATEGORIA.IMPIANTO, .Suggerimento = ""})
        problemi.SalvaXML(cartella, "ui1", False)

        Dim pannello As New ctrInfoWarningErrori
        pannello.New_Load("ui1", False)
        Dim righe = pannello.Controls.Find("Panel1", True)(0).Controls
        ' the regional engine's warning is neither listed nor serious; the other problem is listed but not serious
        Assert.Equal(1, righe.Count)
        Assert.False(pannello.CiSonoErrori)

        problemi.Add(New clErrore With {.Descrizione = "Generatore senza potenza", .Dove = "Impianto", .Grave = True, .Categoria = clErrore.E_CATEGORIA.GENERATORE, .Suggerimento = ""})
        problemi.SalvaXML(cartella, "ui1", False)
        pannello.New_Load("ui1", False)
        Assert.Equal(2, righe.Count)
        Assert.True(pannello.CiSonoErrori)
    End Sub

    <Fact>
    Public Sub ComboStrutture_ElencaPerNome_EScegliendoRendeIlNodo()
        Dim combo As New ctrSuperCombo
        combo.Nodes = New DevComponents.AdvTree.NodeCollection()
        For Each nome In {"Parete B", "Parete A", "Parete C"}
            Dim n As New DevComponents.AdvTree.Node(nome)
            n.Cells.Add(New DevComponents.AdvTree.Cell("U=0.3"))
            n.Cells.Add(New DevComponents.AdvTree.Cell("s=30"))
            combo.Nodes.Add(n)
        Next
        combo.New_Load()
        Dim tendina = CType(combo.Controls.Find("cmbCombo", True)(0), DevComponents.DotNetBar.ButtonX)
        ' after the sort header, the items by name: their tags are the nodes' places
        Assert.Equal({1, 0, 2}, Enumerable.Range(1, 3).Select(Function(i) CInt(tendina.SubItems(i).Tag)).ToArray())
        Assert.Equal(-1, combo.selectedIndex)
        combo.selectedIndex = 2
        Assert.Equal("Parete C", combo.selectedNode.Text)
        Assert.StartsWith("Parete C<br/><font size=""8"" color=""Gray"">U=0.3 s=30 mm", tendina.Text)
    End Sub

    <Fact>
    Public Sub RelazioneTecnica_Lombardia_NuovaUnaSolaUI_SceglieLoSchema2ConICapitoliRL()
        Dim prog As New TERMOLOG.Archivi.clProgetto
        prog.Decreto = TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
        prog.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Nuova_Costruzione__UNA_sola_UI
        TERMOLOG.Archivi.ClGlobal.prog = prog
        ' the print helper is a Friend module: read its properties as the forms do, by name
        Dim stampa = GetType(frmTermolog).Assembly.GetType("Termolog.StampaGenerica")
        Assert.True(CBool(stampa.GetProperty("Ha_AQE").GetValue(Nothing)))
        Assert.Equal({"Relazione_energetica_90_copertina.doc", "Relazione_energetica_90_I_A.doc", "Relazione_energetica_90_I_BIS_2_3_A.doc",
                      "Relazione_energetica_90_II_A.doc", "Relazione_energetica_90_III_A.doc", "Relazione_energetica_90_V_2_A.doc",
                      "Relazione_energetica_90_VI_2_RL.doc"}, CType(stampa.GetProperty("NomiDOC_RelazioneTecnica_INPUT").GetValue(Nothing), List(Of String)).ToArray())
    End Sub

    <Fact>
    Public Sub CapitoliDiagnosi_LettiDalModello_ESalvatiComeSpuntati()
        Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(Programma.Folder_Templates()).FullName, "Diagnosi_Capitoli.txt")
        IO.File.WriteAllLines(file, {"Premessa|Dati generali|True", "Involucro|Le strutture|False"})
        Try
            Dim capitoli As New ctrCapitoliRelazione(TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA)
            Assert.Equal({True, False}, capitoli.GetCapitoliSelezionati().ToArray())
            Dim lista = CType(capitoli.Controls.Find("ListViewCapitoli", True)(0), ListView)
            lista.Items(0).Checked = False
            lista.Items(1).Checked = True
            capitoli.SalvaCapitoli()
            Assert.Equal({False, True}, New ctrCapitoliRelazione(TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA).GetCapitoliSelezionati().ToArray())
            ' another print kind has no chapter file of its own
            Assert.Empty(New ctrCapitoliRelazione(TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE).GetCapitoliSelezionati())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub StampaAutomatica_ValoriSalvatiPerUnitaOUnicoPerIlModello2_SiRileggono()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "main_" & Guid.NewGuid.ToString("N"))).FullName
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella
        Dim stampa As New CtrStampaAutomatica
        stampa.cosastampo = TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.RelazioneEN
        stampa.SalvaXML("Unità 1/A", New Dictionary(Of String, String) From {{"COMMITTENTE", "Rossi"}, {"PIANI", "3"}})
        stampa.cosastampo = TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL
        stampa.SalvaXML("Unità 2", New Dictionary(Of String, String) From {{"COMMITTENTE", "Bianchi"}})
        Assert.True(IO.File.Exists(IO.Path.Combine(cartella, "StampaAutomatica_Unit_ 1_A.xml")))
        Assert.True(IO.File.Exists(IO.Path.Combine(cartella, "StampaModello2_15459.xml")))

        Dim letti As New Dictionary(Of String, String)
        stampa.CaricaDaXML("un'altra unità", letti)
        Assert.Equal("Bianchi", letti("COMMITTENTE"))
        stampa.cosastampo = TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO.RelazioneEN
        letti = New Dictionary(Of String, String)
        stampa.CaricaDaXML("Unità 1/A", letti)
        Assert.Equal({"Rossi", "3"}, {letti("COMMITTENTE"), letti("PIANI")})
    End Sub

    <Fact>
    Public Sub Titanium_Classificazione_LaSopraelevazioneDiClasseIVScriveVn100()
        Dim modelli = IO.Path.Combine(Programma.Folder_My(True), "Travilog_Templates", "Classificazione")
        Dim giaCera = IO.Directory.Exists(IO.Path.GetDirectoryName(modelli))
        IO.Directory.CreateDirectory(modelli)
        IO.File.WriteAllText(IO.Path.Combine(modelli, "Classificazione.xml"), "<Classificazione><Tipo_calcolo/><pClasse>I</pClasse><pVn>10</pVn><pindirizzo_edificio/></Classificazione>")
        Try
            Dim prog As New TERMOLOG.Archivi.clProgetto
            prog.Classificazione = TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.SOPRAELEVAZIONE2
            prog.Indirizzo = "Via Roma"
            Call New gestioneFileTitanium().crea(gestioneFileTitanium.E_MODULO_TRAVILOG.CLASSIFICAZIONE_SEMPLIFICATO, prog, "", False)
            Dim scritto = XDocument.Load(IO.Path.Combine(Programma.Folder_My(True), "Travilog", "Temp", "Classificazione.xml")).Root
            Assert.Equal({"Semplificato", "IV", "100", "Via Roma"}, {scritto.Element("Tipo_calcolo").Value, scritto.Element("pClasse").Value, scritto.Element("pVn").Value, scritto.Element("pindirizzo_edificio").Value})
        Finally
            If Not giaCera Then IO.Directory.Delete(IO.Path.GetDirectoryName(modelli), True)
        End Try
    End Sub

    <Fact>
    Public Sub PannelloStampe_Diagnosi_ElencaIPontiFEMConLaComplessivaInTesta()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "main_" & Guid.NewGuid.ToString("N"))).FullName
        For Each nome In {"Relazione_ponte_termico A.doc", "Relazione_ponte_termico complessiva.doc", "altro.doc"}
            IO.File.WriteAllText(IO.Path.Combine(cartella, nome), "")
        Next
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto
        Dim pannello As New ctrHOME_Stampa
        pannello.New_Load(cartella, isDiagnosi:=True)
        Dim albero = CType(pannello.Controls.Find("trv", True)(0), DevComponents.AdvTree.AdvTree)
        Dim ponti = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).First(Function(n) n.Text = "Ponti termici FEM")
        Assert.Equal({"Relazione_ponte_termico complessiva.doc", "Relazione_ponte_termico A.doc"}, ponti.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text).ToArray())
    End Sub

End Class

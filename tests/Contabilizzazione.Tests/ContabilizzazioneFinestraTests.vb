Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Xunit

Public Class ContabilizzazioneFinestraTests

    ' The window reads the archive in the user's folder, where the program's setup puts it, beside the projects folder.
    Shared Sub New()
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Progetti.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
    End Sub

    ' A building with one riser and one 1163 W radiator on it; ΔT 10 K.
    Private Shared Function Condominio(nome As String) As Condominio
        Dim condo As New Condominio With {.Nome = nome, .DeltaT = 10, .TMandata = 70}
        Dim edi As New Edificio With {.Nome = "Scala A"}
        Dim ui As New Appartamento With {.Nome = "Interno 1"}
        Dim amb As New Ambiente With {.Nome = "Soggiorno"}
        Dim rad As New Radiatore With {.Codice = "RAD-1", .PotenzaRadiatore = 1163}
        amb.Radiatori.Add(rad)
        ui.Ambienti.Add(amb)
        edi.Appartamenti.Add(ui)
        Dim distr As New Distribuzione With {.Nome = "Anello"}
        Dim mont As New Montante With {.Nome = "Colonna 1"}
        mont.Terminali.Add(New TerminaleEmissione With {.TerminaleSX = True, .GUIDRadSx = rad.GUID, .NomeSx = rad.Codice})
        distr.Montanti.Add(mont)
        edi.Distribuzioni.Add(distr)
        condo.Edifici.Add(edi)
        Return condo
    End Function

    Private Shared Sub Premi(f As frmMAIN, gestore As String)
        GetType(frmMAIN).GetMethod(gestore, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ' Compute from the window (Calcola in the thermoregulation tab): the radiator's 1163 W at ΔT 10 K
    ' takes G = 1163 / 10 / 1.163 = 100 l/h; the building's row of the results grid shows flow and power.
    <Fact>
    Public Sub CalcolaTermoregolazione_MostraPortataEPotenzaDellEdificio()
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = Condominio("Calcolo")
            Premi(f, "btnTermoReg_Calcola_Click")
            Dim edi As Edificio = Globale.ilCondo.Edifici(0)
            Assert.Equal(1163, edi.Risultati.Q, 3)
            Assert.Equal(100, edi.Risultati.G, 3)
            Dim g = CType(f.Controls.Find("gridPerdite", True)(0), GridControl)
            Dim riga = Enumerable.Range(1, g.RowCount).First(Function(r) g(r, 2).Text = "Scala A")
            Assert.Equal(100.ToString("N0"), g(riga, 3).Text)
            Assert.Equal(1163.ToString("N0"), g(riga, 5).Text)
        End Using
    End Sub

    ' Export from the window (Esporta XLS in the thermoregulation tab): it computes and writes
    ' <condominium>_termoregolazione.xls in the projects folder, the pressure-loss sheet first; the
    ' question whether to open it is answered by closing it.
    <Fact>
    Public Sub EsportaTermoregolazioneXLS_ScriveIlFoglioDeiRisultati()
        Dim nome = "Export_" & Guid.NewGuid.ToString("N")
        Dim file = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti, nome & "_termoregolazione.xls").Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = Condominio(nome)
            Premi(f, "btnTermoReg_EsportaXLS_Click")
        End Using
        t.Dispose()
        Assert.True(IO.File.Exists(file))
        Dim xls As New Syncfusion.XlsIO.ExcelEngine
        Dim wks = xls.Excel.Workbooks.Open(file).Worksheets(0)
        Assert.Equal("Risultati generali", wks.Name)
        Dim cella = wks.FindFirst("Scala A", Syncfusion.XlsIO.ExcelFindType.Text)
        Assert.NotNull(cella)
        Assert.Equal(1163, wks(cella.Row, cella.Column + 3).Number, 3)
        IO.File.Delete(file)
    End Sub
    ' New from the wizard the window opens at start (Nuovo condominio): the name typed on the first page and the
    ' counts of the second (defaults 1 building, 1 floor, 3 flats, 3 rooms) make the condominium; the rooms
    ' take the names typed one a line on the radiators page.
    <Fact>
    Public Sub WizardNuovoCondominio_CreaEdificiAppartamentiELocali()
        Globale.ilCondo = New Condominio
        Using w As New frmWizard
            w.Show()
            Application.DoEvents()
            Dim wiz = w.Controls.Find("Wizard1", True)(0)
            Dim pulsante = Function(testo As String) AllControls(wiz).OfType(Of Button).First(Function(b) b.Text = testo)
            CType(w.Controls.Find("RadioButton1", True)(0), RadioButton).Checked = True
            pulsante("Next >").PerformClick()
            w.Controls.Find("txtCondominio", True)(0).Text = "Condominio Aurora"
            pulsante("Next >").PerformClick()
            pulsante("Next >").PerformClick()
            w.Controls.Find("txtNomiLocali", True)(0).Text = "Cucina" & vbCrLf & "Bagno" & vbCrLf & "Studio"
            pulsante("Finish").PerformClick()
            Assert.Equal(DialogResult.OK, w.DialogResult)
        End Using
        Dim condo = Globale.ilCondo
        Assert.Equal("Condominio Aurora", condo.Nome)
        Assert.Equal(1, condo.Edifici.Count)
        Dim e As Edificio = condo.Edifici(0)
        Assert.Equal({"Appartamento 1", "Appartamento 2", "Appartamento 3"}, e.Appartamenti.Cast(Of Appartamento).Select(Function(a) a.Nome).ToArray())
        Assert.Equal({"Cucina", "Bagno", "Studio"}, CType(e.Appartamenti(2), Appartamento).Ambienti.Cast(Of Ambiente).Select(Function(a) a.Nome).ToArray())
    End Sub

    ' Compute of the thousandths from the window (the tree's Millesimi node): with the UNI 10200 sharing on the
    ' heating needs, 3000 and 1000 kWh give 750 and 250 ‰, shown in the unit's row of the thousandths table.
    <Fact>
    Public Sub NodoMillesimi_CalcolaIMillesimiDaiFabbisogni()
        Dim condo As New Condominio With {.Nome = "Millesimi"}
        With condo.Contabilizzazione.DatiGenerali
            .RipartizioneUNI10200 = True
            .ServizioH = True
            .Criterio_ServizioH = RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
        End With
        Dim edi As New Edificio With {.Nome = "Scala A"}
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 1", .Qh_ui_cli = 3000})
        edi.Appartamenti.Add(New Appartamento With {.Nome = "Interno 2", .Qh_ui_cli = 1000})
        condo.Edifici.Add(edi)
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = condo
            GetType(frmMAIN).GetMethod("CtrAlbero1_NodeSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_MILLESIMI, ""})
            Assert.Equal(750, CType(edi.Appartamenti(0), Appartamento).Mill_cli, 6)
            Dim g = CType(f.Controls.Find("gridMillesimi", True)(0), GridControl)
            Dim riga = Enumerable.Range(1, g.RowCount).First(Function(r) Enumerable.Range(1, g.ColCount).Any(Function(c) g(r, c).Text = "Interno 2"))
            Assert.Contains(250.ToString("N3"), Enumerable.Range(1, g.ColCount).Select(Function(c) g(riga, c).Text))
        End Using
    End Sub

    Private Shared Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In AllControls(x)
                Yield y
            Next
        Next
    End Function
    ' The condominium's print (btnCondominio_Stampa_Click past its demo check and the chapter choice: cover and chapter I):
    ' the shipped templates, copied to the user's Templates folder as the start steps copy them, hold the condominium's
    ' name, its building and its unit, each inserted at its chapter's placeholder.
    <Fact>
    Public Sub StampaCondominio_DaiModelliSpediti()
        IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), "Contabilizzazione_*")
            IO.File.Copy(modello, IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), IO.Path.GetFileName(modello)), True)
        Next
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = Condominio("Condominio Aurora")
            Using tx As New TXTextControl.TextControl, barra As New ProgressBar, etichetta As New Label
                tx.CreateControl()
                Call New clStampa_Condominio(tx, Globale.ilCondo, New List(Of Boolean) From {True, True, False}, barra, etichetta).CompilaTutto()
                Assert.Contains("NOMECONDOMINIO: Condominio Aurora", tx.Text)
                Assert.Contains("NOME_EDIFICIO: Scala A", tx.Text)
                Assert.Contains("NOME_UI: Interno 1", tx.Text)
            End Using
        End Using
    End Sub

    ' The tree shows one root per tab: after the condominium's, the seasons' tab (Spese) shows the Stagioni root, where
    ' Nuova puts a season (the root, hidden in the condominium's tab, was no longer found by its name and the tree stayed empty).
    <Fact>
    Public Sub AlberoStagioni_MostraLaRadiceDopoIlCondominio()
        Using f As New frmMAIN
            Assert.True(f.IO_Nuovo(True))
            Globale.ilCondo = Condominio("Stagioni")
            Dim albero = CType(f.Controls.Find("CtrAlbero1", True)(0), ctrAlbero)
            albero.Modo = ctrAlbero.E_MODO.CONDOMINIO
            albero.Aggiorna()
            albero.AggiornaFast()
            albero.Modo = ctrAlbero.E_MODO.STAGIONI
            albero.AggiornaFast()
            Dim tree = CType(albero.Controls.Find("AdvTree1", True)(0), DevComponents.AdvTree.AdvTree)
            Dim radici = tree.Nodes.Cast(Of DevComponents.AdvTree.Node)().Where(Function(n) n.Visible).Select(Function(n) n.Name).ToArray()
            Assert.Equal({ctrAlbero.NODO_STAGIONI}, radici)
        End Using
    End Sub
End Class

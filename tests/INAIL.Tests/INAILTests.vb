Imports System.IO
Imports TERMOLOG.INAIL
Imports Xunit

Public Class INAILTests

    ' An archive already in the user's folder from before the vessel and valve tables (the program copies its own
    ' only when there is none) gets them from the one beside the program.
    Shared Sub New()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db()
        If Not File.Exists(db) Then Return
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & db)
            c.Open()
            Dim cmd = c.CreateCommand()
            cmd.CommandText = "ATTACH DATABASE @b AS b"
            cmd.Parameters.AddWithValue("@b", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"))
            cmd.ExecuteNonQuery()
            For Each t In {"Produttore", "VasiEspansione", "ValvoleSicurezza"}
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT sql FROM b.sqlite_master WHERE name = '" & t & "' AND NOT EXISTS (SELECT 1 FROM main.sqlite_master WHERE name = '" & t & "')"
                Dim sql = TryCast(cmd.ExecuteScalar(), String)
                If sql Is Nothing Then Continue For
                cmd.CommandText = sql : cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO main." & t & " SELECT * FROM b." & t : cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Private Shared Function Ctl(Of T As Control)(f As Control, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    Private Shared Function NuovaPratica() As frmMAIN
        Dim f As New frmMAIN
        f.Show()
        Return f
    End Function

    Private Shared Sub Chiudi(f As frmMAIN)
        cl_inail.IstanzaINAIL.modificato = False
        f.Dispose()
    End Sub

    ' A new dossier: a temporary folder with the blank database; a page's data are written into it as JSON.
    <Fact>
    Public Sub NuovaPraticaRegistraLaPagina()
        Dim f = NuovaPratica()
        Dim inail = cl_inail.IstanzaINAIL
        Assert.True(File.Exists(Path.Combine(inail.folderTemp, "inail.sdf")))
        Assert.Equal("", inail.ReadTable("P01"))
        Ctl(Of Control)(f, "P01_Nome_Pratica").Text = "Centrale termica via Roma"
        f.Registra()
        Assert.Contains("""P01_Nome_Pratica"":""Centrale termica via Roma""", inail.ReadTable("P01"))
        Chiudi(f)
    End Sub

    ' The group page's closed vessel (P04): water content, mean temperature and pressures typed on the page reach the
    ' vessel window (1000 l at 80 °C, 1.5 bar, valve at 3 bar: 74.8 l), and its result stays in the page's data.
    <Fact>
    Public Sub VasoChiusoDallaPaginaDelGruppo()
        Dim f = NuovaPratica()
        Dim pagina = CType(f.GetType().GetField("p04", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Control)
        ' each box typed in and left, where it shows its number in its style
        For Each campo In {({"P04_Cont_Acqua", "1000"}), ({"P04_DSTtemp", "80"}), ({"P04_VC_PresP1", "1,5"}), ({"P04_VC_PresTar", "3"})}
            Dim box = Ctl(Of Control)(f, campo(0))
            box.Text = campo(1)
            GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
        Next
        Dim volume = ""
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.OfType(Of frmDimVasoChiuso).ToList()
                                       volume = CType(d.GetType().GetProperty("txtVolVaso", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), TextBox).Text
                                       d.AcceptButton.PerformClick()
                                   Next
                               End Sub
            t.Start()
            ' the button's click (PerformClick does nothing while the page's tab is not the one shown)
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(pagina, "ButtonX1"), {EventArgs.Empty})
        End Using
        Assert.Equal("74,8", volume)
        f.Registra()
        Assert.Contains("""P04_buf_dVolVaso"":""74.8""", cl_inail.IstanzaINAIL.ReadTable("P04"))
        Chiudi(f)
    End Sub

    ' A group names its generators in the list its box opens (the generators as their tab left them): two generators of
    ' 95 and 55 kW with a closed vessel give the group 150 kW and the closed vessel.
    <Fact>
    Public Sub GruppoPrendeLaPotenzaDeiSuoiGeneratori()
        Dim f = NuovaPratica()
        Dim pagine = f.Controls.OfType(Of TabControl)().Single()
        Dim generatori = pagine.TabPages(2)
        Ctl(Of ComboBox)(generatori, "P03_selVaso").SelectedIndex = 1
        Ctl(Of RensaTra.Controlli.LogicalTextBoxEx)(generatori, "P03_PotUtile01").Value = 95
        generatori.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Aggiungi").PerformClick()
        Ctl(Of RensaTra.Controlli.LogicalTextBoxEx)(generatori, "P03_PotUtile01").Value = 55
        pagine.SelectedIndex = 3
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Dim lista = d.Controls.OfType(Of CheckedListBox)().Single()
                                       For i = 0 To lista.Items.Count - 1 : lista.SetItemChecked(i, True) : Next
                                       CType(d.AcceptButton, Button).PerformClick()
                                   Next
                               End Sub
            t.Start()
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Control)(pagine.TabPages(3), "P04_Rif_Gen"), {EventArgs.Empty})
        End Using
        Assert.Equal("1,2", Ctl(Of Control)(f, "P04_Rif_Gen").Text)
        Assert.Equal(150.0, CDbl(Ctl(Of RensaTra.Controlli.LogicalTextBox)(f, "P04_VC_PotGlob").Value), 2)
        Assert.Equal(1, Ctl(Of ComboBox)(f, "P04_selVaso").SelectedIndex)
        Chiudi(f)
    End Sub

    ' The open expansion vessel: 1000 l of water at 100 °C expand by 4.21 %, so the vessel takes 42.1 l;
    ' OK writes the chosen capacity and the water content back to the page's data.
    <Fact>
    Public Sub VasoApertoDimensionato()
        Dim dati As New Dictionary(Of String, String) From {{"P04_Cont_Acqua", "1000"}, {"P04_buf_dVA_tm", "100"}}
        Using f As New frmDimVasoAperto(dati)
            f.Show()
            Application.DoEvents()
            Assert.Equal(42.1, CDbl(Ctl(Of RensaTra.Controlli.LogicalTextBox)(f, "P04_dVA_VolVA").Value), 3)
            Ctl(Of RensaTra.Controlli.LogicalTextBox)(f, "P04_dVA_VolVero").Value = "50"
            Ctl(Of Button)(f, "Button1").PerformClick()
            Assert.True(f.premutoOk)
        End Using
        Assert.Equal("50", dati("P04_VA_CapUt"))
        Assert.Equal("1000", dati("P04_Cont_Acqua"))
    End Sub

    ' Save writes the dossier (.InaX) and open brings its pages back after a new one.
    <Fact>
    Public Sub SalvaEApriPratica()
        Dim f = NuovaPratica()
        Dim inail = cl_inail.IstanzaINAIL
        Dim nomeFile = Path.Combine(Path.GetTempPath(), "pratica-" & Guid.NewGuid.ToString("N") & ".InaX")
        Ctl(Of Control)(f, "P01_Nome_Pratica").Text = "Pratica salvata"
        inail.percorsoFileAperto = nomeFile
        Assert.True(f.Salva())
        Assert.True(File.Exists(nomeFile))
        f.Nuovo()
        Assert.NotEqual("Pratica salvata", Ctl(Of Control)(f, "P01_Nome_Pratica").Text)
        f.Apri(nomeFile)
        Assert.Equal("Pratica salvata", Ctl(Of Control)(f, "P01_Nome_Pratica").Text)
        Assert.Equal(nomeFile, inail.percorsoFileAperto)
        Chiudi(f)
        File.Delete(nomeFile)
    End Sub

    ' The report to INAIL: the page's PDF form filled with the dossier's data, flattened into the page.
    <Fact>
    Public Sub StampaDenunciaPdf()
        Dim f = NuovaPratica()
        Ctl(Of Control)(f, "P01_Imp_comune").Text = "Bergamo"
        f.Registra()
        Dim pdf = Path.Combine(Path.GetTempPath(), "denuncia-" & Guid.NewGuid.ToString("N") & ".pdf")
        Dim s As New cl_stampa
        s.Stampa("", "", "P01", pdf)
        Chiudi(f)
        Assert.True(File.Exists(pdf))
        Using doc = UglyToad.PdfPig.PdfDocument.Open(pdf)
            Assert.Contains("Bergamo", doc.GetPage(1).Text)
        End Using
        File.Delete(pdf)
    End Sub

    ' The technical report as its print window compiles it past the licence check (butStampa_Click, then
    ' compila_RelazioneStrutturale) with the cover and general data chapters ticked: the shipped templates, copied to the
    ' user's Templates folder as the start steps copy them, hold the dossier's municipality and address.
    <Fact>
    Public Sub RelazioneTecnicaDaiModelli()
        Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates())
        For Each modello In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), "INAIL_*")
            File.Copy(modello, Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), Path.GetFileName(modello)), True)
        Next
        Dim f = NuovaPratica()
        Ctl(Of Control)(f, "P01_Imp_comune").Text = "Bergamo"
        Ctl(Of Control)(f, "P01_Imp_via").Text = "Via Tasso"
        f.Registra()
        Dim cartella = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        Dim testo As String
        Using p As New frmPrestampa(frmPrestampa.E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA, cartella)
            For Each c In p.Controls.Find("tlRelazioneTecnica", True)(0).Controls.OfType(Of CheckBox)()
                c.Checked = c.Name = "chkCopertina" OrElse c.Name = "chkDatiGenerali"
            Next
            GetType(frmPrestampa).GetMethod("compila_RelazioneStrutturale", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(p, Nothing)
            testo = File.ReadAllText(p.nomeFileFinale)
        End Using
        Chiudi(f)
        Assert.Contains("comuneimpianto: Bergamo", testo)
        Assert.Contains("indirizzoimpianto: Via Tasso", testo)
    End Sub

    ' The pressure vessels page lists the closed vessels of the groups and the circuits with their category
    ' from pressure × capacity: 3 bar × 100 l = 300 is II; 0.5 bar × 800 l = 400 would be I, but a capacity over
    ' 750 l makes it III; an open vessel and 1 bar × 40 l (under 50) are not listed.
    <Fact>
    Public Sub StampaRecipientiCategorie()
        Dim f = NuovaPratica()
        Dim inail = cl_inail.IstanzaINAIL
        For Each pagina In {
            ({"P04", "[{""P04_selVaso"":""002"",""P04_VC_PresPT"":""3"",""P04_VC_CapTot"":""100"",""P04_VC_Fabbricante"":""Alfa""},{""P04_selVaso"":""001"",""P04_VC_PresPT"":""9"",""P04_VC_CapTot"":""900"",""P04_VC_Fabbricante"":""Aperto""}]"}),
            ({"P05", "[{""P05_PresTarga"":""0,5"",""P05_Cap_Vasi"":""800"",""P05_VC_Fabbricante"":""Beta""},{""P05_PresTarga"":""1"",""P05_Cap_Vasi"":""40"",""P05_VC_Fabbricante"":""Piccolo""}]"}),
            ({"P06", "{""P06_Matricola"":""M-1""}"})}
            inail.tipo = pagina(0)
            inail.dati = pagina(1)
            inail.AddProgetto()
        Next
        Dim pdf = Path.Combine(Path.GetTempPath(), "recipienti-" & Guid.NewGuid.ToString("N") & ".pdf")
        Call New cl_stampa().Stampa("", "", "P06", pdf)
        Chiudi(f)
        Using doc = UglyToad.PdfPig.PdfDocument.Open(pdf)
            Dim parole = doc.GetPage(1).GetWords().Select(Function(w) w.Text).ToList()
            Assert.Equal({"Alfa", "II", "Beta", "III"}, parole.Where(Function(w) {"Alfa", "Beta", "Aperto", "Piccolo", "I", "II", "III", "IV"}.Contains(w)))
        End Using
        File.Delete(pdf)
    End Sub
End Class

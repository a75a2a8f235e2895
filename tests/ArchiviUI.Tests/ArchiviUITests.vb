Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

Public Class ArchiviUITests

    ''' <summary>The shipped archive, made from its script as the installation makes it.</summary>
    Private Shared Function ArchivioGenerale() As String
        Dim d = Path.Combine(Path.GetTempPath(), "archui_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim db = Path.Combine(d, "archiviogenerale.sdf")
        Dim cs = "Data Source=" & db
        Call New SqlCeEngine(cs).CreateDatabase()
        Using cn As New SqlCeConnection(cs)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim sql = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If sql.Trim() = "" Then Continue For
                Using cmd As New SqlCeCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return db
    End Function

    ''' <summary>The shipped archive as the program's own (Programma.Nome_db), which the editors and the wizard read.</summary>
    Private Shared Sub ArchivioDelProgramma()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(ArchivioGenerale(), db, True)
    End Sub

    Private Shared Function Trova(Of T As Control)(c As Control) As T
        For Each f As Control In c.Controls
            If TypeOf f Is T Then Return DirectCast(f, T)
            Dim r = Trova(Of T)(f)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    <Fact> Sub Archivio_materiali_aperto_sull_archivio_generale()
        Dim albero As New ArchiviUI.ctrAlberoStrutture With {.nomeDB = ArchivioGenerale(), .tipo = ArchiviUI.ctrAlberoStrutture.QUALE_STRUTTURA.MATERIALE, .Albero = False, .Dock = DockStyle.Fill}
        Using f As New Form
            f.Controls.Add(albero)
            f.Show()
            albero.New_Load(True)
            Dim lista = Trova(Of ListView)(albero)
            Assert.Contains(lista.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Mattoni pieni")
            f.Close()
        End Using
    End Sub

    ' The fuels' list shows each fuel with its category's icon (the icons are added in a fixed order: natural gas is 5,
    ' gas oil 6, LPG 7, coal 13, electricity 3, solid biomass 1): natural gas showed the biomass icon.
    <Fact> Sub Archivio_combustibili_mostra_l_icona_della_categoria()
        ArchivioDelProgramma()
        Dim icone As New Dictionary(Of clCombustibile.E_CATEGORIA, Integer) From {
            {clCombustibile.E_CATEGORIA.Gas_naturale, 5}, {clCombustibile.E_CATEGORIA.Gasolio, 6}, {clCombustibile.E_CATEGORIA.GPL, 7},
            {clCombustibile.E_CATEGORIA.Carbone, 13}, {clCombustibile.E_CATEGORIA.Energia_elettrica, 3}, {clCombustibile.E_CATEGORIA.Biomassa_solida, 1}}
        Using cn = clHelperDBSqlCE.getConnectionWrite()
            For Each c In icone.Keys
                Call New clCombustibile With {.NomeCombustibile = c.ToString(), .Categoria = c}.writeOnDB(cn)
            Next
        End Using
        Dim albero As New ArchiviUI.ctrAlberoStrutture With {.tipo = ArchiviUI.ctrAlberoStrutture.QUALE_STRUTTURA.COMBUSTIBILE, .Albero = False, .Dock = DockStyle.Fill}
        Using f As New Form
            f.Controls.Add(albero)
            f.Show()
            albero.New_Load(True)
            Dim lista = Trova(Of ListView)(albero)
            For Each c In icone.Keys
                Assert.Equal(icone(c), lista.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = c.ToString()).ImageIndex)
            Next
            f.Close()
        End Using
    End Sub

    <Fact> Sub Preferito_del_materiale_cliccato_nell_albero_salvato_e_riletto()
        Dim db = ArchivioGenerale()
        Dim m As New Elementi.Materiale()
        m.RetrieveFromName(db, "Mattoni pieni")
        Dim albero As New ArchiviUI.ctrAlberoStrutture With {.nomeDB = db, .tipo = ArchiviUI.ctrAlberoStrutture.QUALE_STRUTTURA.MATERIALE, .Albero = True, .Dock = DockStyle.Fill}
        Using f As New Form With {.Size = New Drawing.Size(800, 600)}
            f.Controls.Add(albero)
            f.Show()
            albero.New_Load(True)
            Dim tree = Trova(Of DevComponents.AdvTree.AdvTree)(albero)
            Dim nodo = Tutti(DirectCast(tree, TreeView).Nodes).First(Function(n) CInt(n.Tag) = m.Id)
            tree.SelectedNode = nodo
            nodo.EnsureVisible()
            ' a click on the node's icon toggles the favourite and writes it
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 1, nodo.Bounds.X + 4, nodo.Bounds.Y + 2)})
            f.Close()
        End Using
        Dim riletto As New Elementi.Materiale()
        riletto.RetrieveFromId(db, m.Id, False)
        Assert.NotEqual(m.Preferito, riletto.Preferito)
    End Sub

    <Fact> Sub Materiale_antincendio_salvato_dall_editor_e_riletto()
        ArchivioDelProgramma()
        Dim ed As New ArchiviUI.Antincendio.ctrMateriale_Edit()
        Using f As New Form
            f.Controls.Add(ed)
            f.Show()
            Dim legno = New TERMOLOG.Archivi.Antincendio.MaterialiCollection()
            legno.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionArchivio)
            legno.ReadFromDB()
            ed.Duplica(legno.Single(Function(m) m.Nome = "Legno").ID)
            ed.New_Load()
            Assert.True(ed.Salva())
            f.Close()
        End Using
        Dim riletto As New TERMOLOG.Archivi.Antincendio.Materiale()
        riletto.ReadFromDB(ed.GetIDElemento())
        Assert.Equal("Copia di Legno", riletto.Nome)
        Assert.Equal(17.5F, riletto.PotereCalorifico)
        Assert.False(riletto.Protetto)
    End Sub

    <Fact> Sub Archivio_materiali_antincendio_cercato_per_nome()
        ArchivioDelProgramma()
        Dim ricerca As New ArchiviUI.Antincendio.ctrMateriali_Search
        Using f As New RensaTra.SearchAndEdit.FormSearchAndEdit("Archivio materiali", ricerca, New ArchiviUI.Antincendio.ctrMateriale_Edit)
            f.Show()
            Dim lista = Controlli(Of ListView)(ricerca).First()
            ricerca.settaRicerca("LEG")
            Assert.Equal({"Legno", "17" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & "50", "MJ/Kg"},
                         lista.Items.Cast(Of ListViewItem).Single().SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))
            ricerca.settaRicerca("pietra")
            Assert.Empty(lista.Items)
            f.Close()
        End Using
    End Sub

    <Fact> Sub Wizard_impianti_dalla_caldaia_scelta_all_impianto()
        ' the wizard runs on the open project and its building, with the program's archive of generators
        Dim d = Path.Combine(Path.GetTempPath(), "archui_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.folderTemp = d
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 ' a building of one zone: the plant serves it
        ClGlobal.edificio = New Edificio.Edificio(True)
        ArchivioDelProgramma()
        Dim imp As New ArchiviUI.clWizardImpianti()
        Dim wiz As New ArchiviUI.ctrWizardImpianti_Wizard With {.impianto = imp, .Dock = DockStyle.Fill}
        Dim finito = False
        AddHandler wiz.Finito, Sub() finito = True
        Const NP = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New Form With {.Size = New Drawing.Size(1100, 750)}
            f.Controls.Add(wiz)
            f.Show()
            wiz.New_Load()
            ' page of the generator kinds: the boiler's tile, then on to the boilers' page
            Dim caldaia = Controlli(Of ArchiviUI.ctrWizardImpianti_Archetipo)(wiz).Single(Function(t) Equals(t.Tag, ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia))
            GetType(ArchiviUI.ctrWizardImpianti_Archetipo).GetMethod("lblTitolo_Click", NP).Invoke(caldaia, {caldaia, EventArgs.Empty})
            Dim avanti = DirectCast(GetType(ArchiviUI.ctrWizardImpianti_Wizard).GetProperty("btnAvanti", NP).GetValue(wiz), Button)
            avanti.PerformClick()
            ' boilers' page: the archive's boiler, then the end
            Dim pagina = Controlli(Of ArchiviUI.ctrWizardImpianti_Caldaia)(wiz).Single()
            DirectCast(GetType(ArchiviUI.ctrWizardImpianti_Caldaia).GetProperty("cmbGeneratore", NP).GetValue(pagina), ComboBox).SelectedIndex = 0
            avanti.PerformClick()
            f.Close()
        End Using
        Assert.True(finito)
        Dim gen = imp.generatori_Caldaie.Single()
        Assert.Equal(1, gen.idArchivio)
        Assert.Equal(24.0F, gen.Potenza)
        Assert.Equal("Caldaia a condensazione", gen.Descrizione)
    End Sub

    Private Shared Iterator Function Controlli(Of T As Control)(c As Control) As IEnumerable(Of T)
        For Each f As Control In c.Controls
            If TypeOf f Is T Then Yield DirectCast(f, T)
            For Each x In Controlli(Of T)(f)
                Yield x
            Next
        Next
    End Function

    Private Shared Iterator Function Tutti(nodi As TreeNodeCollection) As IEnumerable(Of TreeNode)
        For Each n As TreeNode In nodi
            Yield n
            For Each c In Tutti(n.Nodes)
                Yield c
            Next
        Next
    End Function
End Class

Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The generator editors' saves and the generators' tree.
Public Class EditoriGeneratoriTests

    ''' <summary>The shipped archive made as the program's own (Programma.Nome_db), with the given statements run on it.</summary>
    Private Shared Function Archivio(ParamArray altre As String()) As String
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Delete(db)
        Call New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & db).CreateDatabase()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None).Concat(altre)
                Dim testo = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If testo.Trim() <> "" Then Call New System.Data.SqlServerCe.SqlCeCommand(testo, cn).ExecuteNonQuery()
            Next
        End Using
        Return db
    End Function

    Private Shared Function Trova(Of T As Control)(c As Control, nome As String) As T
        Return CType(c.Controls.Find(nome, True)(0), T)
    End Function

    Private Shared Function Produttore(c As Control) As ArchiviUI.ctrArchivio_Generatori_Produttore
        Return Trova(Of ArchiviUI.ctrArchivio_Generatori_Produttore)(c, "CtrArchivio_Generatori_Produttore1")
    End Function

    ''' <summary>The leaves of the tree (the archive's elements, whose Tag is their id), by text.</summary>
    Private Shared Function Elementi(c As Control) As List(Of DevComponents.AdvTree.Node)
        Dim albero = Trova(Of TreeView)(c, "AdvTree1")
        Return albero.Nodes.Cast(Of TreeNode).SelectMany(Function(m) m.Nodes.Cast(Of TreeNode)()).Cast(Of DevComponents.AdvTree.Node).OrderBy(Function(n) n.Text).ToList()
    End Function

    ' A gas convector saved with GPL stores GPL, and opened again it shows GPL and keeps it.
    <Fact> Sub Termoconvettore_a_GPL_salvato_riaperto_e_risalvato()
        Dim db = Archivio()
        Using f As New Form
            Dim ed As New ArchiviUI.ctrArchivio_Generatori_Termoconvettore_Gas
            f.Controls.Add(ed)
            f.Show()
            Produttore(ed).Marca = "Acme"
            Produttore(ed).Modello = "TG 5"
            Produttore(ed).Combustibile = "GPL"
            Assert.True(ed.Registra())
            Dim g As New Generatore
            g.RetrieveFromId(db, ed.id)
            Assert.Equal(Generatore.E_COMBUSTIBILE_GEN.GPL, g.Combustibile)
            Dim riaperto As New ArchiviUI.ctrArchivio_Generatori_Termoconvettore_Gas With {.id = ed.id}
            f.Controls.Add(riaperto)
            riaperto.New_Load()
            Assert.Equal("GPL", Produttore(riaperto).Combustibile)
            Assert.True(riaperto.Registra())
            Dim g2 As New Generatore
            g2.RetrieveFromId(db, ed.id)
            Assert.Equal(Generatore.E_COMBUSTIBILE_GEN.GPL, g2.Combustibile)
        End Using
    End Sub

    ' A warm-air generator saved with GPL as on-off with two stages or modulating (the type's second entry) shows that type
    ' and fuel when opened again, and keeps them saved again.
    <Fact> Sub Aria_calda_riaperta_mostra_il_tipo_salvato()
        Dim db = Archivio()
        Using f As New Form
            Dim ed As New ArchiviUI.ctrArchivio_Generatori_AriaCalda
            f.Controls.Add(ed)
            f.Show()
            Produttore(ed).Marca = "Acme"
            Produttore(ed).Modello = "AC 30"
            Produttore(ed).Combustibile = "GPL"
            Trova(Of ComboBox)(ed, "cmbTipo").SelectedIndex = 1
            Assert.True(ed.Registra())
            Dim riaperto As New ArchiviUI.ctrArchivio_Generatori_AriaCalda With {.id = ed.id}
            f.Controls.Add(riaperto)
            riaperto.New_Load()
            Assert.Equal(1, Trova(Of ComboBox)(riaperto, "cmbTipo").SelectedIndex)
            Assert.Equal("GPL", Produttore(riaperto).Combustibile)
            Assert.True(riaperto.Registra())
            Dim g As New Generatore
            g.RetrieveFromId(db, ed.id)
            Assert.Equal(Generatore.E_COMBUSTIBILE_GEN.GPL, g.Combustibile)
            Assert.Equal(1, CInt(g.TipoApparecchio))
        End Using
    End Sub

    ' The editors save a new generator (district heating with its factors left blank too) and a stored one, and report a
    ' save that the archive cannot take (the archive file is missing) instead of a success.
    <Fact> Sub Editori_dei_generatori_salvano_e_segnalano_il_salvataggio_fallito()
        Dim db = Archivio()
        Using f As New Form
            Dim rete As New ArchiviUI.ctrArchivio_Generatori_Teleriscaldamento
            Dim editori As Control() = {New ArchiviUI.ctrArchivio_Generatori_Boiler, New ArchiviUI.ctrArchivio_Generatori_CaminoStufa, rete,
                                        New ArchiviUI.ctrArchivio_Generatori_Termoconvettore_Gas, New ArchiviUI.ctrArchivio_Generatori_AriaCalda,
                                        New ArchiviUI.ctrArchivio_Generatori_ScaldaAcquaGasGasolio, New ArchiviUI.ctrArchivio_Generatori_Termoconvettore_Elettrico}
            f.Controls.AddRange(editori)
            f.Show()
            For Each ed In editori
                Produttore(ed).Marca = "Acme"
                Produttore(ed).Modello = ed.GetType().Name
            Next
            Assert.True(rete.Registra())
            Assert.True(rete.id > 0)
            ' a stored boiler without a brand (a field that its read does not convert) is opened and saved again
            Dim boiler = DirectCast(editori(0), ArchiviUI.ctrArchivio_Generatori_Boiler)
            boiler.id = New Generatore With {.Marca = "Acme", .Nome = "B 80", .SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.BOILER, .Visibile = True}.WriteOnDB(db)
            Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db), cmd As New System.Data.SqlServerCe.SqlCeCommand("UPDATE Caldaie SET marca = NULL WHERE id = @id", cn)
                cn.Open()
                cmd.Parameters.AddWithValue("@id", boiler.id)
                cmd.ExecuteNonQuery()
            End Using
            boiler.New_Load()
            Assert.True(boiler.Registra())
            File.Delete(db)
            For Each ed In editori
                Assert.False(CBool(CallByName(ed, "Registra", CallType.Method)), ed.GetType().Name)
            Next
        End Using
    End Sub

    ' In the generators' tree a district heating row shows its kem (which its editor stores as the power) with no unit.
    <Fact> Sub Albero_dei_generatori_mostra_il_kem_del_teleriscaldamento()
        Dim db = Archivio()
        Dim g As New Generatore With {.Marca = "Acme", .Nome = "Rete nord", .SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO,
            .Utilizzo = Generatore.E_UTILIZZO.RISCALDAMENTO, .Fluido = Generatore.E_FLUIDO.ACQUA, .PotenzaTarga = 0.36, .kem = 0.36, .Visibile = True}
        Dim id = g.WriteOnDB(db)
        Dim albero As New ArchiviUI.ctrAlberoGeneratori With {.TipoGen = ArchiviUI.ctrAlberoGeneratori.e_tipo_newgen.Teleriscaldamento, .pFluido = -1,
            .chkH_Checked = True, .chkW_Checked = True, .chkC_Checked = True, .Dock = DockStyle.Fill}
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            f.Controls.Add(albero)
            f.Show()
            albero.New_Load()
            Dim fine = Date.Now.AddSeconds(30)
            While Elementi(albero).Count = 0 AndAlso Date.Now < fine
                Application.DoEvents()
            End While
            Dim riga = Elementi(albero).Single(Function(n) CInt(n.Tag) = id)
            Assert.Equal(Format(0.36, "#,##0.00"), riga.Cells(5).Text)
        End Using
    End Sub
End Class

Imports System.Reflection
Imports Xunit

' The main window's tabs and windows that did not open: each made as the window makes it, its controls' handles created
' as on screen.
Public Class FinestraSchedeTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The compare tab, clicked: its page is made (its error list reads its two groups from the designer's resources).
    <Fact> Sub La_scheda_del_confronto_si_apre()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTABConfronta").RaiseClick()
        Dim confronto = CType(Campo(f, "ctrConfronta1"), Termolog.ctrTabConfronta)
        Assert.NotNull(confronto)
        Assert.Equal(2, CType(Campo(confronto, "ListViewErrori"), ListView).Groups.Count)
    End Sub

    ' The print tab, clicked: its page is made and shown, and the tab's buttons (which read it under its other name) act
    ' on the same page.
    <Fact> Sub La_scheda_stampa_mostra_la_sua_pagina()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "NewTABStampa").RaiseClick()
        Dim pagina = CType(Campo(f, "ctrHOME_Stampa1"), Termolog.ctrHOME_Stampa)
        Assert.NotNull(pagina)
        Assert.Same(pagina, Campo(f, "ctrHOME_Stampa2"))
        Assert.Same(f, pagina.Parent)
    End Sub

    ' The diagnosis window, as the calculation tab opens it on the project: it holds a compare page of its own.
    <Fact> Sub La_finestra_della_diagnosi_si_apre()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Using d As New Termolog.frmDiagnosi(CType(Campo(f, "progettoCorrente"), TERMOLOG.Archivi.clProgetto), TERMOLOG.Archivi.ClGlobal.edificio, CStr(Campo(f, "FolderTemp")))
            Assert.Equal(2, CType(Campo(Campo(d, "CtrConfronta1"), "ListViewErrori"), ListView).Groups.Count)
        End Using
    End Sub

    ' The zone editor of the zones tab, its windows made as on screen: its layout tables place their controls (cells and
    ' spans within the table's columns and rows) when the picture boxes in them are created.
    <Fact> Sub L_editor_della_zona_si_crea_con_le_sue_tabelle()
        Using z As New Termolog.ctrZONA_2013 With {.Size = New Size(1000, 700)}
            z.CreateControl()
            Dim tabelle = Discendenti(z).OfType(Of TableLayoutPanel)().ToList()
            Assert.NotEmpty(tabelle)
            Assert.True(tabelle.Single(Function(t) t.Name = "PanelDatiGenerali_ZONA").IsHandleCreated)
            For Each t In tabelle
                t.PerformLayout()
            Next
        End Using
    End Sub

    ' The zone editor's zone and room name boxes suggest the names the designer reads from its resources (none empty:
    ' an empty suggestion broke every key typed in the box).
    <Fact> Sub I_nomi_di_zona_e_locale_suggeriscono_nomi()
        Using z As New Termolog.ctrZONA_2013
            For Each box In {z.txtDescrizione_Zona, z.txtDescrizione_Locale}
                Dim nomi = box.AutoCompleteCustomSource.Cast(Of String)().ToList()
                Assert.Equal(12, nomi.Count)
                Assert.DoesNotContain(nomi, Function(n) String.IsNullOrEmpty(n))
            Next
        End Using
    End Sub

    ' The Zone tab's "Nuovo" bar: the window adds its buttons again to the bar the designer filled; each shows once.
    <Fact> Sub La_barra_Nuovo_delle_zone_mostra_ogni_pulsante_una_volta()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim barra = CType(Campo(f, "RibbonBarZone_Edificio"), DevComponents.DotNetBar.RibbonBar)
        Assert.Equal(5, barra.Items.Count)
        Assert.Equal(5, barra.Controls.Count)
    End Sub

    ' The structures tab's archive tree read again from the archive just copied in, as the tab reads it when the archive
    ' changes (the tests share the main window, whose tree may hold an archive read before, or read while it was being
    ' replaced), once its four background loads have ended.
    Friend Shared Function ArchivioRiletto(s As Object) As DevComponents.AdvTree.AdvTree
        s.AggiornaArchivioGenerale()
        Dim fine = Date.Now.AddSeconds(30)
        Do While {"WorkerOpache", "WorkerSerr", "WorkerPonti", "WorkerPrecal"}.Any(Function(w) CType(Campo(s, w), System.ComponentModel.BackgroundWorker).IsBusy) AndAlso Date.Now < fine
            Application.DoEvents() ' the archive tree is filled when its background loads end
        Loop
        Return CType(Campo(s, "trvStruA"), DevComponents.AdvTree.AdvTree)
    End Function

    ' The structures tab: a wall of the archive added to the project (its context menu's first item) shows in the
    ' project's list under the walls; the empty groups are hidden and stay in the list, in their place.
    <Fact> Sub La_parete_aggiunta_dall_archivio_si_vede_nella_relazione()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()
        Dim s = Campo(f, "SelezioneStrutture")
        Dim archivio = ArchivioRiletto(s)
        archivio.SelectedNode = archivio.FindNodeByText("Parete in mattoni pieni isolata")
        CType(Campo(s, "ContextMenuStrip1"), ContextMenuStrip).Tag = "A"
        CType(Campo(s, "TrasferisciToolStripMenuItem"), ToolStripMenuItem).PerformClick()

        Dim gruppi = CType(Campo(s, "AdvTree1"), DevComponents.AdvTree.AdvTree).Nodes
        Dim pareti = gruppi(0)
        Assert.True(pareti.Visible)
        Assert.Equal("Parete in mattoni pieni isolata", pareti.Nodes(0).Text)
        Assert.False(gruppi(1).Visible)
        Assert.Equal(1, gruppi(1).Index)
    End Sub

    Private Shared Function Discendenti(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Discendenti(x)))
    End Function

End Class

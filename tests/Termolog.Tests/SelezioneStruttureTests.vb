Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The structures tab (ctrSELEZIONE_Strutture): the UNI precalculated abacus, the project tree's preview,
' a wall copied from the project to the general archive.
Public Class SelezioneStruttureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Sub Esegui(o As Object, nome As String, ParamArray args As Object())
        o.GetType().GetMethod(nome, Tutti, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(o, args)
    End Sub

    ' A new project with its structures tab shown; the tab's control.
    Private Shared Function SchedaStrutture(ByRef f As Termolog.frmTermolog) As Object
        f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()
        Return Campo(f, "SelezioneStrutture")
    End Function

    ' The precalculated element that a UNI abacus node ("UNI|5|30": insulated outer wall, 30 cm) dropped on the project
    ' makes, as the project's node.
    Private Shared Function PareteDallAbaco(s As Object) As DevComponents.AdvTree.Node
        Esegui(s, "CreaUNI11552", New DevComponents.AdvTree.Node With {.Name = "UNI|5|30"})
        Dim albero = CType(Campo(s, "AdvTree1"), DevComponents.AdvTree.AdvTree)
        Return albero.SelectedNode
    End Function

    ''' <summary>A building of 1985 takes the wall of the abacus from the 1976–1985 band.</summary>
    <Fact> Sub Parete_dell_abaco_UNI_per_un_edificio_del_1985()
        Dim f As Termolog.frmTermolog = Nothing
        Dim s = SchedaStrutture(f)
        ClGlobal.prog.AnnoCostruzione = 1985
        ClGlobal.prog.istanzaComune = New Comune With {.ZonaClimatica_INDICE = 4}
        Dim nodo = PareteDallAbaco(s)
        Assert.StartsWith("KZ", nodo.Name)

        Dim parete As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        parete.RetrieveFromId(ClGlobal.File_DB, CInt(nodo.Name.Substring(2, nodo.Name.Length - 3)), Nothing)
        Dim zona = If({4, 5}.Contains(ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE), Termolog.CTIR15_bis.E_ZONA_CLIMATICA.EF, Termolog.CTIR15_bis.E_ZONA_CLIMATICA.CD)
        Dim banda = Function(anni As Termolog.CTIR15_bis.E_ANNI) Termolog.CTIR15_bis.CreaPrecalcolata(Termolog.CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE, zona, anni, 30).U
        Assert.NotEqual(banda(Termolog.CTIR15_bis.E_ANNI.ANNI_1986_1991), banda(Termolog.CTIR15_bis.E_ANNI.ANNI_1976_1985), 3)
        Assert.Equal(banda(Termolog.CTIR15_bis.E_ANNI.ANNI_1976_1985), parete.U, 3)
    End Sub

    ''' <summary>With the preview shown, selecting a precalculated element of the project writes its name and U in the
    ''' project's preview panel.</summary>
    <Fact> Sub Anteprima_del_progetto_mostra_la_precalcolata_scelta()
        Dim f As Termolog.frmTermolog = Nothing
        Dim s = SchedaStrutture(f)
        Dim nodo = PareteDallAbaco(s)
        Dim albero = CType(Campo(s, "AdvTree1"), DevComponents.AdvTree.AdvTree)
        albero.SelectedNode = Nothing
        Dim unused = albero.Handle ' made as on screen, so a selection raises its event
        s.GetType().GetMethod("Button2_Click", Tutti).Invoke(s, {Campo(s, "Button2"), EventArgs.Empty}) ' the preview's button
        albero.SelectedNode = nodo

        Assert.Equal(nodo.Text, CType(Campo(s, "Label12"), Label).Text)
        Assert.EndsWith("[W/mK]", CType(Campo(s, "Label13"), Label).Text)
    End Sub

    ''' <summary>A wall of the project copied to the general archive leaves the project's own boundary conditions as
    ''' they are.</summary>
    <Fact> Sub Parete_copiata_nell_archivio_lascia_le_condizioni_al_contorno_del_progetto()
        Dim archivio = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(archivio))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio, True)
        Dim f As Termolog.frmTermolog = Nothing
        Dim s = SchedaStrutture(f)
        Dim menu = CType(Campo(s, "ContextMenuStrip1"), ContextMenuStrip)
        Dim trasferisci = CType(Campo(s, "TrasferisciToolStripMenuItem"), ToolStripMenuItem)

        ' the archive's wall brought into the project, renamed there, with its own boundary conditions
        Dim alberoArchivio = FinestraSchedeTests.ArchivioRiletto(s)
        alberoArchivio.SelectedNode = alberoArchivio.FindNodeByText("Parete in mattoni pieni isolata")
        menu.Tag = "A"
        trasferisci.PerformClick()
        Dim albero = CType(Campo(s, "AdvTree1"), DevComponents.AdvTree.AdvTree)
        Dim parete = CType(albero.Nodes(0), DevComponents.AdvTree.Node).Nodes(0)
        Dim idProgetto = CInt(parete.Name.Substring(2, parete.Name.Length - 3))
        clCollezioneOpache.SetNome(ClGlobal.File_DB, idProgetto, "Parete del cantiere")
        Dim cc As New Glaser.CondizioniAlContorno
        cc.CreaCCDiDefault()
        cc.VolInterno = 321
        cc.WriteOnDb(ClGlobal.File_DB, idProgetto)

        Esegui(s, "MostraStrutture_Relazione")
        albero.SelectedNode = albero.FindNodeByName(parete.Name)
        menu.Tag = "R"
        trasferisci.PerformClick()

        Dim ccProgetto As New Glaser.CondizioniAlContorno
        ccProgetto.RetrieveFromId(ClGlobal.File_DB, idProgetto)
        Assert.Equal(321.0F, ccProgetto.VolInterno)
    End Sub

End Class

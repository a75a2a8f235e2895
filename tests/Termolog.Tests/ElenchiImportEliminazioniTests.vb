Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' Lists, imports and deletions that must keep the user's data where it belongs.
Public Class ElenchiImportEliminazioniTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i90e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' Answers the message boxes the steps show as the user does: Yes to a question, OK to a notice.
    Private Shared Function Rispondi() As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim si = Pulsanti(d).FirstOrDefault(Function(b) {"Yes", "Sì", "Si"}.Contains(b.Text.Replace("&", "")))
                                   If si IsNot Nothing Then si.PerformClick() Else d.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Pulsanti(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Pulsanti(x)))
    End Function

    ' The list of works with no row selected, "Elimina" and the question answered Yes: no work is deleted.
    <Fact> Sub Elimina_intervento_senza_riga_selezionata_non_cancella_il_primo()
        Dim c As New Termolog.ctrInterventi
        c.Interventi = New clCollezioneInterventi From {New clIntervento With {.Anno = 1990, .Descrizione = "Cappotto"}, New clIntervento With {.Anno = 2005, .Descrizione = "Caldaia"}}
        c.New_Load()
        Dim t = Rispondi()
        Try
            CType(Campo(c, "cmdElimina"), ToolStripItem).PerformClick()
        Finally
            t.Stop()
        End Try
        Assert.Equal({"Cappotto", "Caldaia"}, c.Interventi.Select(Function(i) i.Descrizione).ToArray())
    End Sub

    ' A rooms file whose rows of one dwelling are not next to each other: each room goes to its own dwelling's zone.
    <Fact> Sub Importa_locali_di_un_alloggio_su_righe_non_consecutive()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim csv = Path.Combine(Cartella(), "locali.csv")
        File.WriteAllLines(csv, {"Palazzo;Alloggio A;;;;;1;;;Cucina;20;3;22;3;;;;;;;1",
                                 "Palazzo;Alloggio B;;;;;1;;;Bagno;10;3;11;3;;;;;;;1",
                                 "Palazzo;Alloggio A;;;;;1;;;Camera;15;3;16;3;;;;;;;1"})
        Dim t = Rispondi()
        Try
            Campo(Campo(f, "CtrHOME_Zone1"), "CtrLeZone1").Importa(False, csv)
        Finally
            t.Stop()
        End Try

        Dim zone = ClGlobal.prog.IstanzaProprieta
        Dim locali = Function(nome As String)
                         Dim z = Enumerable.Range(1, zone.gb_numZone).Select(Function(i) zone.gb_Zone(i)).Single(Function(x) x.Nome = nome)
                         Return Enumerable.Range(1, z.numLoc).Select(Function(k) z.Locali_Nomi(k)).ToArray()
                     End Function
        Assert.Equal({"Cucina", "Camera"}, locali("Alloggio A"))
        Assert.Equal({"Bagno"}, locali("Alloggio B"))
    End Sub

    ' A room whose air comes from the second neighbouring zone only (the first row of the grid left empty): shown
    ' again, its rate too, when the room is opened.
    <Fact> Sub Ricambio_da_zona_confinante_dopo_una_riga_vuota_si_rivede()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        p.IstanzaProprieta.gb_numZoneNon = 2
        p.IstanzaProprieta.gb_ZoneNon = {Nothing,
            New clProprietaProgetto.TIPO_ZONE With {.id = 11, .Nome = "Cantina", .TipoZNR = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA},
            New clProprietaProgetto.TIPO_ZONE With {.id = 12, .Nome = "Garage", .TipoZNR = Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA}}
        ClGlobal.prog = p
        Dim edi As New Edificio.Edificio(True)
        Dim zona As New Edificio.clZonaRiscaldata_11300(p, d)
        Dim locale As New Edificio.clLocale_11300(p, d)
        locale.Id_AmbienteConfinante(1) = 12
        locale.Ricambio_AmbienteConfinante(1) = 0.5

        Dim c As New Termolog.ctrLOCALE_CARICOINVERNALE
        c.NewLoad(Nothing, d, edi, zona)
        c.Mostra_LocaleAttivo(locale)

        Dim griglia = CType(Campo(c, "gridAltrePortateAria"), Syncfusion.Windows.Forms.Grid.GridControl)
        Assert.Equal("Garage", griglia(2, 1).Text)
        Assert.Equal(0.5, CDbl(griglia(2, 2).CellValue), 3)
    End Sub

    ' A solar thermal panel drawn in the graphical input, deleted from the plants' tree: the deletion is refused and
    ' the panel keeps its data file.
    <Fact> Sub Pannello_solare_dell_input_grafico_non_eliminato_tiene_il_suo_file()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim pannello As New cl_SolareTermico With {.Nome = "Collettori tetto", .GUID = Guid.NewGuid().ToString(), .Stato = "STATODIFATTO", .Grafico = True}
        edi.SolariTermici.Add(pannello)
        File.WriteAllText(pannello.nomeFileSlrX(d), "<SolareTermico/>")

        Dim c As New Termolog.ctrLeZone_Centrali
        c.init(p, d, Nothing, edi)
        c.inibisciRefresh = True
        Dim albero = CType(Campo(c, "AdvTree1"), DevComponents.AdvTree.AdvTree)
        Dim nodo As New DevComponents.AdvTree.Node(pannello.Nome) With {.Name = "T|" & pannello.GUID, .Tag = 0}
        albero.Nodes.Add(nodo)
        albero.SelectedNode = nodo
        Dim t = Rispondi()
        Try
            c.PannelloElimina()
        Finally
            t.Stop()
        End Try

        Assert.Same(pannello, edi.SolariTermici.Cast(Of cl_SolareTermico).Single())
        Assert.True(File.Exists(pannello.nomeFileSlrX(d)))
    End Sub

End Class

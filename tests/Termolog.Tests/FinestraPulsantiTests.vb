Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' Ribbon items of the main window that had no code joined, driven as the user drives them (the item's click).
Public Class FinestraPulsantiTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The main window shown. Its first Shown takes the test runner's argument (the tests' dll, a file that exists) for a
    ' file to open while a project is open, and says so in a message box: answered here, as the user answers it.
    Friend Shared Sub Mostra(f As Windows.Forms.Form)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Try
            f.Show()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' The main window as the program starts it (My.Forms' default instance), with a new report made from the shipped
    ' empty one, as the start makes it.
    Friend Shared Function FinestraConNuovoProgetto() As Termolog.frmTermolog
        Dim vuota = Programma.Nome_dbRelazioneVuota
        Directory.CreateDirectory(Path.GetDirectoryName(vuota))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), vuota, True)
        AggiornaDB.AggiornaRelazioneSDF(vuota)
        Dim forms = GetType(Termolog.frmTermolog).Assembly.GetType("Termolog.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim f = CType(Campo(forms, "frmTermolog"), Termolog.frmTermolog)
        Dim t = Programma.GetTempFolder
        GetType(Termolog.frmTermolog).GetField("FolderTemp", Tutti).SetValue(f, t)
        Campo(Campo(f, "CtrDispersioni1"), "Ig1").pFolderTemp = t
        Assert.True(CBool(Esegui(f, "IO_Nuova_Relazione", True, True)))
        Return f
    End Function

    ' The Zone tab's "new zone" menu: the tabular entries with one and two rooms, then the graphic one (a zone without
    ' rooms, its geometry from the drawing), which goes on to the envelope's drawing.
    <Fact> Sub Nuova_zona_tabellare_e_grafica_dal_menu_delle_zone()
        Dim f = FinestraConNuovoProgetto()
        Campo(f, "btnZone_Nuova_Tabellare_1").RaiseClick()
        Campo(f, "btnZone_Nuova_Tabellare_2").RaiseClick()
        Campo(f, "btnZone_Nuova_Grafica").RaiseClick()

        Dim zone = ClGlobal.prog.IstanzaProprieta
        Assert.Equal(3, zone.gb_numZone)
        Assert.Equal({1, 2, 0}, Enumerable.Range(1, 3).Select(Function(i) zone.gb_Zone(i).numLoc))
        Assert.Equal({"Locale 1", "Locale 2"}, {zone.gb_Zone(2).Locali_Nomi(1), zone.gb_Zone(2).Locali_Nomi(2)})
        Dim grafica As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        grafica.readFromDB(Nothing, zone.gb_Zone(3).id, False, False)
        Assert.True(grafica.boolGeometriaGrafica)
        Assert.Same(Campo(f, "newTabInvolucro"), Campo(f, "TABAttuale"))
    End Sub

    ' The structures tab's general-archive bar: "Archivio" opens the archive viewer on the general archive (closed here as
    ' the user closes it).
    <Fact> Sub Archivio_delle_strutture_dalla_barra_dell_archivio_generale()
        Dim f = FinestraConNuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()
        Dim aperto As Termolog.frmView = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub(s, e)
                               For Each v In Application.OpenForms.OfType(Of Termolog.frmView).ToList()
                                   t.Stop()
                                   aperto = v
                                   v.Close()
                               Next
                           End Sub
        t.Start()
        Campo(f, "btnStrutture_Gen_Archivio").RaiseClick()
        t.Stop()
        Assert.NotNull(aperto)
        Assert.True(CBool(Campo(aperto, "LavoroSuArchivio")))
    End Sub

    ' The envelope's background buttons (under Spezza Muro) and the alignment choices of the structure window show the
    ' captions their callers mean, not the resource's name.
    <Fact> Sub Pulsanti_dello_sfondo_e_allineamenti_hanno_il_loro_testo()
        Dim rm As New Resources.ResourceManager("Termolog.Resources", GetType(Termolog.frmTermolog).Assembly)
        For Each n In {"String1", "String2", "String3", "String20", "String21", "String22", "String23", "String24", "String25", "String26", "String27", "String42"}
            Assert.DoesNotContain("String", rm.GetString(n))
        Next
    End Sub
End Class

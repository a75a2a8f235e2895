Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit
Imports Terminale = ArchiviUI.clWizardImpianti_TerminaleDiGeneratore

' The plant wizard's page of zone connections and terminals, and the solar thermal page.
Public Class WizardImpiantiZoneTests
    Const NP = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>The open project: one building of as many units as given, one zone each ("z1", "z2" ...).</summary>
    Private Shared Sub Progetto(unita As Integer)
        Dim d = Path.Combine(Path.GetTempPath(), "i108h_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.edificio = New Edificio.Edificio(True)
        For k = 2 To unita
            ClGlobal.edificio.UnitàImmobiliari.Add(New Edificio.UnitàImmobiliare With {.Nome = "UI " & k, .Edificio = ClGlobal.edificio.Edifici(0).GUID})
        Next
        With ClGlobal.prog.IstanzaProprieta
            .gb_numZone = unita
            ReDim .gb_Zone(unita)
            For k = 1 To unita
                .gb_Zone(k) = New clProprietaProgetto.TIPO_ZONE With {.Nome = "Zona " & k, .GUIDZona = "z" & k, .GUIDUI_ZR = ClGlobal.edificio.UnitàImmobiliari(k - 1).GUID}
            Next
        End With
    End Sub

    ''' <summary>The shipped archive as the program's own (Programma.Nome_db), which the wizard's pages read.</summary>
    Private Shared Sub Archivio()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Delete(db)
        Call New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & db).CreateDatabase()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each istruzione In File.ReadAllText("archiviogenerale.sql").Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.None)
                Dim testo = String.Join(vbLf, istruzione.Split(ChrW(10)).Where(Function(r) Not r.TrimStart().StartsWith("--")))
                If testo.Trim() <> "" Then Call New System.Data.SqlServerCe.SqlCeCommand(testo, cn).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>The page as UIModifica opens it for a generator, shown and loaded.</summary>
    Private Shared Function Pagina(f As Form, soloConnessione As Boolean, scelta As Integer, ta As Boolean, terminali As ArchiviUI.clWizardImpianti_TerminaliDiGeneratore, connessioni As ArchiviUI.clWizardImpianti_Connessioni) As ArchiviUI.ctrWizardImpianti_Terminali
        Dim p As New ArchiviUI.ctrWizardImpianti_Terminali With {.Dock = DockStyle.Fill, .SoloConnessione = soloConnessione, .sceltaconnessione = scelta, .TA = ta,
            .tipo1 = Terminale.E_TERMINALE.radiatore, .tipo2 = Terminale.E_TERMINALE.radiatore, .Terminali = terminali, .Connessioni = connessioni}
        f.Controls.Add(p)
        f.Show()
        p.New_Load()
        Return p
    End Function

    Private Shared Sub Clic(p As Control, link As String)
        Dim l = DirectCast(p.Controls.Find(link, True)(0), LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", NP).Invoke(l, {New LinkLabelLinkClickedEventArgs(Nothing)})
    End Sub

    Private Shared Function Controlla(p As ArchiviUI.ctrWizardImpianti_Terminali, ByRef commento As String) As Boolean
        Dim a As Object() = {""}
        Controlla = CBool(GetType(ArchiviUI.ctrWizardImpianti_Terminali).GetMethod("Controlla", NP).Invoke(p, a))
        commento = CStr(a(0))
    End Function

    ' "Seleziona tutto" ticks every zone (the building's title row has no zone tag), shows them ticked, and they are saved.
    <Fact>
    Public Sub SelezionaTuttoCollegaOgniZona()
        Progetto(2)
        Dim con As New ArchiviUI.clWizardImpianti_Connessioni
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            Dim p = Pagina(f, True, 0, False, New ArchiviUI.clWizardImpianti_TerminaliDiGeneratore, con)
            Clic(p, "LinkLabel1")
            Dim g = DirectCast(p.Controls.Find("Griglia", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim zone = Enumerable.Range(1, g.RowCount).Where(Function(r) Equals(g(r, 2).Tag, "z1") OrElse Equals(g(r, 2).Tag, "z2")).ToList()
            Assert.Equal(2, zone.Count)
            Assert.All(zone, Sub(r) Assert.Equal(0, g(r, 11).ImageIndex))
            Assert.True(p.Registra())
            f.Close()
        End Using
        Assert.Equal({"z1", "z2"}, con.Select(Function(c) c.guidZona).OrderBy(Function(z) z))
    End Sub

    ' An autonomous plant serving a group of zones takes the zones of one unit only.
    <Fact>
    Public Sub ImpiantoAutonomoSuDueUnitaRifiutato()
        Progetto(2)
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            Dim p = Pagina(f, True, 2, True, New ArchiviUI.clWizardImpianti_TerminaliDiGeneratore, New ArchiviUI.clWizardImpianti_Connessioni)
            Clic(p, "LinkLabel1")
            Dim commento = ""
            Assert.False(Controlla(p, commento))
            Assert.Equal(": devi scegliere le zone di una sola unità immobiliare", commento)
            f.Close()
        End Using
    End Sub

    ' "More than one unit or zone" with a single zone connected is refused with its own message.
    <Fact>
    Public Sub PiuUnitaConUnaSolaZonaSpiegaIlRifiuto()
        Progetto(1)
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            Dim p = Pagina(f, True, 2, False, New ArchiviUI.clWizardImpianti_TerminaliDiGeneratore, New ArchiviUI.clWizardImpianti_Connessioni)
            Clic(p, "LinkLabel1")
            Dim commento = ""
            Assert.False(Controlla(p, commento))
            Assert.Equal(": hai scelto di connettere più di una unità o zona, ma hai connesso una sola unità immobiliare", commento)
            f.Close()
        End Using
    End Sub

    ' A generator now on radiators alone: the panels a zone had before are not shown, nor saved.
    <Fact>
    Public Sub TerminaliNonPiuPrevistiNonSalvati()
        Progetto(2)
        Dim ter As New ArchiviUI.clWizardImpianti_TerminaliDiGeneratore From {
            New Terminale("z1", Terminale.E_TERMINALE.pannello, Terminale.E_TERMINALE.radiatore),
            New Terminale("z2", Terminale.E_TERMINALE.radiatore, Terminale.E_TERMINALE.assente)}
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            Dim p = Pagina(f, False, 0, False, ter, New ArchiviUI.clWizardImpianti_Connessioni("-"))
            Assert.True(p.Registra())
            Dim salvato = p.Terminali.Single()
            Assert.Equal("-", salvato.guidZona)
            Assert.Equal(Terminale.E_TERMINALE.radiatore, salvato.T1)
            f.Close()
        End Using
    End Sub

    ' Emitters per zone on a unit of two zones, the second without an entry of its own: the grid has no blank row for it,
    ' and saving it adds no entry without a zone.
    <Fact>
    Public Sub TerminaliSuZoneSenzaRigaVuotaPerLaZonaSenzaVoce()
        Progetto(2)
        ClGlobal.prog.IstanzaProprieta.gb_Zone(2).GUIDUI_ZR = ClGlobal.prog.IstanzaProprieta.gb_Zone(1).GUIDUI_ZR
        Dim p As New ArchiviUI.ctrWizardImpianti_TerminaliSuZone With {.Terminali = New ArchiviUI.clWizardImpianti_TerminaliDiGeneratore From {
            New Terminale("z1", Terminale.E_TERMINALE.pannello, Terminale.E_TERMINALE.radiatore)}}
        GetType(ArchiviUI.ctrWizardImpianti_TerminaliSuZone).GetMethod("New_Load", NP).Invoke(p, Nothing)
        Assert.Equal(1, DirectCast(p.Controls.Find("griglia", True)(0), Syncfusion.Windows.Forms.Grid.GridControl).RowCount)
        GetType(ArchiviUI.ctrWizardImpianti_TerminaliSuZone).GetMethod("Registra", NP).Invoke(p, Nothing)
        Assert.Equal({"z1"}, p.Terminali.Select(Function(t) t.guidZona))
    End Sub

    ' A solar thermal system connected to the second boiler is shown on it again.
    <Fact>
    Public Sub SolareTermicoRiapertoSullaSuaCentrale()
        Progetto(1)
        Archivio()
        Dim imp As New ArchiviUI.clWizardImpianti()
        imp.generatori_Scelte.Add(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia)
        imp.generatori_Caldaie.Add(New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia))
        imp.generatori_Caldaie.Add(New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.Caldaia))
        Dim solare As New ArchiviUI.clWizardImpianti_Generatore(ArchiviUI.clWizardImpianti_Generatori.E_GENERATORI.SolareTermico) With {
            .connessione = 1, .CentraleSolareTermico = imp.generatori_Caldaie(1).GUID}
        Using f As New Form With {.Size = New Drawing.Size(900, 600)}
            Dim p As New ArchiviUI.ctrWizardImpianti_SolareTermico With {.impianto = imp, .generatoreDiCalore = solare}
            f.Controls.Add(p)
            f.Show()
            p.new_load()
            Assert.Same(imp.generatori_Caldaie(1), DirectCast(p.Controls.Find("cmbCentrale", True)(0), ComboBox).SelectedItem)
            f.Close()
        End Using
    End Sub
End Class

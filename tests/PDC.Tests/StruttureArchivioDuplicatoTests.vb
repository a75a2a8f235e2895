Imports PDC.ProgettoPDC
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

Public Class StruttureArchivioDuplicatoTests

    ' The project's walls in the structures grid, shown in a window.
    Private Shared Function Griglia(f As Form, ParamArray nomi() As String) As ctrStrutture
        frmMAIN.ilProgetto = New clPDC
        For i = 0 To nomi.Length - 1
            frmMAIN.ilProgetto.strutture.Add(New clStruttura With {.nome = nomi(i), .codice = "P" & i, .tipo = "Parete", .verso = "Esterno", .iddb = 5 + i, .U = 1, .S = 30})
        Next
        Dim c As New ctrStrutture(False) With {.Dock = DockStyle.Fill}
        f.Controls.Add(c)
        f.Show()
        c.New_Load()
        Return c
    End Function

    ' Two walls, a third typed into the grid's blank row, then a wall taken from the archive (precalculated): it goes
    ' after the three, which stay, and keeps its precalculated flag (it took the place of the first and lost the flag).
    <Fact>
    Public Sub StrutturaDallArchivioInCoda()
        Using f As New Form With {.Width = 1200, .Height = 600}
            Dim c = Griglia(f, "Muro A", "Muro B")
            Dim foglio = DirectCast(c.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            foglio(3, ctrStrutture.ECOL.tipo).Text = "Parete"
            foglio(3, ctrStrutture.ECOL.nome).Text = "Muro C"
            Dim scelta = New List(Of Tuple(Of String, String, String, Double, Double, Double, Double)) From {
                Tuple.Create("Parete", "Muro D", Guid.NewGuid().ToString() & "|P9|Esterno|9|1", 30.0, 0.0, 0.0, 0.5)}
            GetType(ctrStrutture).GetMethod("CopiaStrutture", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {scelta})
            c.Registra()
        End Using
        Dim s = frmMAIN.ilProgetto.strutture
        Assert.Equal({"Muro A", "Muro B", "Muro C", "Muro D"}, s.Select(Function(x) x.nome).ToArray())
        Assert.True(s(3).precalcolata)
    End Sub

    ' A wall duplicated: the copy is a structure of its own (a new GUID) on the same archive record (it had the GUID of
    ' the wall it came from).
    <Fact>
    Public Sub DuplicatoConUnGuidProprio()
        Using f As New Form With {.Width = 1200, .Height = 600}
            Dim c = Griglia(f, "Muro A")
            Dim foglio = DirectCast(c.Controls.Find("foglio", True).Single(), Syncfusion.Windows.Forms.Grid.GridControl)
            foglio.CurrentCell.MoveTo(1, ctrStrutture.ECOL.nome)
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c.Controls.Find("btnHoverDuplica", True).Single(), {EventArgs.Empty})
            c.Registra()
        End Using
        Dim s = frmMAIN.ilProgetto.strutture
        Assert.Equal(2, s.Count)
        Assert.NotEqual(s(0).guid, s(1).guid)
        Assert.Equal(5, s(1).iddb)
    End Sub

    ' The wizard's window of 120 x 140 cm with a box: the box row stands 0,3 m + 1,4 m above the window's base, in
    ' metres as its own height (it was 0,3 + 140).
    <Fact>
    Public Sub CassonettoSopraLaFinestraInMetri()
        For Each db In {TERMOLOG.Strumenti.Programma.Nome_db(), TERMOLOG.Strumenti.Programma.Nome_dbRelazioneVuota()}
            db = db.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", If(db.EndsWith("relazione.sdf"), "relazione.sdf", "ArchivioGenerale.sdf")), db, True)
        Next
        ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pdc_" & Guid.NewGuid().ToString("N"))).FullName
        Using m As New frmMAIN
            GetType(frmMAIN).GetMethod("IO_Nuovo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {True})
        End Using
        frmMAIN.PreparaVariabiliGlobali()
        Dim wizard As New ctrStrutture_Wizard
        Using f As New Form With {.Width = 1100, .Height = 700}
            f.Controls.Add(wizard)
            f.Show()
            wizard.Finestre()
            wizard.New_Load()
            Dim serramento = clWizardStrutture_Serramento.CreaSerramento(clWizardStrutture_Opaca.CODICE_STRUTTURA.SER_07)
            serramento.Larghezza = 120
            serramento.Altezza = 140
            serramento.Cassonetto = True
            GetType(ctrStrutture_Wizard).GetField("SerramentiSelezionati", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(wizard, New List(Of clWizardStrutture_Serramento) From {serramento})
            wizard.Genera()
        End Using
        Dim cassonetto = Assert.Single(wizard.listaFinestre).Finestre_Associazioni(0)
        Assert.Equal(1.7, cassonetto.DeltaH, 3)
        Assert.Equal(0.85, cassonetto.DeltaHBar, 3)
    End Sub
End Class

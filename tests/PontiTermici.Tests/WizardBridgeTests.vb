Imports Xunit
Imports PONTITERMICI

' Bridges made by the archetype wizard (a tile, then Finish, as frmMain takes them) on the shipped archive.
Public Class WizardBridgeTests
    Private Shared ReadOnly Privato As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Friend Shared Function Campo(o As Object, nome As String) As Object
        Return o.GetType().GetProperty(nome, Privato).GetValue(o)
    End Function

    Private Shared Function Archivio() As String
        Dim a = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(a) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), a)
        Return a
    End Function

    ' the tile chosen, Next through the pages (each fills its lists as it shows; pagina, when given, acts on each page and
    ' says whether Finish is pressed there), then Finish; messages are closed
    Friend Shared Function PonteDalWizard(tessera As String, Optional pagina As Func(Of frmWizard, Boolean) = Nothing) As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM
        Dim archivio = WizardBridgeTests.Archivio()
        ' the archive's materials and structures and the default materials, as frmMain loads them
        TERMOLOG.Archivi.Globale.MaterialiRetrieveFromDB(archivio, Nothing)
        TERMOLOG.Archivi.Globale.opacheRetrieveFromDB(archivio, Nothing)
        TERMOLOG.Archivi.Globale.iMaterialiDefault = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali
        Using t As New Timer With {.Interval = 300}, w As New frmWizard With {.nomeDB = archivio}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       d.Close()
                                   Next
                               End Sub
            t.Start()
            w.Show()
            Dim wiz = CType(Campo(w, "Wizard1"), DevComponents.DotNetBar.Wizard)
            Dim fine = Now.AddSeconds(20)
            Do Until wiz.Enabled OrElse Now > fine
                Application.DoEvents()
            Loop
            GetType(frmWizard).GetMethod("CtrWizard_Archetipo1_Load", Privato).Invoke(w, {Campo(w, tessera), EventArgs.Empty})
            Dim bottone = Function(nome As String) CType(GetType(DevComponents.DotNetBar.Wizard).GetField(nome, Privato).GetValue(wiz), Button)
            For i = 1 To 8
                Application.DoEvents()
                If pagina IsNot Nothing AndAlso pagina(w) Then Exit For
                If bottone("_next").Enabled Then bottone("_next").PerformClick()
            Next
            bottone("_finish").PerformClick()
            Application.DoEvents()
            Assert.Equal(DialogResult.OK, w.DialogResult)
            Return w.PonteTermico.Clone
        End Using
    End Function

    ' corner bridge: each of its polygons is drawn as a mesh, the surface layers of no thickness too
    <Fact>
    Public Sub CornerBridgeDrawsEveryPolygon()
        TERMOLOG.Archivi.Globale.ilPonte = PonteDalWizard("btnAngoloSporgente")
        Dim n = TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Count
        Using f As New Form With {.Size = New Size(1300, 800)}, c As New ctrDisegno With {.Dock = DockStyle.Fill}
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            c.Stato = ctrDisegno.E_STATO.Rigenera
            c.New_Load()
            Application.DoEvents()
            Dim entita = CType(Campo(c, "ViewportLayout1"), devDept.Eyeshot.Model).Entities
            Assert.DoesNotContain(Nothing, entita)
            Assert.Equal(n, entita.OfType(Of devDept.Eyeshot.Entities.Mesh).Count(Function(en) CStr(en.EntityData).StartsWith("P|")))
        End Using
    End Sub

    ' FEM calculation (past the licence check, as frmMain's Calcolo tab runs it): the wall-with-pillar bridge (the concrete
    ' pillar through the shipped wall) gets its Ψ within the wait, of the order of a 1-D estimate (about 0,9 W/mK), and the
    ' report written from the shipped template holds it
    <Fact>
    Public Sub PillarBridgeCalculatedAndReported()
        TERMOLOG.Archivi.Globale.ilPonte = PonteDalWizard("btnPareteConPilastro")
        Dim modelli = IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates()).FullName
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), "FEM_ponte*.docx")
            IO.File.Copy(modello, IO.Path.Combine(modelli, IO.Path.GetFileName(modello)), True)
        Next
        TERMOLOG.Archivi.Globale.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Using f As New Form With {.Size = New Size(1300, 800)}, c As New ctrCalcolo With {.Dock = DockStyle.Fill}
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Dim finito = False
            AddHandler c.CalcoloTerminato, Sub() finito = True
            c.New_Load()
            Dim fine = Now.AddSeconds(90)
            Do Until finito OrElse Now > fine
                Application.DoEvents() : Threading.Thread.Sleep(20)
            Loop
            Dim psi = TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI
            Assert.True(psi.L2D > 0 AndAlso Not Double.IsInfinity(psi.L2D), "L2D " & psi.L2D)
            Assert.InRange(psi.PsiE, 0.6, 1.4)
            Dim relazione = c.Stampa()
            Assert.True(IO.File.Exists(relazione))
            Dim testo = CType(Campo(c, "textControl1"), TXTextControl.TextControl).Text
            Assert.Contains(psi.PsiE.ToString("N4"), testo)
        End Using
    End Sub
End Class

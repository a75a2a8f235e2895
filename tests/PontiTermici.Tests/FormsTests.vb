Imports Xunit
Imports PONTITERMICI

Public Class FormsTests
    Private Shared Function Ctl(f As Control, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub SplashOpens()
        Using f As New frmSplash()
            f.Show() : Application.DoEvents() : f.Close()
        End Using
    End Sub

    ' save: the name typed in the save dialog is cleaned for a file name and confirmed
    <Fact>
    Public Sub SaveNameConfirmed()
        Using f As New frmSalva()
            f.Show()
            Dim txt = Ctl(f, "txtNome")
            txt.Text = "Ponte 1"
            CType(Ctl(f, "OK_Button"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal("Ponte 1", txt.Text)
        End Using
    End Sub

    ' data entry: the move dialog's offsets start at zero and read back what is typed
    <Fact>
    Public Sub MoveOffsetsEntered()
        Using f As New frmTrasla()
            Assert.Equal(0.0, f.DeltaX)
            f.DeltaY = 2.5
            Assert.Equal(2.5, f.DeltaY)
        End Using
    End Sub

    ' wizard: the unheated-zone step gives 1 only for its third choice
    <Fact>
    Public Sub ZnrStepPosition()
        Using c As New ctrWizard_ZNR()
            c.Balcone()
            c.ZNRInterno = True
            Assert.Equal(1, c.Dove)
            c.ZNRInterno = False
            c.InternoZNR = True
            Assert.Equal(0, c.Dove)
        End Using
    End Sub

    ' drawing: frmMain's drawing control builds its whole designer, so its Load finds the DXF viewer
    <Fact>
    Public Sub DrawingLoadsViewer()
        Using f As New Form(), c As New ctrDisegno()
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Dim v = CType(GetType(ctrDisegno).GetProperty("DxfViewer1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c), TERMOLOG.DXF_Viewer.DXFViewer)
            Assert.Equal(TERMOLOG.DXF_Viewer.DXFViewer.E_APPLICAZIONE.PontiFEM, v.Applicazione)
        End Using
    End Sub
    ' drawing: the side panel (tree, materials, DXF viewer ...) keeps its width in a full window (it was squeezed to
    ' its 25 px minimum, the DXF viewer out of sight)
    <Fact>
    Public Sub DrawingSidePanelIsWide()
        Using f As New Form With {.Size = New Size(1280, 800)}, c As New ctrDisegno With {.Dock = DockStyle.Fill}
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Assert.True(Ctl(c, "GroupBarRight").Width > 300)
        End Using
    End Sub
    ' new project (without the wizard, as frmMain's IO_Nuovo(True)): an empty bridge with the default materials, open
    <Fact>
    Public Sub NewProjectFromMainWindow()
        ' the archive the installation puts in the user's folder (the drawing's materials list reads it)
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        ' a UI timer closes the messages it shows (the licence check refuses)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   d.Close()
                               Next
                           End Sub
        t.Start()
        Using f As New frmMain()
            Dim nuovo = GetType(frmMain).GetMethod("IO_Nuovo", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Assert.True(CBool(nuovo.Invoke(f, New Object() {True})))
            Assert.NotNull(TERMOLOG.Archivi.Globale.ilPonte)
            Assert.Equal("", TERMOLOG.Archivi.Globale.nomeFilePontiTermici)
        End Using
        t.Dispose()
    End Sub

    ' archetype wizard: choosing a tile moves on to the structure page set up for that archetype, its walls listed
    ' from the archive and the first one chosen (choosing a tile moves on as the Next button does)
    <Fact>
    Public Sub WizardArchetipoPreparaLaStruttura()
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        TERMOLOG.Archivi.Globale.opacheRetrieveFromDB(archivio, Nothing)
        Dim campo = Function(o As Object, nome As String) o.GetType().GetProperty(nome, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
        Using w As New frmWizard With {.nomeDB = archivio}
            w.Show()
            Dim fine = Now.AddSeconds(20)
            Do Until CType(campo(w, "Wizard1"), DevComponents.DotNetBar.Wizard).Enabled OrElse Now > fine
                Application.DoEvents()
            Loop
            Dim tessera = campo(w, "btnPareteConPilastro")
            GetType(frmWizard).GetMethod("CtrWizard_Archetipo1_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, New Object() {tessera, EventArgs.Empty})
            Dim strutture = CType(campo(w, "ctrWizard_Strutture1"), ctrWizard_Strutture)
            Assert.Same(campo(w, "WizardPageStrutturaPrincipale"), CType(campo(w, "Wizard1"), DevComponents.DotNetBar.Wizard).SelectedPage)
            Assert.Equal(Global.PONTITERMICI.My.Resources.Resources.Parete_principale, strutture.LabelStruttura1)
            Assert.Equal(1, strutture.Id1)
            w.Close()
        End Using
    End Sub

    ' save and reopen: the drawing writes the bridge into the project's XML and reads it back as a new model
    <Fact>
    Public Sub BridgeSavedAndReopened()
        Dim nome = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        TERMOLOG.Archivi.Globale.ilPonte = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM With {.Nome = "Pilastro nord", .Archetipo = TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro}
        Dim prima = TERMOLOG.Archivi.Globale.ilPonte
        Using c As New ctrDisegno()
            c.IO_SalvaFast(nome)
            c.IO_CaricaFast(nome)
        End Using
        Assert.NotSame(prima, TERMOLOG.Archivi.Globale.ilPonte)
        Assert.Equal("Pilastro nord", TERMOLOG.Archivi.Globale.ilPonte.Nome)
        Assert.Equal(TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro, TERMOLOG.Archivi.Globale.ilPonte.Archetipo)
    End Sub
    ' report: the calculation report from its shipped Word template in the user's templates folder, its fields and tables filled from the bridge
    <Fact>
    Public Sub ReportFromTemplate()
        Dim ponte As New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM With {.Note = "Pilastro d'angolo"}
        ponte.Poligoni.Add(New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono With {.Codice = "M1"})
        ponte.Poligoni(0).Materiale.Nome = "Laterizio"
        ponte.Poligoni(0).Materiale.Lambda = 0.25
        ' the shipped templates, copied into the user's Templates folder as the README's start steps do (a new bridge's
        ' mould check is by classes of concentration: FEM_ponte_classiConcentrazione.docx)
        Dim modelli = IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Templates()).FullName
        For Each modello In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), "FEM_ponte*.docx")
            IO.File.Copy(modello, IO.Path.Combine(modelli, IO.Path.GetFileName(modello)), True)
        Next
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Using tx As New TXTextControl.TextControl
            tx.CreateControl()
            Dim relazione = New TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Stampa().Stampa(tx, cartella, ponte)
            Assert.True(IO.File.Exists(relazione))
            Assert.Contains("Descrizione: Pilastro d'angolo", tx.Text)
            ' the materials table: the polygon's row under the header
            Assert.Contains("M1" & vbTab & "Laterizio" & vbTab & (0.25).ToString("N3"), tx.Text)
        End Using
    End Sub
End Class

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The structure editor (frm_Progetta) as the Structures tab and the structure archive open it.
Public Class FinestraProgettaTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The shipped archive as the user's archive, in the Italian culture.
    Private Shared Sub Archivio()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
    End Sub

    ' The main window on a new project ("Termolog.exe *.relx") with the shipped empty report.
    Private Shared Function NuovoProgetto() As Termolog.frmTermolog
        Archivio()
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

    ' The Structures tab's editor for a new wall of the project, shown.
    Private Shared Function NuovaParete(f As Termolog.frmTermolog) As Termolog.frm_Progetta
        Dim t = ClGlobal.folderTemp
        Dim p As New Termolog.frm_Progetta(t, 0, "Parete", Programma.Nome_dbRelazioneCorrente(t), ClGlobal.prog, f, False, CType(Campo(f, "CtrDispersioni1"), Termolog.ctrDispersioni), False, Nothing, "", "")
        p.Show()
        Return p
    End Function

    ''' <summary>A modified wall (a layer of the archive's plaster, a name and a path) and New, answering Yes to "save
    ''' the current structure?": the wall is saved and the editor stays open on a new structure (it closed before); opened
    ''' again, the path box lists the saved path (it listed the collection's type name).</summary>
    <Fact> Sub Nuova_con_salvataggio_resta_aperta_e_il_percorso_salvato_si_ritrova()
        Dim f = NuovoProgetto()
        Dim si As New Timer With {.Interval = 200}
        AddHandler si.Tick, Sub()
                                For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                    Dim b = m.Controls.OfType(Of Button).First(Function(x) x.Text.Replace("&", "") = "Yes")
                                    m.BeginInvoke(New Action(AddressOf b.PerformClick))
                                Next
                            End Sub
        Using p = NuovaParete(f)
            Campo(p, "TabControlAdvMain").SelectedIndex = 1
            Dim albero = CType(Campo(p, "TWElencoMateriali"), DevComponents.AdvTree.AdvTree)
            If albero.Nodes.Count = 0 Then Esegui(p, "Materiali_Carica")
            Dim intonaco = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).SelectMany(Function(n) n.Nodes.Cast(Of DevComponents.AdvTree.Node)).First(Function(n) n.Text = "Intonaco interno")
            p.GetType().GetMethod("Materiale_Aggiungi", Tutti, Nothing, {GetType(Integer), GetType(Integer), GetType(Boolean)}, Nothing).Invoke(p, New Object() {2, CInt(intonaco.Tag), False})
            Esegui(p, "Struttura_AggiornaRiga", 2, 15.0F, False)
            Campo(p, "txtNome").Text = "Parete A"
            Campo(p, "txtPercorso").Text = "Pareti/Esterne"
            si.Start()
            Try
                CType(Campo(p, "btnNuovo"), DevComponents.DotNetBar.ButtonItem).RaiseClick()
            Finally
                si.Dispose()
            End Try
            Assert.False(p.IsDisposed)
            Assert.Equal(0, CInt(Campo(p, "IDStruttura")))
            Assert.Equal("Nuova struttura - Parete 2", CStr(Campo(p, "txtNome").Text))
        End Using
        Using p = NuovaParete(f)
            Dim w = CType(Campo(p, "BackgroundWorker1"), System.ComponentModel.BackgroundWorker)
            Dim attesa = Diagnostics.Stopwatch.StartNew()
            While (w.IsBusy OrElse CType(Campo(p, "txtPercorso"), ComboBox).Items.Count = 0) AndAlso attesa.ElapsedMilliseconds < 10000
                Application.DoEvents()
            End While
            Assert.Equal({"Pareti/Esterne"}, CType(Campo(p, "txtPercorso"), ComboBox).Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
        End Using
    End Sub

    ''' <summary>The structure archive with no project open, a new wall turned towards the ground: the ground panel
    ''' (used only in Lombardy's projects) stays off; before, the missing project's error entered the If and enabled it.</summary>
    <Fact> Sub Verso_terreno_senza_progetto_lascia_spento_il_pannello_del_terreno()
        Archivio()
        Dim progetto = ClGlobal.prog
        ClGlobal.prog = Nothing
        Try
            Using p As New Termolog.frm_Progetta(Programma.GetTempFolder, 0, "Parete", Programma.Nome_db(), Nothing, Nothing, False, Nothing, False, Nothing, "", "")
                p.Show()
                Dim verso = CType(Campo(p, "cmbDisperdeVerso"), ComboBox)
                verso.Text = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO)
                Esegui(p, "cmbDisperdeVerso_SelectedIndexChanged", verso, EventArgs.Empty)
                Assert.True(CType(Campo(p, "PanelPavimento_btrg"), Control).Enabled)
                Assert.False(CType(Campo(p, "PanelTerreno"), Control).Enabled)
            End Using
        Finally
            ClGlobal.prog = progetto
        End Try
    End Sub

End Class

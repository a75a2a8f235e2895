Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Wizard
Imports Xunit

' The home window 006 (frmMain15), built as its My.Application builds it once the activation check has passed (that
' check stays: without activation data the start ends before this window), and driven through its tiles and side buttons.
' A started module is seen as the child process the job runs (mono <folder>/<exe> <arguments>) and stopped at once; a
' modal window the job opens is noted and closed.
Public Class HomeTests

    <Theory>
    <InlineData(TipoIntervento.Legge10, Domande.Legge10_01, "Termolog.exe", "*.relx")>
    <InlineData(TipoIntervento.Enea, Domande.Enea_02, "Termolog.exe", "*.bonx")>
    <InlineData(TipoIntervento.Diagnosi, Domande.Diagnosi_01, "Termolog.exe", "*.relx")>
    <InlineData(TipoIntervento.PDC, Domande.PDC_01, "PDC.exe", "*.pdcx")>
    <InlineData(TipoIntervento.ComunitàEnergetiche, Domande.Comunita_01, "TERMOLOG.Solare.exe", "*.slry")>
    <InlineData(TipoIntervento.Impianti, Domande.Impianti_01, "TERMOLOG.Impianti.exe", "*.imy")>
    <InlineData(TipoIntervento.Impianti, Domande.Impianti_06, "TERMOLOG.INAIL.exe", "*.relx")>
    <InlineData(TipoIntervento.Impianti, Domande.Impianti_10, "TERMOLOG.Contabilizzazione.exe", "*.cntx")>
    <InlineData(TipoIntervento.Ponti, Domande.Ponti_01, "PONTITERMICI.exe", "*.pntx")>
    <InlineData(TipoIntervento.Green, Domande.Green_01, "SOSTENIBILITA.exe", "*.sntx")>
    <InlineData(TipoIntervento.Antincendio, Domande.APE_01, "TERMOLOG.Antincendio.exe", Nothing)>
    Public Sub Tile_ItsAnswerStartsTheModuleOnANewProject_AndTheHomeStepsAside(tile As TipoIntervento, risposta As Domande, exe As String, nuovo As String)
        Using home = NuovaHome()
            Dim pagina = Prop(home, "ctrMain")
            ' behind the tile's licence check (InterventoSelezionato): the job chosen, its questions shown
            clWizardone.DatiWizard.Intervento = tile
            Dim domande = DirectCast(Prop(pagina, "CtrDomande"), TERMOLOG.ctrDomandeMain)
            domande.New_Load(tile)
            Dim argomenti = Avviato(exe, Sub()
                                             If clIntervento.InterventoHaDomande(tile) Then
                                                 Clicca(Campo(Of Dictionary(Of Domande, Button))(domande, "DictDomande")(risposta))
                                             Else
                                                 Invoca(pagina, "FinitoWizard")
                                             End If
                                         End Sub)
            Assert.NotNull(argomenti)
            If nuovo IsNot Nothing Then Assert.Equal(nuovo, argomenti(0))
            Assert.Equal(FormWindowState.Minimized, home.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub ThermalBridgeModule_WithoutTheFemLicence_OpensTheBridgeWindowOnTheAbacus()
        Using home = NuovaHome()
            Dim pulsanti = Prop(home, "CtrPulsanti")
            Invoca(pulsanti, "Init_Moduli") ' the menu of the side button "new", as its click builds it
            Dim voce = Campo(Of Panel)(pulsanti, "PanelModuli").Controls.Cast(Of Control).
                First(Function(c) Equals(c.Tag, Moduli.Modulo.PontiFem))
            Dim ponte = Finestre(Sub() Clicca(voce)).Single(Function(f) f.GetType().Name = "frm_Ponte2")
            Assert.Equal(TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC, ponte.GetType().GetField("Modulo").GetValue(ponte))
        End Using
    End Sub

    <Fact>
    Public Sub RecentFile_OpensInTheMainProgram()
        Dim progetto = NuovoFile("Villetta.RelX")
        Using home = NuovaHome()
            Dim argomenti = Avviato("Termolog.exe", Sub() Invoca(Prop(home, "ctrMain"), "CtrFile_ApriFile", progetto))
            Assert.Equal(progetto, argomenti(0))
        End Using
    End Sub

    <Fact>
    Public Sub CommandLineFile_OpensInItsModule_AndHeadsTheRecentFiles()
        Dim progetto = NuovoFile("Camino.CafX")
        Using home = NuovaHome()
            Dim argomenti = Avviato("TERMOLOG.CanneFumarie.exe", Sub() home.IO_ApriFileDaNome(progetto, True))
            Assert.Equal(progetto, argomenti(0))
        End Using
        Dim recenti As New Archivi.ArchivioFileRecenti
        recenti.CaricaArchivioUtente()
        Assert.Equal(progetto, recenti(0).FilePath)
    End Sub

    <Fact>
    Public Sub OptionsButton_OpensTheGeneralSettings()
        Using home = NuovaHome()
            Dim viste = Finestre(Sub() Clicca(VoceAiuto(home, "btnHelpOpzioni")))
            Assert.Equal("frmImpostazioniGenerali", Assert.Single(viste).GetType().Name)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreMenuItem_StartsTheFirstRunWizard()
        Using home = NuovaHome()
            Assert.NotNull(Avviato("termolog.onboarding.exe", Sub() Clicca(VoceAiuto(home, "btnHelpOnBoarding"))))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceButton_WithoutActivation_SaysTheProgramIsNotInstalled_AndTheHomeStays()
        Using home = NuovaHome()
            Dim pulsanti = Prop(home, "CtrPulsanti")
            Dim viste = Finestre(Sub() Clicca(Prop(pulsanti, "btnLicenza")))
            Dim messaggio = Assert.Single(viste) ' Mono's message box keeps its text in msgbox_text
            Assert.StartsWith("Programma non installato", Campo(Of String)(messaggio, "msgbox_text"))
            Assert.False(home.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub UpdatePackageButton_StartsTheDownloaderOnTheUpdateServer()
        ' ping.txt is the user's choice not to test the web through an outside host (there is none here)
        Dim ping = Path.Combine(Programma.Folder_INI(), "ping.txt")
        File.WriteAllText(ping, "1")
        Try
            Using home = NuovaHome()
                Dim argomenti = Avviato("TERMOLOG.DownloaderH.exe", Sub() Clicca(VoceAiuto(home, "btnHelpPacchetto")))
                Application.DoEvents() ' the job ends the program (Application.Exit): its quit message goes here
                Assert.Equal({"http://127.0.0.1:8733/wsautoupdate/pacchetti/TERMOLOG_15_UPDATE.zip",
                              Path.Combine(Programma.Folder_MyRalvaLin(), "TERMOLOG_15_UPDATE.zip"), "ZIP"}, argomenti)
            End Using
        Finally
            File.Delete(ping)
        End Try
    End Sub

    <Fact>
    Public Sub UpdatePackageButton_WithTheServersVersionAlreadyInstalled_SaysSoAndDownloadsNothing()
        Dim ping = Path.Combine(Programma.Folder_INI(), "ping.txt")
        File.WriteAllText(ping, "1")
        Dim locale = Path.Combine(Directory.CreateDirectory(Programma.Folder_Autoupdate()).FullName, "VersioneAggiornamento.txt")
        File.WriteAllText(locale, "15.0.7")
        ' the update server's folder of packages holds the same version file
        Dim server As New Net.HttpListener()
        server.Prefixes.Add("http://127.0.0.1:8733/wsautoupdate/pacchetti/")
        server.Start()
        server.BeginGetContext(Sub(r)
                                   Dim c = server.EndGetContext(r)
                                   Dim dati = If(c.Request.Url.AbsolutePath.EndsWith("/VersioneAggiornamento.txt"), Text.Encoding.UTF8.GetBytes("15.0.7"), Nothing)
                                   If dati Is Nothing Then c.Response.StatusCode = 404 Else c.Response.OutputStream.Write(dati, 0, dati.Length)
                                   c.Response.Close()
                               End Sub, Nothing)
        Try
            Using home = NuovaHome()
                Dim viste As List(Of Form) = Nothing
                Assert.Null(Avviato("TERMOLOG.DownloaderH.exe", Sub() viste = Finestre(Sub() Clicca(VoceAiuto(home, "btnHelpPacchetto")))))
                Application.DoEvents()
                Assert.StartsWith("TERMOLOG è già aggiornato", Campo(Of String)(Assert.Single(viste), "msgbox_text"))
            End Using
        Finally
            server.Close()
            File.Delete(locale)
            File.Delete(Path.Combine(Programma.Folder_Autoupdate(), "NuovaVersioneAggiornamento.txt"))
            File.Delete(ping)
        End Try
    End Sub

#Region "helpers"
    Private Shared Function NuovaHome() As TERMOLOG.frmMain15
        Dim home As New TERMOLOG.frmMain15()
        Invoca(home, "Init_Start") ' what its OnLoad does: the start page with the tiles
        Return home
    End Function

    Private Shared Function NuovoFile(nome As String) As String
        Dim cartella = Path.Combine(Path.GetTempPath(), "home_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        Dim f = Path.Combine(cartella, nome)
        File.WriteAllText(f, "progetto")
        Return f
    End Function

    Private Shared Function VoceAiuto(home As TERMOLOG.frmMain15, nome As String) As Control
        Dim pulsanti = Prop(home, "CtrPulsanti")
        Invoca(pulsanti, "Init_Aiuto") ' the options menu, as the side button builds it
        Return Campo(Of Panel)(pulsanti, "PanelAiuto").Controls(nome)
    End Function

    Private Shared Sub Clicca(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Invoca(o As Object, nome As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    Private Shared Function Prop(o As Object, nome As String) As Object
        Return o.GetType().GetProperty(nome, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o)
    End Function

    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Return o.GetType().GetField(nome, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    ' the command lines of the running processes
    Private Shared Function Processi() As Dictionary(Of Integer, String())
        Dim d As New Dictionary(Of Integer, String())
        For Each p In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Integer.TryParse(Path.GetFileName(p), id) Then
                Try
                    d(id) = File.ReadAllText(Path.Combine(p, "cmdline")).TrimEnd(ChrW(0)).Split(ChrW(0))
                Catch
                End Try
            End If
        Next
        Return d
    End Function

    ' runs the job; gives the arguments of the program <exe> of the home's folder that it started (then stops it), or Nothing
    Private Shared Function Avviato(exe As String, lavoro As Action) As String()
        Dim percorso = Path.Combine(Programma.Folder_Eseguibile(), exe)
        Dim prima = Processi().Keys
        lavoro()
        Dim fine = Now.AddSeconds(10)
        Do
            For Each p In Processi()
                Dim i = Array.IndexOf(p.Value, percorso)
                If i >= 0 AndAlso Not prima.Contains(p.Key) Then
                    Try
                        Process.GetProcessById(p.Key).Kill()
                    Catch
                    End Try
                    Return p.Value.Skip(i + 1).ToArray()
                End If
            Next
            Threading.Thread.Sleep(50)
        Loop While Now < fine
        Return Nothing
    End Function

    ' runs the job; the windows it opened (modal ones included) are noted and closed
    Private Shared Function Finestre(lavoro As Action) As List(Of Form)
        Dim prima = Application.OpenForms.Cast(Of Form).ToList()
        Dim viste As New List(Of Form)
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not prima.Contains(f) AndAlso f.Visible AndAlso Not viste.Contains(f) Then
                                           viste.Add(f)
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            lavoro()
        End Using
        Return viste
    End Function
#End Region

End Class

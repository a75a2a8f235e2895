Imports Xunit

Public Class NuovaPraticaSezioniTests

    ' A new case for activity 75 made after a case 74 in the same window (as Nuovo makes it) shows its own section list
    ' and no more the 74's page 1 (the pages' panel kept the former case's tree and page).
    <Fact>
    Public Sub NuovaPratica75DopoLa74_MostraLeSueSezioni()
        Dim prototipo = TERMOLOG.Strumenti.Programma.Nome_dbAntincendio().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(prototipo))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "RelazioneAntx.sdf"), prototipo, True)
        Using f As New Form With {.Size = New Size(1300, 800)}, moduli As New Antincendio.ctrModuli With {.Dock = DockStyle.Fill}
            f.Controls.Add(moduli)
            f.Show()
            NuovaPratica(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_74)
            moduli.New_Load()
            moduli.Tab.SelectedTabIndex = 1
            Assert.Contains(Discendenti(moduli).OfType(Of Antincendio.ctr74_Sezione_0)(), Function(p) p.Visible)

            TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione.Chiudi()
            NuovaPratica(TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA.Att_75)
            moduli.New_Load()
            Assert.StartsWith("V.6.3", Discendenti(moduli).OfType(Of Antincendio.ctrTreePratica)().Single().Nodes(0).Text)
            Assert.DoesNotContain(Discendenti(moduli).OfType(Of Antincendio.ctr74_Sezione_0)(), Function(p) p.Visible)
            f.Close()
        End Using
    End Sub

    ' The steps of the main window's NewPiano for a new case of the activity, first category.
    Private Shared Sub NuovaPratica(attività As TERMOLOG.Archivi.Antincendio.Pratica.TIPO_ATTIVITA)
        TERMOLOG.Archivi.ClGlobal.folderTemp = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "antincendio_" & Guid.NewGuid().ToString("N"))).FullName
        Antincendio.clPratica.Nuovo()
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.SettaConnessioneRelazione(TERMOLOG.Archivi.ClGlobal.folderTemp)
        Antincendio.clPratica.Archivio.Pratica.SettaAttività(attività, 1)
        Antincendio.clPratica.Archivio.Pratica.WriteOnDB()
        Dim sezioni = TERMOLOG.Archivi.Antincendio.HelperAntincendio.SezioneDefault(attività)
        sezioni.SettaConnessione(TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ConnectionRelazione)
        TERMOLOG.Archivi.Antincendio.HelperAntincendio.AbilitaSezioni(attività, Antincendio.clPratica.Archivio.Pratica.CompilazioneSezione, sezioni)
        sezioni.WriteOnDB(Nothing)
        Antincendio.clPratica.Archivio.Sezioni.ReadFromDB()
    End Sub

    Private Shared Function Discendenti(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Discendenti(x)))
    End Function

End Class

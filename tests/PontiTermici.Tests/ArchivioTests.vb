Imports Xunit

Public Class ArchivioTests
    ' "Archivio": the program frmMain starts from its folder with "<db>" "<temp>" 0 0 0 opens 021's archive viewer on that
    ' database, its walls listed
    <Fact>
    Public Sub ArchivioOpensTheArchiveGiven()
        Dim archivio = IO.Path.Combine(IO.Directory.CreateDirectory(TERMOLOG.Strumenti.Programma.Folder_Archivi()).FullName, "archiviogenerale.sdf")
        If Not IO.File.Exists(archivio) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), archivio)
        Dim aperto As Termolog.frmView = Nothing
        Dim voci As String() = Nothing
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   For Each v In Application.OpenForms.OfType(Of Termolog.frmView)().ToList()
                                       aperto = v
                                       voci = CType(v.GetType().GetProperty("ListView1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                                       v.Close()
                                   Next
                               End Sub
            t.Start()
            Dim programma = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TERMOLOG.PontiTermiciArchivi.exe"))
            programma.EntryPoint.Invoke(Nothing, {New String() {archivio, IO.Path.GetTempPath(), "0", "0", "0"}})
        End Using
        Assert.Equal(archivio, aperto.nomeDB)
        Assert.Contains(voci, Function(v) v.StartsWith("Parete in mattoni pieni isolata"))
    End Sub
End Class

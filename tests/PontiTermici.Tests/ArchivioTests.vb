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
        ' read once the program's loop is idle, so past the window's Load (a timer ticks within its DoEvents too), and closed
        ' by a message of its own as a key or a click closes it: Mono's loop ends on the quit message that the close posts,
        ' which it drops when the window's destroy event is read first, as it can be when the close runs within a tick
        Dim pronto As EventHandler = Sub()
                                         Dim v = Application.OpenForms.OfType(Of Termolog.frmView)().FirstOrDefault()
                                         If v Is Nothing OrElse aperto IsNot Nothing Then Return
                                         aperto = v
                                         voci = CType(v.GetType().GetProperty("ListView1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                                         v.BeginInvoke(New MethodInvoker(AddressOf v.Close))
                                     End Sub
        AddHandler Application.Idle, pronto
        Try
            Dim programma = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TERMOLOG.PontiTermiciArchivi.exe"))
            programma.EntryPoint.Invoke(Nothing, {New String() {archivio, IO.Path.GetTempPath(), "0", "0", "0"}})
        Finally
            RemoveHandler Application.Idle, pronto
        End Try
        Assert.Equal(archivio, aperto.nomeDB)
        Assert.Contains(voci, Function(v) v.StartsWith("Parete in mattoni pieni isolata"))
    End Sub
End Class

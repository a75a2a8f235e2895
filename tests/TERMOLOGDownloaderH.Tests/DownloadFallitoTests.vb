Imports System.IO
Imports Xunit
Imports Servizio = ServiceAUServer.ServerServiceAU

' A download that fails is not recorded as done.
Public Class DownloadFallitoTests
    Private ReadOnly d As String = Path.Combine(Path.GetTempPath(), "dwh112_" & Guid.NewGuid().ToString("N"))

    Sub New()
        ' The update stand-in is the one DownloaderTests starts: a second listener cannot take its address.
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DownloaderTests).TypeHandle)
        Directory.CreateDirectory(d)
        Servizio.Cartella = d
        SyncLock Servizio.Protocolli
            Servizio.Azioni.Clear() : Servizio.Tempi.Clear()
        End SyncLock
    End Sub

    Private Shared Function Azioni() As String()
        SyncLock Servizio.Protocolli
            Return Servizio.Azioni.Select(Function(a) a.Substring(0, a.LastIndexOf(" "c))).ToArray()
        End SyncLock
    End Function

    ' Runs the downloader as the other parts start it, home in the temporary folder; stops it once the stand-in has the
    ' report fine (it then waits at a message box), or after 60 s.
    Private Sub Avvia(fine As String, ParamArray args As String())
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TERMOLOG.DownloaderH.exe")
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {exe}.Concat(args).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False}
        psi.EnvironmentVariables("HOME") = d
        Using p = Process.Start(psi)
            Dim s = Stopwatch.StartNew()
            While Not p.WaitForExit(200) AndAlso s.ElapsedMilliseconds < 60000 AndAlso Not Azioni().Contains(fine)
            End While
            If Not p.HasExited Then p.Kill()
        End Using
    End Sub

    ' The package is missing on the server (404; the download goes to a folder of its own, so that the stand-in does not
    ' serve the empty file the download starts with): the downloader still says it is not available, but sends no
    ' download timings and writes no installed marker, as nothing was downloaded.
    <Fact> Sub Download_fallito_senza_tempi_ne_segno_di_installato()
        Dim dest = Path.Combine(Directory.CreateDirectory(Path.Combine(d, "scaricati")).FullName, "manca.zip")
        Avvia("0 Z0 manca.zip", "http://127.0.0.1:8733/wsautoupdate/pacchetti/manca.zip", dest)
        Assert.Contains("0 Z0 manca.zip", Azioni())
        SyncLock Servizio.Protocolli
            Assert.Empty(Servizio.Tempi)
        End SyncLock
        Assert.Empty(Directory.GetFiles(d, "installatoDWH.txt", SearchOption.AllDirectories))
    End Sub
End Class

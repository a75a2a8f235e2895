Imports System.IO
Imports System.IO.Compression
Imports Xunit
Imports Servizio = ServiceAUServer.ServerServiceAU

' The update stand-in listens where the downloader's setting points and serves the packages of a temporary folder; the
' downloader runs as the other parts start it, in its own process on the same display, with that folder as home.
Public Class DownloaderTests
    Private Shared ReadOnly server As Net.HttpListener = Servizio.Avvia("http://127.0.0.1:8733/wsautoupdate/")
    Private ReadOnly d As String = Path.Combine(Path.GetTempPath(), "dwh_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dati(4999) As Byte

    Sub New()
        Directory.CreateDirectory(d)
        Servizio.Cartella = d
        Call New Random(1).NextBytes(dati)
        SyncLock Servizio.Protocolli
            Servizio.Azioni.Clear() : Servizio.Tempi.Clear()
        End SyncLock
    End Sub

    Private Function Pacchetto(nome As String, contenuto As Byte()) As String
        Dim zip = Path.Combine(d, nome)
        Using z = ZipFile.Open(zip, ZipArchiveMode.Create), s = z.CreateEntry("setup.exe").Open()
            s.Write(contenuto, 0, contenuto.Length)
        End Using
        Return zip
    End Function

    Private Shared Function Azioni() As String()
        SyncLock Servizio.Protocolli
            Return Servizio.Azioni.Select(Function(a) a.Substring(0, a.LastIndexOf(" "c))).ToArray()
        End SyncLock
    End Function

    ' Runs the downloader; stops it once the stand-in has the report fine (it then waits at a message box), or after 60 s.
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

    <Fact> Sub Scarica_il_pacchetto_e_lo_decomprime_nella_cartella()
        Pacchetto("TERMOLOG_setup.zip", dati)
        Dim dest = Path.Combine(Directory.CreateDirectory(Path.Combine(d, "scaricati")).FullName, "TERMOLOG_setup.zip")
        Avvia(Nothing, "http://127.0.0.1:8733/wsautoupdate/pacchetti/TERMOLOG_setup.zip", dest, "ZIP")
        Assert.Equal(dati, File.ReadAllBytes(Path.ChangeExtension(dest, ".exe")))
        Assert.Equal({"0 TERMOLOG_15|ZIP|SD|ED TERMOLOG_setup.zip", "0 UZ TERMOLOG_setup.zip", "0 SZ TERMOLOG_setup.zip"}, Azioni())
        Assert.Single(Servizio.Tempi)
    End Sub

    <Fact> Sub Installa_il_pacchetto_gia_scaricato()
        Avvia(Nothing, Pacchetto("agg.zip", dati))
        Assert.Equal(dati, File.ReadAllBytes(Path.Combine(d, "agg.exe")))
        Assert.Equal({"0 TERMOLOG_15|AUTOUPDATE|SD|ED agg.zip", "0 UZ agg.zip", "0 SZ agg.zip"}, Azioni())
        Assert.Empty(Servizio.Tempi)
    End Sub

    <Fact> Sub Pacchetto_assente_sul_server_non_disponibile()
        Avvia("0 Z0 manca.zip", "http://127.0.0.1:8733/wsautoupdate/pacchetti/manca.zip", Path.Combine(d, "manca.zip"))
        Assert.Contains("0 Z0 manca.zip", Azioni())
        Assert.False(File.Exists(Path.Combine(d, "manca.exe")))
    End Sub

    <Fact> Sub Pacchetto_sotto_1000_byte_non_installato()
        Pacchetto("piccolo.zip", {1, 2, 3})
        Avvia("0 ZK scaricato.zip", "http://127.0.0.1:8733/wsautoupdate/pacchetti/piccolo.zip", Path.Combine(d, "scaricato.zip"))
        Assert.Contains("0 ZK scaricato.zip", Azioni())
        Assert.False(File.Exists(Path.Combine(d, "scaricato.exe")))
    End Sub
End Class

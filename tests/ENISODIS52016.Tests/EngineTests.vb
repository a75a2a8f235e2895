Imports Xunit

Public Class EngineTests
    Private ReadOnly cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "ENISODIS52016_" & Guid.NewGuid.ToString("N"))

    ' Copies the shipped sample and runs EN_ISO_DIS_52016.exe as its callers do, under mono, without a display.
    Private Function Avvia(ParamArray args() As String) As String
        Dim sample = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "001_ENISODIS52016", "sample")
        My.Computer.FileSystem.CopyDirectory(sample, cartella)
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EN_ISO_DIS_52016.exe")
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {exe}.Concat(args).Select(Function(a) """" & a & """")))
        psi.UseShellExecute = False
        psi.EnvironmentVariables.Remove("DISPLAY")
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(120000))
        End Using
        Return IO.Path.Combine(cartella, "progetto", "MotoreOrario_ZR_Z1.xml")
    End Function

    <Fact>
    Public Sub CalcolaLaZonaEScriveIRisultati()
        Using tx As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0)), rx As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
            Dim portaRX = CType(rx.Client.LocalEndPoint, Net.IPEndPoint).Port
            rx.Close()
            Dim risultati = Avvia(IO.Path.Combine(cartella, "input.xml"), IO.Path.Combine(cartella, "progetto"), CType(tx.Client.LocalEndPoint, Net.IPEndPoint).Port.ToString, portaRX.ToString)
            Dim ore = XDocument.Load(risultati).Root.Element("output_t").Elements("o").ToList
            Assert.Equal(48, ore.Count)
            ' free-floating air temperature of the first hour: between the outdoor air (1 to 9 °C) and 20 °C
            Dim t1 = Val(ore(0).Attribute("t1").Value)
            Assert.InRange(t1, 1.0, 20.0)
        End Using
    End Sub

    <Fact>
    Public Sub ConMenoDiQuattroArgomentiNonCalcola()
        Assert.False(IO.File.Exists(Avvia(IO.Path.Combine(cartella, "input.xml"), IO.Path.Combine(cartella, "progetto"), "55054")))
    End Sub
End Class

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
            ' the zone's heating power holds the first hour's operative temperature at the 20 °C setpoint
            Dim t1 = Val(ore(0).Attribute("t1").Value)
            Assert.InRange(t1, 19.9, 20.1)
        End Using
    End Sub

    ' The heating need of the two days grows with the south wall's area by about U·ΔA·Σ(20 °C - outdoor air)
    ' (somewhat less: the wall's mass starts warm).
    <Fact>
    Public Sub IlFabbisognoCresceConLAreaDellaParete()
        Dim fabbisogno = Function(risultati As String) XDocument.Load(risultati).Root.Element("output_t").Elements("o").Sum(Function(o) Val(o.Attribute("f1").Value))
        Dim q30 = fabbisogno(Avvia(IO.Path.Combine(cartella, "input.xml"), IO.Path.Combine(cartella, "progetto"), "55094", "55095"))
        ' the same zone with the south wall twice as large
        Dim xml = XDocument.Load(IO.Path.Combine(cartella, "input.xml"))
        Dim sommaDeltaT = xml.Root.Element("climate").Elements("c").Sum(Function(c) 20 - Val(c.Attribute("t").Value))
        Dim parete = xml.Root.Element("structures").Elements("stru").First(Function(e) e.Attribute("n").Value = "Parete S")
        Dim u = Val(parete.Attribute("u").Value)
        parete.SetAttributeValue("A", "60")
        Dim copia = cartella & ".xml"
        IO.File.WriteAllText(copia, xml.Root.ToString(SaveOptions.DisableFormatting))
        IO.Directory.Delete(cartella, True)
        Dim q60 = fabbisogno(Avvia(copia, IO.Path.Combine(cartella, "progetto"), "55094", "55095"))
        Assert.True(q30 > 0)
        Assert.InRange(q60 - q30, 0.6 * u * 30 * sommaDeltaT, 1.05 * u * 30 * sommaDeltaT)
    End Sub

    <Fact>
    Public Sub ConMenoDiQuattroArgomentiNonCalcola()
        Assert.False(IO.File.Exists(Avvia(IO.Path.Combine(cartella, "input.xml"), IO.Path.Combine(cartella, "progetto"), "55054")))
    End Sub
End Class

Imports Xunit

' Wrong results of the hourly engine that a user sees.
Public Class UmiditaInternaTests
    Private ReadOnly cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "ENISODIS52016_84A_" & Guid.NewGuid.ToString("N"))

    ' The internal moisture source (kg/s) acts for the whole hour: with no ventilation the zone's
    ' humidity ratio grows each hour by Moisture·A_use / (rho_a·netVol).
    <Fact>
    Public Sub LUmiditaInternaSiAccumulaPerTuttaLOra()
        Dim sample = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "001_ENISODIS52016", "sample")
        My.Computer.FileSystem.CopyDirectory(sample, cartella)
        Dim xml = XDocument.Load(IO.Path.Combine(cartella, "input.xml"))
        For Each s In xml.Root.Element("schedule").Elements("s")
            s.SetAttributeValue("v", "0")
            s.SetAttributeValue("q", "0.001625")
        Next
        Dim input = IO.Path.Combine(cartella, "input84.xml")
        IO.File.WriteAllText(input, xml.Root.ToString(SaveOptions.DisableFormatting))
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EN_ISO_DIS_52016.exe")
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {exe, input, IO.Path.Combine(cartella, "progetto"), "55194", "55195"}.Select(Function(a) """" & a & """")))
        psi.UseShellExecute = False
        psi.EnvironmentVariables.Remove("DISPLAY")
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(120000))
        End Using
        Dim ore = XDocument.Load(IO.Path.Combine(cartella, "progetto", "MotoreOrario_ZR_Z1.xml")).Root.Element("output_t").Elements("o").ToList
        Dim g = xml.Root.Element("general")
        Dim atteso = 0.001625 * Val(g.Attribute("aus").Value) / (Val(g.Attribute("rho").Value) * Val(g.Attribute("netV").Value))
        Dim crescita = Val(ore(2).Attribute("x8").Value) - Val(ore(1).Attribute("x8").Value)
        Assert.InRange(crescita, 0.99 * atteso, 1.01 * atteso)
    End Sub
End Class

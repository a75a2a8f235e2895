Imports Xunit

' Wrong results of the hourly engine that a user sees.
Public Class ClimaCsvTests
    Private ReadOnly cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "ENISODIS52016_84AC_" & Guid.NewGuid.ToString("N"))

    ' The example CSV of a climate that starts on 1 January holds January: only a leading
    ' December is left out.
    <Fact>
    Public Sub LEsempioCSVComprendeGennaio()
        Dim clima = Enumerable.Range(0, 48).Select(Function(i) New Global.EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .year = 2015, .month = 1, .monthday = 1 + i \ 24, .hour = 1 + i Mod 24, .tetae_air = 5, .vw = 2, .H = 4, .I_sol_H = 0}).ToArray()
        IO.Directory.CreateDirectory(cartella)
        Dim csv = IO.Path.Combine(cartella, "esempio.csv")
        Global.EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate.GeneraEsempioCSV(csv, clima, 0)
        Dim righe = IO.File.ReadAllLines(csv).Where(Function(r) r <> "").ToList
        ' header plus one row per hour
        Assert.Equal(49, righe.Count)
        Assert.StartsWith("2015;1;1;1;", righe(1))
    End Sub

    ' The annual irradiance totals count the year only, not the 336 warm-up hours put before it.
    <Fact>
    Public Sub ITotaliAnnuiNonContanoLeOreDiAvviamento()
        Dim m As New Global.EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016(True)
        m.climate = Enumerable.Range(0, 336 + 48).Select(Function(h) New Global.EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate With {
            .I_sol_H = If(h < 336, 500, 10)}).ToArray()
        m.ValoriAnnuali()
        Assert.Equal(480.0, m.AnnualeClimate.I_sol_H)
    End Sub
End Class

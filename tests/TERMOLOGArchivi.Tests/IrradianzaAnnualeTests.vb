Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Xunit

' The hourly engine's annual irradiance totals shown in the reports.
Public Class IrradianzaAnnualeTests

    ' An import puts 336 warm-up hours before the year; the annual totals count the year only.
    <Fact> Sub I_totali_annui_non_contano_le_ore_di_avviamento()
        Dim m As New clEN_ISO_DIS_52016()
        m.climate = Enumerable.Range(0, 336 + 48).Select(Function(h) New clEN_ISO_DIS_52016_Climate With {.I_sol_H = If(h < 336, 500, 10), .I_sol_S = If(h < 336, 500, 20)}).ToArray()
        m.ValoriAnnuali()
        Assert.Equal(480.0, m.AnnualeClimate.I_sol_H)
        Assert.Equal(960.0, m.AnnualeClimate.I_sol_S)
    End Sub
End Class

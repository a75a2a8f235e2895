Imports System.Reflection
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' The plant details read back from the CENED results.
Public Class RisultatiCenedImpiantiTests

    <Fact>
    Public Sub CENED_GasDellAcquaCaldaInUnMeseSenzaRiscaldamentoEntraNeiTotali()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "i88b_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Try
            Dim dettagli As New Termolog.clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False, False, "", Nothing, Nothing, d)
            dettagli.UnitaCalcoloH_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
            dettagli.UnitaCalcoloW_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio

            ' A gas boiler for heating and hot water: in July it heats no rooms and gives 100 kWh of hot water.
            Dim mesi = Enumerable.Range(0, 12).Select(Function(m) New Termolog.CENED_2_0.risultatiCentraleTermicaMensiliType With {.e_h_del_gas_naturale = If(m < 4 OrElse m > 9, 500, 0), .e_w_del_gas_naturale = 100}).ToArray
            Dim centrale As New Termolog.CENED_2_0.risultatiCentraleTermicaType With {.risultatiMensili = mesi}
            Dim calcolo As New Termolog.CENED_2_0.calcolo With {.valoriIntermedi = New Termolog.CENED_2_0.valoriIntermedi With {.risultatiImpianto = New Termolog.CENED_2_0.risultatiImpiantoType With {.centraliTermiche = {centrale}}}}
            Dim ui As New UnitàImmobiliare

            GetType(Termolog.clSalvataggio_DettagliImpianto_2013).GetMethod("CaricaDaXML_CentraleTermica", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dettagli, New Object() {ui, calcolo})

            ' 100 kWh = 360 MJ, in the unit and in the centralised totals alike
            Assert.Equal(360.0, ui.out_UnitaCalcoloW_2013.Qdel_i_GAS_NATURALE(6), 3)
            Assert.Equal(360.0, dettagli.UnitaCalcoloW_CENTRALIZZATA.Qdel_i_GAS_NATURALE(6), 3)
            Assert.Equal(1800.0, ui.out_UnitaCalcoloH_2013.Qdel_i_GAS_NATURALE(0), 3)
        Finally
            IO.Directory.Delete(d, True)
        End Try
    End Sub

End Class

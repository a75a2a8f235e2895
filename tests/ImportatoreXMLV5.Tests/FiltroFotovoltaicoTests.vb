Imports System.IO
Imports ImportatoreXMLV5
Imports Xunit

Public Class FiltroFotovoltaicoTests

    ' An all-zero date, the value the filter replaces, becomes the earliest date DateTime holds.
    <Fact> Sub Filtro_sostituisce_la_data_tutta_zeri()
        Dim f = Path.GetTempFileName()
        File.WriteAllText(f, "<dataTitoloAbilitativo>0000-00-00</dataTitoloAbilitativo>")
        Dim copia = importaEstesoV5.generaXMLFiltrato(f, Path.GetTempPath())
        Assert.Equal("<dataTitoloAbilitativo>0001-01-01</dataTitoloAbilitativo>", File.ReadAllText(copia))
    End Sub

    ' A photovoltaic field without panels is written out with an area of zero.
    <Fact> Sub Fotovoltaico_senza_pannelli_si_serializza()
        Dim testo = Newtonsoft.Json.JsonConvert.SerializeObject(New fotovoltaico)
        Assert.Contains("""superficie"":0.0", testo)
    End Sub
End Class

Imports System.IO
Imports ImportatoreXMLV5
Imports Xunit

Public Class ImportatoreTests
    <Fact> Sub Importa_XML_APE_V5_e_ne_estrae_materiali_e_certificatore()
        Dim imp As New importaEstesoV5
        Dim copia = importaEstesoV5.generaXMLFiltrato(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ape_v5_esempio.xml"), Path.GetTempPath())
        Assert.True(imp.importa(copia))
        Dim m = imp.estraiMateriali().Single()
        Assert.Equal("Laterizio", m.nome)
        Assert.Equal(250.0, m.spessore, 6)
        Assert.Equal(0.84, m.caloreSpecifico, 6)
        Assert.Equal("Parete esterna", imp.estraiOpache().Single().nome)
        Assert.Equal("Rossi", imp.estraiCertificatore().cognome)
    End Sub

    <Fact> Sub Importa_rifiuta_un_file_che_non_e_XML()
        Dim f = Path.GetTempFileName()
        File.WriteAllText(f, "non xml")
        Assert.False(New importaEstesoV5().importa(f))
    End Sub
End Class

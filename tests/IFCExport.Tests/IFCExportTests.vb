Imports System.IO
Imports IFC_Export
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class IFCExportTests
    <Fact> Sub Scrive_in_IFC_un_edificio_con_una_parete()
        Dim edi As New Edificio()
        Dim liv As New Livello() With {.Nome = "Piano terra", .hNetta = 2.7F}
        Dim muro As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE) With {.Nome = "Muro nord", .Spessore = 0.3F, .DimensioniAuto = True}
        muro.Grafica.Punti = New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0)}
        liv.Strutture.Add(muro)
        edi.Livelli.Add(liv)
        Dim ifc As New cl_creaIFC("Progetto", "Casa", Nothing, edi, Path.GetTempPath(), "", 0, 0)
        Dim f = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ifc")
        ifc.FileName = f
        ifc.creaIFC(edi, True)
        Dim testo = File.ReadAllText(f)
        Assert.StartsWith("ISO-10303-21;", testo)
        Assert.Contains("IFCBUILDINGSTOREY(", testo)
        Assert.Contains("'Piano terra'", testo)
        Assert.Contains("IFCWALL(", testo)
        Assert.Contains("Muro nord'", testo)
        Assert.Contains("IFCEXTRUDEDAREASOLID(", testo)
    End Sub
End Class

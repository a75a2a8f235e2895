Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' A structure on the ground saved to XML and read back keeps what is written after Ube: Ubi, U
' before the works, the intervention flag, the lock and the bonus cost.
Public Class PavimentoXmlTests

    <Fact> Sub Pavimento_riletto_tiene_Ubi_Uprima_intervento_blocco_e_costo()
        Dim p As New Pavimento With {.Ube = 0.4, .Ubi = 0.3, .Uprima = 0.5, .StrutturaOggettoIntervento = True,
                                     .Automatico = True, .CostoMiTE = 120}
        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            p.WriteXml(w)
        End Using

        Dim letto As New Pavimento
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using

        Assert.Equal(0.4, letto.Ube, 3)
        Assert.Equal(0.3, letto.Ubi, 3)
        Assert.Equal(0.5, letto.Uprima, 3)
        Assert.True(letto.StrutturaOggettoIntervento)
        Assert.True(letto.Automatico)
        Assert.Equal(120.0F, letto.CostoMiTE)
    End Sub

End Class

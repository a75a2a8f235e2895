Imports System.IO
Imports System.Xml
Imports Xunit

' The winter results read back every solar entry under its own orientation key.
Public Class RisultatiInvernaliSolariTests

    <Fact> Sub Risultati_inverno_riletti_con_tutte_le_esposizioni()
        Dim scritto As New Termolog.clOUTPUT_INV
        For Each chiave In {"90,00*0,00", "90,00*180,00"}
            Dim sole As New TERMOLOG.Archivi.Solare.clSole(0)
            sole.H_GG_SenzaOstruzioni(0) = If(chiave.EndsWith("180,00"), 7.0, 3.0)
            scritto.dct_Sole_per_beta_gamma.Add(chiave, sole)
        Next
        Dim sb As New Text.StringBuilder
        Using w = XmlWriter.Create(sb)
            scritto.WriteXml(w)
        End Using

        Dim letto As New Termolog.clOUTPUT_INV
        Using r = XmlReader.Create(New StringReader(sb.ToString))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using

        Assert.Equal(2, letto.dct_Sole_per_beta_gamma.Count)
        Assert.Equal(7.0, letto.dct_Sole_per_beta_gamma("90,00*180,00").H_GG_SenzaOstruzioni(0))
    End Sub

End Class

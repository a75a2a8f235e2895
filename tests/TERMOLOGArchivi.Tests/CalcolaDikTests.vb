Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Xunit

' With no resistance passed, CalcolaDik takes the element's layer resistance as 1/U less the two surface
' resistances (U 0,5 with the default coefficients: 2 - 1/8 - 1/23 ≈ 1,8315), not the whole 1/U.
Public Class CalcolaDikTests

    <Fact> Sub CalcolaDik_senza_Rc_toglie_le_resistenze_superficiali()
        Dim s As New clEN_ISO_DIS_52016_Structure With {.Ueli_inp = 0.5}
        s.CalcolaDik(2, 0)

        Assert.Equal(2 - 1 / 8.0 - 1 / 23.0, s.Rc_eli, 6)
        Assert.Equal(6 / s.Rc_eli, s.hpli_1_eli, 6)
    End Sub

    ' The shaded solar transmittance (0,35) that automatic shading returns must survive a save and reload.
    <Fact> Sub Trasmittanza_schermata_scritta_e_riletta()
        Dim s As New clEN_ISO_DIS_52016_Structure With {.Name = "F1", .tsol_eli_schermato = 0.35, .tsol_eli_nonschermato = 0.6}
        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            s.WriteXml(w)
        End Using

        Dim letta As New clEN_ISO_DIS_52016_Structure
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letta.ReadXml(r)
        End Using

        Assert.Equal(0.35, letta.tsol_eli_schermato, 6)
        Assert.Equal(0.6, letta.tsol_eli_nonschermato, 6)
    End Sub

End Class

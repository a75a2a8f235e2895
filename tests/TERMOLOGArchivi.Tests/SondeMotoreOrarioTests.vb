Imports System.IO
Imports Xunit

' The hourly engine's saved probes, as 021 loads them back to show them.
Public Class SondeMotoreOrarioTests

    <Fact> Sub Le_sonde_salvate_si_rileggono_ognuna_con_i_suoi_valori()
        Dim sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "001_ENISODIS52016", "sample", "input.xml")
        Dim xml = XDocument.Load(sample)
        xml.Root.Element("sonde").ReplaceWith(XElement.Parse("<sonde n=""1""><snd n=""2"" k=""7""><s a=""1.5"" t1=""20"" /><s a=""2.5"" t1=""21"" /></snd></sonde>"))
        Dim m As New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016()
        Using r As New Xml.XmlTextReader(New StringReader(xml.Root.ToString(SaveOptions.DisableFormatting)))
            m.ReadXml(r)
        End Using
        Assert.Equal(2, m.Sonde(7).Count)
        Assert.Equal(1.5, m.Sonde(7)(0).asoleli)
        Assert.Equal(20.0, m.Sonde(7)(0).Teta_nodoEst)
        Assert.Equal(2.5, m.Sonde(7)(1).asoleli)
        Assert.Equal(21.0, m.Sonde(7)(1).Teta_nodoEst)
    End Sub
End Class

Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' A sunspace result saved with all values zero, an envelope result cleared for
' a new calculation, a room with no window area beside a sunspace, and a zone's branches saved
' where the project folder has no "input" subfolder yet.
Public Class SerraRisultatiInvolucroTests

    ' A sunspace result with nothing to save is read back without taking the zone's closing tag.
    <Fact> Sub Serra_senza_valori_riletta_lascia_la_chiusura_della_zona()
        Dim testo As New StringWriter
        Using w As New XmlTextWriter(testo)
            w.WriteStartElement("ZoneNON_e_SerreSolari")
            w.WriteStartElement("ZoneNON_e_SerraSolare")
            Call New clZNR_Serra_OUTPUT_INV().WriteXml(w)
            w.WriteEndElement()
            w.WriteElementString("Altro", "1")
            w.WriteEndElement()
        End Using
        Using r As New XmlTextReader(New StringReader(testo.ToString))
            r.ReadStartElement("ZoneNON_e_SerreSolari")
            r.ReadStartElement("ZoneNON_e_SerraSolare")
            Call New clZNR_Serra_OUTPUT_INV().ReadXml(r)
            Assert.Equal(XmlNodeType.EndElement, r.NodeType)
            Assert.Equal("ZoneNON_e_SerraSolare", r.Name)
        End Using
    End Sub

    ' Clearing an envelope result for a new calculation clears the HT figures and the cooling
    ' limits too, so no value of the earlier run survives.
    <Fact> Sub Azzero_toglie_anche_i_valori_HT_del_calcolo_prima()
        Dim o As New clZR_OUTPUT_INV
        o.Hg_HT = 12.5
        o.Hu_Risc_2013_HT = 3
        o.Ha_risc_HT(4) = 7
        o.Htr_risc_HT(4) = 9
        o.UnoSu_gammaC_limite(6) = 0.5
        o.Azzero()
        Assert.Equal(0.0, o.Hg_HT)
        Assert.Equal(0.0, o.Hu_Risc_2013_HT)
        Assert.Equal(0.0F, o.Ha_risc_HT(4))
        Assert.Equal(0.0F, o.Htr_risc_HT(4))
        Assert.Equal(0.0F, o.UnoSu_gammaC_limite(6))
    End Sub

    ' A room with no window area beside a sunspace: the direct flow takes the whole reference
    ' flow and the sunspace flow none, and no flow comes out infinite or NaN.
    <Fact> Sub Locale_senza_finestre_con_serra_ha_portate_finite()
        Dim d = Path.Combine(Path.GetTempPath(), "i104c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(d, "input"))
        Dim zona As New clZonaRiscaldata_11300(Nothing, d)
        Dim loc As New clLocale_11300(Nothing, d) With {.Descrizione = "Soggiorno", .A_Finestre = 0}
        Dim serv = loc.collVentilazione_Servizi(0)
        serv.boolHoPortataDiretta = True
        serv.boolHoPortateIndirette = True
        serv.collPortateIndirette.Add(New clLocale_Ventilazione_PortataIndiretta With {.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA, .Aw = 2})
        zona.collLocali.Add(loc)
        zona.Ventilazione_CalcoloCompleto_2013(Nothing, False, False, False)
        Assert.Equal(1.0, serv.PortataDiretta.outVENT.Cind)
        Assert.Equal(0.0, serv.collPortateIndirette(0).outVENT.Cind)
        Assert.False(Double.IsNaN(serv.PortataDiretta.outVENT.qvekmn_riferimento))
        Assert.False(Double.IsNaN(serv.collPortateIndirette(0).outVENT.qvekmn_riferimento))
    End Sub

    ' A zone's branches saved in a project folder that has no "input" subfolder yet, as after
    ' reopening a project saved before any zone file was written, are there when read back.
    <Fact> Sub Ramificazioni_salvate_senza_cartella_input_si_rileggono()
        Dim d = Path.Combine(Path.GetTempPath(), "i104c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim zona As New clZonaRiscaldata_11300(Nothing, d) With {.Id = 4}
        zona.InizializzaRamificazioni(Nothing, "", "", "")
        zona.Ramificazioni_H.Add(New cl_Ramificazione_H("SIA") With {.Nome = "Radiatori", .boolAttiva_2013 = True})
        zona.Salva_Ramificazioni_2013()
        Dim riletta As New clZonaRiscaldata_11300(Nothing, d) With {.Id = 4}
        riletta.Recupera_Ramificazioni_2013()
        Assert.Equal("Radiatori", Assert.Single(riletta.Ramificazioni_H).Nome)
    End Sub

End Class

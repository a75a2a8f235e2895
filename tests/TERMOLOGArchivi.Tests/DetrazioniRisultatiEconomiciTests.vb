Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Xunit

' Tax-bonus input saved and read back, economic results copied, plants of a
' generator replacement applied and removed.
Public Class DetrazioniRisultatiEconomiciTests

    Private Shared Function Centrale(guid As String, stato As String) As cl_CentraleTermica
        Return New cl_CentraleTermica With {.GUID = guid, .Stato = stato}
    End Function

    <Fact> Sub Dati_detrazioni_riletti_tengono_nuova_costruzione_facciata_e_terreno_comune()
        Dim dati As New Input_ValutazioneDetrazioni With {.NuovaCostruzione = True, .SuperficieFacciata = 12.5F, .CostiFacciata = 1500.5F}
        dati.SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO) = 30
        dati.CostiPerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO).CostoMiTE = 4000
        Dim sw As New StringWriter()
        Using w As New Xml.XmlTextWriter(sw)
            w.WriteStartElement("DatiInput")
            dati.WriteXml(w)
            w.WriteEndElement()
        End Using
        Dim letti As New Input_ValutazioneDetrazioni
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            r.MoveToContent()
            letti.ReadXml(r)
        End Using
        Assert.True(letti.NuovaCostruzione)
        Assert.Equal(12.5F, letti.SuperficieFacciata)
        Assert.Equal(1500.5F, letti.CostiFacciata)
        Assert.Equal(30.0F, letti.SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO))
        Assert.Equal(4000.0F, letti.CostoOpacheComuni)
    End Sub

    <Fact> Sub Ritorno_oltre_l_ultimo_anno_non_raggiunto()
        Dim o As New Output_ValutazioneEconomica
        o.SettaPeriodo(3)
        o.TRatt = 4
        Assert.False(o.TempoRitornoRaggiunto)
    End Sub

    <Fact> Sub Copia_dei_risultati_senza_matrici_dei_costi_tiene_i_flussi()
        Dim o As New Output_ValutazioneEconomica
        o.SettaPeriodo(2)
        o.FlussiCumulato(2) = 150
        o.CostiAnnuali(1) = 80
        Dim c = CType(o.Clone(), Output_ValutazioneEconomica)
        Assert.Equal(150.0, c.FlussiCumulato(2))
        Assert.Equal(80.0, c.CostiAnnuali(1))
    End Sub

    <Fact> Sub Generatore_nuovo_prima_del_sostituito_spegne_il_sostituito()
        Dim e As New Edificio.Edificio(True)
        e.CentraliTermiche.Clear()
        e.CentraliTermiche.Add(Centrale("nuova", "G1"))
        e.CentraliTermiche.Add(New cl_CentraleTermica With {.GUID = "vecchia", .Stato = "STATODIFATTO", .GUID_SI_H = "SIH"})
        Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(e, "vecchia", "nuova", "G1", "I1")
        Assert.Equal("", e.CentraliTermiche(1).Stato)
        Assert.Equal("STATODIFATTO", e.CentraliTermiche(0).Stato)
        Assert.Equal("SIH", e.CentraliTermiche(0).GUID_SI_H)
    End Sub

    <Fact> Sub Rimossa_la_centrale_ibrida_resta_quella_che_la_segue()
        Dim e As New Edificio.Edificio(True)
        e.CentraliTermiche.Clear()
        e.CentraliTermiche.Add(Centrale("condensatrice", "G1"))
        e.CentraliTermiche.Add(New cl_CentraleTermica With {.GUID = "ibrida", .Stato = "G1", .Ibrida = True, .GuidIbrida = "condensatrice"})
        e.CentraliTermiche.Add(Centrale("altra", "STATODIFATTO"))
        Dim d = Path.Combine(Path.GetTempPath(), "i102c_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(d, New Sostituzione With {.GUIDCentraleNuova = "ibrida", .StatoGeneratori = "G1", .StatoImpianto = "I1"}, e)
        Assert.Equal({"altra"}, e.CentraliTermiche.Select(Function(c) c.GUID).ToArray())
    End Sub

End Class

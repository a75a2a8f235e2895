Imports System.IO
Imports System.Text
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' What a heat-loss element, a room and their results keep across a save and a
' reload.
Public Class DispersioniLocaliSalvataggioTests

    ' Writes an object as the last child of "w", with an element after "w", as the result files
    ' hold a room's or a heat loss's blocks.
    Private Shared Function Scrivi(scrittura As Action(Of XmlWriter)) As String
        Dim sb As New StringBuilder
        Using w = XmlWriter.Create(sb, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            w.WriteStartElement("r")
            w.WriteStartElement("w")
            scrittura(w)
            w.WriteEndElement()
            w.WriteElementString("dopo", "1")
            w.WriteEndElement()
        End Using
        Return sb.ToString()
    End Function

    ' A reader standing on the first child of "w", as the callers hand it on.
    Private Shared Function Leggi(xml As String) As XmlReader
        Dim r As New XmlTextReader(New StringReader(xml))
        r.MoveToContent()
        r.ReadStartElement("r")
        r.ReadStartElement("w")
        Return r
    End Function

    ' A wall's barycentre, direction and exposure factor come back as they were saved.
    <Fact> Sub Dispersione_riletta_conserva_baricentro_direzione_ed_esposizione()
        Dim d As New clDispersione_11300 With {.Codice = "M1", .e = 0.9, .xBari = 1.5F, .yBari = 2.5F, .zBari = 3, .Vx = 0.6F, .Vy = -0.8F}
        Dim c As New clDispersione_11300
        c.ReadXml(Leggi(Scrivi(Sub(w) d.WriteXml(w))))
        Assert.Equal(0.9, c.e, 3)
        Assert.Equal({1.5F, 2.5F, 3.0F, 0.6F, -0.8F}, {c.xBari, c.yBari, c.zBari, c.Vx, c.Vy})
    End Sub

    ' A thermal bridge's 15% surcharge on a wall comes back as 15% from the project database.
    <Fact> Sub Maggiorazione_per_ponti_termici_riletta_dal_database()
        Dim d = Path.Combine(Path.GetTempPath(), "i104b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)
        Dim muro As New clDispersione_11300 With {.IDZona = 1, .IDLocale = 1, .Codice = "M1", .nome = "Muro", .Verso = "Esterno",
            .tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, .AreaLorda = 20, .AreaNetta = 20, .U = 0.4F,
            .PercMaggiorazionePT = 15, .indexMaggPonteTermico11300 = 2}
        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel), cmd = cnn.CreateCommand()
            muro.WriteOnDB(cnn, False)
            cmd.CommandText = "SELECT * FROM Dispersioni"
            Dim letto As New clDispersione_11300
            Using rs = cmd.ExecuteReader()
                Assert.True(rs.Read())
                letto.RecuperaDati_DispersioniDiLocale(cnn, rs)
            End Using
            Assert.Equal(15.0F, letto.PercMaggiorazionePT)
            Assert.Equal(2, letto.indexMaggPonteTermico11300)
        End Using
    End Sub

    ' A shading factor, an occupancy coefficient and a ventilation intermittence set to 0 stay 0,
    ' instead of coming back as their default of 1.
    <Fact> Sub Coefficienti_posti_a_zero_restano_a_zero()
        Dim inv As New clDispersione_OUTPUT_INV With {.Fhor_d = 0, .Fshob_d = 0}
        Dim inv2 As New clDispersione_OUTPUT_INV
        inv2.ReadXml(Leggi(Scrivi(Sub(w) inv.WriteXml(w))))
        Assert.Equal({0.0F, 1.0F, 0.0F}, {inv2.Fhor_d, inv2.Fov_d, inv2.Fshob_d})

        Dim estivo As New clLocale_OUTPUT_PRO_C With {.coeff_occ_Contemporaneita = 0}
        Dim estivo2 As New clLocale_OUTPUT_PRO_C
        estivo2.ReadXml(Leggi(Scrivi(Sub(w) estivo.WriteXml(w))))
        Assert.Equal(0.0, estivo2.coeff_occ_Contemporaneita)
        Assert.Equal(1.0, estivo2.coeff_occ_OccupazioneBreve)

        Dim portata As New clLocale_OUTPUT_INV_Ventilazione_Portata With {.Cind = 0, .qvekmn_riferimento = 0.5}
        Dim portata2 As New clLocale_OUTPUT_INV_Ventilazione_Portata
        portata2.ReadXml(Leggi(Scrivi(Sub(w) portata.WriteXml(w))))
        Assert.Equal(0.0, portata2.Cind)
    End Sub

    ' A room's "regular use" and automatic free-floating flags come back as saved.
    <Fact> Sub Locale_riletto_conserva_uso_regolare_e_calcolo_automatico()
        Dim cartella = Path.GetTempPath()
        Dim locale As New clLocale_11300(Nothing, cartella) With {.Descrizione = "Soggiorno", .UsoRegolare = True}
        locale.inEN_ISO_DIS_52016.CalcoloAutomatico = True
        Dim letto As New clLocale_11300(Nothing, cartella)
        letto.inEN_ISO_DIS_52016.CalcoloAutomatico = False
        letto.ReadXml(Leggi(Scrivi(Sub(w) locale.WriteXml(w))))
        Assert.Equal("Soggiorno", letto.Descrizione)
        Assert.True(letto.UsoRegolare)
        Assert.True(letto.inEN_ISO_DIS_52016.CalcoloAutomatico)
    End Sub

    ' Reads one block with the given reader and checks that the end tag of "w" is still there.
    Private Shared Sub LasciaLaChiusura(xml As String, lettura As Action(Of XmlReader))
        Dim r = Leggi(xml)
        lettura(r)
        Assert.True(r.NodeType = XmlNodeType.EndElement AndAlso r.Name = "w", xml)
    End Sub

    ' Results that are all zero are saved as empty elements. Reading one as the last block of its
    ' parent leaves the reader on the parent's end tag, for the caller to close.
    <Fact> Sub Risultati_tutti_a_zero_lasciano_al_chiamante_la_chiusura()
        LasciaLaChiusura(Scrivi(Sub(w) Call New clDispersione_OUTPUT_PRO_H().WriteXml(w)), Sub(r) Call New clDispersione_OUTPUT_PRO_H().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clLocale_OUTPUT_PRO_H().WriteXml(w)), Sub(r) Call New clLocale_OUTPUT_PRO_H().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clLocale_OUTPUT_INV_Ventilazione_PortataDiretta().WriteXml(w)), Sub(r) Call New clLocale_OUTPUT_INV_Ventilazione_PortataDiretta().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clLocale_OUTPUT_INV_Ventilazione_PortataIndiretta().WriteXml(w)), Sub(r) Call New clLocale_OUTPUT_INV_Ventilazione_PortataIndiretta().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clLocale_OUTPUT_INV_Ventilazione_Servizio().WriteXml(w)), Sub(r) Call New clLocale_OUTPUT_INV_Ventilazione_Servizio().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clEdConf_OUTPUT_INV().WriteXml(w)), Sub(r) Call New clEdConf_OUTPUT_INV().ReadXml(r))
        LasciaLaChiusura(Scrivi(Sub(w) Call New clZNR_Serra_OUTPUT_PRO_H().WriteXml(w)), Sub(r) Call New clZNR_Serra_OUTPUT_PRO_H().ReadXml(r))
        ' Files saved before Cind was always written can hold an empty clip block.
        LasciaLaChiusura("<r><w><clip /></w><dopo>1</dopo></r>", Sub(r) Call New clLocale_OUTPUT_INV_Ventilazione_Portata().ReadXml(r))
    End Sub

    ' A summer result with day 1 hour 11 at zero and day 11 hour 1 set comes back with each hour
    ' in its own cell. A file in the older naming, without separator, still loads.
    <Fact> Sub Risultato_estivo_riletto_tiene_distinti_giorno_e_ora()
        Dim d As New clDispersione_OUTPUT_PRO_C
        d.Fi_Tr(11, 1) = 5
        Dim c As New clDispersione_OUTPUT_PRO_C
        c.ReadXml(Leggi(Scrivi(Sub(w) d.WriteXml(w))))
        Assert.Equal({0F, 5F}, {c.Fi_Tr(1, 11), c.Fi_Tr(11, 1)})
        Dim vecchio As New clDispersione_OUTPUT_PRO_C
        vecchio.ReadXml(Leggi("<r><w><c><c25> 3</c25></c></w></r>"))
        Assert.Equal(3F, vecchio.Fi_Tr(2, 5))
    End Sub

    ' A room's summer result with day 1 hour 11 at zero and day 11 hour 1 set comes back with
    ' each hour in its own cell.
    <Fact> Sub Risultato_estivo_del_locale_riletto_tiene_distinti_giorno_e_ora()
        Dim l As New clLocale_OUTPUT_PRO_C
        l.Fi_Tr(11, 1) = 5
        Dim c As New clLocale_OUTPUT_PRO_C
        c.ReadXml(Leggi(Scrivi(Sub(w) l.WriteXml(w))))
        Assert.Equal({0F, 5F}, {c.Fi_Tr(1, 11), c.Fi_Tr(11, 1)})
    End Sub

    ' An all-zero summer result saved by older versions as an empty element leaves the parent's
    ' end tag to the caller.
    <Fact> Sub Risultato_estivo_vuoto_dei_vecchi_file_lascia_al_chiamante_la_chiusura()
        LasciaLaChiusura("<r><w><c /></w><dopo>1</dopo></r>", Sub(r) Call New clDispersione_OUTPUT_PRO_C().ReadXml(r))
    End Sub

    ' Whether the zone loses heat toward a bordering building comes back as saved.
    <Fact> Sub Edificio_confinante_riletto_conserva_la_dispersione_verso_di_esso()
        Dim d As New clZR_OUTPUT_INV_PerOgni_EdificioConfinante(3, "Vicino") With {.DisperdoVersoQuestoEdificioConfinante = True, .Htia = 2.5}
        Dim c As New clZR_OUTPUT_INV_PerOgni_EdificioConfinante
        c.ReadXml(Leggi(Scrivi(Sub(w) d.WriteXml(w))))
        Assert.True(c.DisperdoVersoQuestoEdificioConfinante)
        Assert.Equal(2.5, c.Htia)
    End Sub

End Class

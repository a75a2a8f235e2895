Imports System.IO
Imports System.Xml.Serialization
Imports Termolog
Imports Xunit

Public Class CertTests

    Private Shared Function Scrivi(Of T)(o As T) As String
        Using sw As New StringWriter
            Call New XmlSerializer(GetType(T)).Serialize(sw, o)
            Return sw.ToString
        End Using
    End Function

    Private Shared Function Leggi(Of T)(xml As String) As T
        Using sr As New StringReader(xml)
            Return CType(New XmlSerializer(GetType(T)).Deserialize(sr), T)
        End Using
    End Function

    ' National APE (v12): the global performance section is written with the energy class by name
    ' and the EPgl,nren index, and reads back the same.
    <Fact>
    Public Sub APEv12_PrestazioneGlobaleScrittaERiletta()
        Dim p As New APEV12.typePrestazioneGlobale With {
            .prestazioneEnergeticaFabbricato = New APEV12.typePrestazioneGlobalePrestazioneEnergeticaFabbricato With {.inverno = 2, .estate = 1},
            .prestazioneEnergeticaGlobale = New APEV12.typePrestazioneGlobalePrestazioneEnergeticaGlobale With {
                .classificazione = New APEV12.typeClasseEnergetica With {.classeEnergetica = APEV12.typeClasseEnergeticaClasseEnergetica.B, .epglnren = 85.4D}},
            .riferimenti = New APEV12.typePrestazioneGlobaleRiferimenti With {
                .classificazioneNuovi = New APEV12.typeClasseEnergetica With {.classeEnergetica = APEV12.typeClasseEnergeticaClasseEnergetica.A4, .epglnren = 30D}}}
        Dim xml = Scrivi(p)
        Assert.Contains("<classeEnergetica>B</classeEnergetica>", xml)
        Assert.Contains("<epglnren>85.4</epglnren>", xml)
        Dim r = Leggi(Of APEV12.typePrestazioneGlobale)(xml)
        Assert.Equal(APEV12.typeClasseEnergeticaClasseEnergetica.B, r.prestazioneEnergeticaGlobale.classificazione.classeEnergetica)
        Assert.Equal(APEV12.typeClasseEnergeticaClasseEnergetica.A4, r.riferimenti.classificazioneNuovi.classeEnergetica)
        Assert.Equal(CByte(2), r.prestazioneEnergeticaFabbricato.inverno)
    End Sub

    ' National APE (v12) cadastral record: the sub-unit ranges go out as subDA/subA pairs, at most four.
    <Fact>
    Public Sub APEv12_SubalterniAlPiuQuattroCoppie()
        Dim c As New APEV12.typeDatiCatastali With {.foglio = "12", .particella = "345",
            .subalterni = New APEV12.typeDatiCatastaliSubalterni With {
                .subDA = {"1", "3", "5", "7", "9"}, .subA = {"2", "4", "6", "8", "10"}}}
        Dim xml = Scrivi(c)
        Dim doc = XDocument.Parse(xml)
        Dim nomi = doc.Root.Element("subalterni").Elements().Select(Function(e) e.Name.LocalName & "=" & e.Value).ToArray()
        Assert.Equal({"subDA=1", "subA=2", "subDA=3", "subA=4", "subDA=5", "subA=6", "subDA=7", "subA=8"}, nomi)
    End Sub

    ' SACE (Emilia-Romagna): the whole certificate document builds its serializer over all the schema
    ' classes and the energy class code goes out and back in the SaCe namespace.
    <Fact>
    Public Sub SACE_CertificatoScrittoERiletto()
        Dim c As New SACE2016.Cert2016 With {
            .Certificato = New SACE2016.Cert2016Certificato With {.CodiceCertificato = "X-1", .IDClasseEnergetica = 5, .IDClasseEnergeticaSpecified = True},
            .datiCalcolo = New SACE2016.Cert2016DatiCalcolo}
        Dim xml = Scrivi(c)
        Assert.Contains("http://simatica.it/SaCe", xml)
        Dim r = Leggi(Of SACE2016.Cert2016)(xml)
        Assert.Equal("X-1", r.Certificato.CodiceCertificato)
        Assert.Equal(5, r.Certificato.IDClasseEnergetica)
        Assert.NotNull(r.datiCalcolo)
    End Sub
    ' CENED+2.0 (Lombardy): the calculation document (input, intermediate results, output) and the engine
    ' report build their serializers over both schemas and read back what they write.
    <Fact>
    Public Sub CENED2_CalcoloEReportScrittiERiletti()
        Dim c As New CENED_2_0.calcolo With {.hash = "h1",
            .datiInput = New CENED_2_0.datiInput With {.certificazione = New CENED_2_0.certificazione},
            .valoriIntermedi = New CENED_2_0.valoriIntermedi}
        Dim r = Leggi(Of CENED_2_0.calcolo)(Scrivi(c))
        Assert.Equal("h1", r.hash)
        Assert.NotNull(r.datiInput.certificazione)
        Dim rep As New CENED_2_0_Report.report With {.valoriIntermedi = New CENED_2_0_Report.reportValoriIntermedi With {
            .risultatiImpianto = New CENED_2_0_Report.risultatiImpiantoType}}
        Assert.NotNull(Leggi(Of CENED_2_0_Report.report)(Scrivi(rep)).valoriIntermedi.risultatiImpianto)
    End Sub
    ' CENED+2.0 run of a project: the last unit sent is kept, and its calculation XML is read back from the
    ' project's CENED folder for the certificate; a unit never calculated gives Nothing.
    <Fact>
    Public Sub CENED2_CalcoloDellUnitaRilettoDallaCartellaDelProgetto()
        Dim tmp = Path.Combine(Path.GetTempPath(), "certtest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(tmp)
        TERMOLOG.Archivi.ClGlobal.folderTemp = tmp
        CENED20.ClCENED_Plus_2_0.SetLastGUID("U1")
        Assert.Equal("U1", CENED20.ClCENED_Plus_2_0.GetLastGUID())
        Using fs As New FileStream(CENED20.ClCENED_Plus_2_0.FileXML_RELCALCOLO("U1"), FileMode.Create)
            Call New XmlSerializer(GetType(CENED_2_0.calcolo)).Serialize(fs, New CENED_2_0.calcolo With {.hash = "abc"})
        End Using
        Assert.Equal("abc", CENED20.ClCENED_Plus_2_0.GetCalcoloRel("U1").hash)
        Assert.Null(CENED20.ClCENED_Plus_2_0.GetCalcoloRel("U2"))
    End Sub
    ' CENED+2.0 import: the program's importer reads the input data (datiInput) out of a calculation file.
    <Fact>
    Public Sub CENED2_ImportaDatiInputDalCalcolo()
        Dim f = Path.Combine(Path.GetTempPath(), "certtest_" & Guid.NewGuid().ToString("N") & ".xml")
        Using fs As New FileStream(f, FileMode.Create)
            Call New XmlSerializer(GetType(CENED_2_0.calcolo)).Serialize(fs, New CENED_2_0.calcolo With {
                .datiInput = New CENED_2_0.datiInput With {.certificazione = New CENED_2_0.certificazione}})
        End Using
        Dim imp As New CENED0_2.Importa_CENED2
        Assert.NotNull(imp.Deserialize(f).certificazione)
        Assert.Null(imp.Deserialize(f & ".manca"))
    End Sub

    ' The albedo sent to CENED is the most frequent code of the months; on a tie the later one wins, none gives 0.
    <Fact>
    Public Sub CENED2_AlbedoModa()
        Dim imp As New CENED0_2.Importa_CENED2
        Assert.Equal(5, imp.albedo(New List(Of Integer) From {3, 5, 5, 3}))
        Assert.Equal(7, imp.albedo(New List(Of Integer) From {7, 7, 2}))
        Assert.Equal(0, imp.albedo(New List(Of Integer)))
    End Sub
    ' APE 2015 document (Veneto format, on the national v12 sections): root ape2015 with the format's info,
    ' the certificate code and expiry (date only) and the energy class, read back the same.
    <Fact>
    Public Sub APE2015_DocumentoScrittoERiletto()
        Dim a As New APE2015_Veneto.ape2015 With {.info = New APE2015_Veneto.typeInfo,
            .datiAttestato = New APE2015_Veneto.typeDatiAttestato With {.codiceIdentificativo = "05012345", .dataScadenza = New Date(2036, 3, 1, 15, 30, 0)},
            .prestazioneGlobale = New APEV12.typePrestazioneGlobale With {.prestazioneEnergeticaGlobale = New APEV12.typePrestazioneGlobalePrestazioneEnergeticaGlobale With {
                .classificazione = New APEV12.typeClasseEnergetica With {.classeEnergetica = APEV12.typeClasseEnergeticaClasseEnergetica.D}}}}
        Dim xml = Scrivi(a)
        Assert.Contains("<dataScadenza>2036-03-01</dataScadenza>", xml)
        Dim r = Leggi(Of APE2015_Veneto.ape2015)(xml)
        Assert.Equal("7.00", r.info.versione)
        Assert.Equal("05012345", r.datiAttestato.codiceIdentificativo)
        Assert.Equal(APEV12.typeClasseEnergeticaClasseEnergetica.D, r.prestazioneGlobale.prestazioneEnergeticaGlobale.classificazione.classeEnergetica)
    End Sub
    ' CasaClima Open: the project's export file (root casaclimaopen) is saved and loaded back by the program's own Salva/Carica.
    <Fact>
    Public Sub CasaClima_SalvaECarica()
        Dim f = Path.Combine(Path.GetTempPath(), "certtest_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim c As New CASACLIMA.clCASACLIMA
        c.datiOggetto.su = 120.5
        c.Salva(f)
        Assert.Contains("<casaclimaopen", File.ReadAllText(f))
        Dim r As New CASACLIMA.clCASACLIMA
        r.Carica(f)
        Assert.Equal(120.5, r.datiOggetto.su)
    End Sub
    ' SaCe 2016 (Emilia-Romagna) export check: a unit whose owner is not on record is listed before the XML is written.
    <Fact>
    Public Sub SACE2016_ControlloSegnalaIlProprietarioMancante()
        Dim ed As New TERMOLOG.Archivi.Edificio.Edificio
        ed.UnitàImmobiliari = New TERMOLOG.Archivi.Edificio.clCollezioneUnitàImmobiliari
        ed.UnitàImmobiliari.Add(New TERMOLOG.Archivi.Edificio.UnitàImmobiliare("Appartamento") With {.GUID = "u1"})
        Dim sace As New SACECertificato2016(ed, "u1", Path.GetTempPath(), New TERMOLOG.Archivi.clProgetto)
        Assert.Contains("manca il proprietario", sace.EsportaCertificatoXML_Controllo())
    End Sub
    ' CENED+2.0 engine not on this machine: it is not started and reports not ready; the opaque structure
    ' service still has the structure write its request (the Opache servizio with its layers) and notes
    ' that the engine did not answer, so no results are read back.
    <Fact>
    Public Sub CENED2_OpacaSenzaMotore()
        Assert.False(CENED20.ClCENED_Plus_2_0.TestAvvio())
        CENED20.ClCENED_Plus_2_0.AvviaMotore(Nothing, False, True)
        Assert.False(CENED20.ClCENED_Plus_2_0.isMotorePronto())
        Dim str As New TERMOLOG.Archivi.Elementi.Opaca With {.Nome = "Muro", .Id = 90123, .U = 0.3F}
        str.Materiali = New List(Of TERMOLOG.Archivi.Elementi.Materiale) From {
            New TERMOLOG.Archivi.Elementi.Materiale With {.Tipo = 1, .Lambda = 0.5F, .Spessore = 200, .Ro = 1800, .Capacita = 0.84F}}
        Dim testo As New List(Of String)
        CENED20.ClCENED_Plus_2_0.Opaca(Nothing, New CENED_2_0.opacheServiceType, Nothing, str, testo, "")
        Assert.Single(testo)
        Dim xmlIn = CENED20.ClCENED_Plus_2_0.FileXML_IN("outputopaca_90123")
        Dim doc = XDocument.Load(xmlIn)
        Assert.Equal("Opache", CStr(doc.Root.Attribute("nome")))
        Dim d = doc.Descendants().First(Function(e) CStr(e.Attribute("nome")) = "d_i")
        Assert.Equal("200", CStr(d.Attribute("valore")))
        Assert.Equal("", CENED20.ClCENED_Plus_2_0.GetValoreCENED2(xmlIn, "u"))
    End Sub
    ' SaCe 2016 auxiliary energy of one generator (MJ to kWh): a heating-and-cooling plant adds its heating and cooling
    ' shares, a heating-and-hot-water plant its heating and hot-water shares.
    <Fact>
    Public Sub SACE2016_AusiliariDelleCentraliCombinate()
        Dim gen As New TERMOLOG.Archivi.clGeneratore_Calcolo_2013
        gen.outH.Qaux_gn(0) = 36 : gen.outC.Qaux_gn(0) = 72 : gen.outW.Qaux_gn(0) = 360
        Dim cen As New TERMOLOG.Archivi.cl_CentraleTermica With {.generatori_CALCOLO = New TERMOLOG.Archivi.clCollezioneGeneratoreCalcolo_2013 From {gen}}
        Dim dettagli = CType(System.Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(clSalvataggio_DettagliImpianto_2013)), clSalvataggio_DettagliImpianto_2013)
        dettagli.CentraliTermiche = New TERMOLOG.Archivi.cl_CollezioneCentraleTermica From {cen}
        Dim sace = System.Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(SACECertificato2016))
        Const Tutti = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
        GetType(SACECertificato2016).GetField("DettagliImpianto", Tutti).SetValue(sace, dettagli)
        Dim qaux = GetType(SACECertificato2016).GetMethod("getQauxTotPerVettoreServizio", Tutti)
        Assert.Equal(30.0, CDbl(qaux.Invoke(sace, {"", TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, cen, 0})), 3)
        Assert.Equal(110.0, CDbl(qaux.Invoke(sace, {"", TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cen, 0})), 3)
    End Sub
End Class

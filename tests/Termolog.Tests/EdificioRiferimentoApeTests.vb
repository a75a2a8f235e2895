Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' The APE's reference building with its transmission, V and S/V of a *.relx project, the regional V5 XML.
Public Class EdificioRiferimentoApeTests

    Private Shared Function Nel(Of T)(culturaIt As Func(Of T)) As T
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Return culturaIt()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Function

    Private Shared Function Certificato() As clCertificazione_OUTPUT
        Dim oCosa As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(oCosa)
        Dim cert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, False, False, "", oCosa, False)
        cert.CaricaDaXML()
        Return cert
    End Function

    ' Heating only (no hot water), a 44 m² zone with a 32 m² wall: the reference envelope (the certificate's first pass,
    ' saved as Risultati_INVOLUCRO_2_0_) had no reference U values (the national limits set was not in the user's limits
    ' folder), so no transmission and no heating season: its need was 0 and so was EP_H,lim (EP limit 0: every class G).
    <Fact> Sub Riferimento_con_trasmissione_e_stagione_di_riscaldamento()
        Dim cert = Nel(Function()
                           ClasseApeComuneTests.Calcolato(0.22, acs:=False)
                           Return Certificato()
                       End Function)
        Dim riferimento = XDocument.Load(Path.Combine(ClGlobal.folderTemp, "Risultati_INVOLUCRO_2_0_.xml"))
        Assert.True(riferimento.Descendants("Htr_risc0").Any(Function(x) Val(x.Value) > 0))
        Assert.True(riferimento.Descendants("ggMeseRiscaldamento0").Any(Function(x) Val(x.Value) > 0))
        Assert.True(cert.Ep_H_Limite_nren_CER > 0 AndAlso cert.Ep_gl_Limite_nren_CER > 0, cert.Ep_H_Limite_nren_CER & " " & cert.Ep_gl_Limite_nren_CER)
    End Sub

    ' A *.relx project whose S/V the general data never showed (the automatic box is in the tax-bonus panel): the unit's
    ' gross volume (44 m² x 3 m) and dispersing surface are computed, in the certificate and in the APE XML.
    <Fact> Sub Progetto_relx_con_volume_e_SV_automatici()
        Dim cert = Nel(Function()
                           ClasseApeComuneTests.Calcolato(0.22, svAuto:=False)
                           Return Certificato()
                       End Function)
        Assert.True(ClGlobal.edificio.SVAuto_2013)
        Assert.Equal(132.0, cert.VLordo_H, 1)
        Assert.True(cert.SsuV > 0, cert.SLordaDisperdente & " " & cert.VLordo_H)
        Dim ua = ClGlobal.edificio.UnitàImmobiliari(0)
        Dim xml = Path.Combine(ClGlobal.folderTemp, "APE.xml")
        Call New Termolog.Elementi.Attestato(ua.GUID, Nothing, ClGlobal.folderTemp, Termolog.frmTermolog.E_QUALE_STAMPA.SINTESI, False, "").EsportaCertificatoXML(xml, ClGlobal.prog, ua)
        Assert.Equal("132", XDocument.Load(xml).Descendants("volumeLordoRiscaldato").Single().Value)
    End Sub

    ' A Savona (Liguria) project with what the export's checks ask for (address, cadastral data, a survey, the
    ' coordinates, no transport, the lighting's year): the regional V5 XML holds the certificate as the national export
    ' writes it (region 07, floor, address, class) and the building's elements beside the plants.
    <Fact> Sub XML_regionale_V5_con_certificato_e_involucro()
        Dim xml = Path.Combine(Path.GetTempPath(), "APE_V5.xml")
        Nel(Function()
                ClasseApeComuneTests.Calcolato(0.22, comune:="Savona", regione:=TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Liguria, provincia:="SV")
                Dim prg = ClGlobal.prog, ua = ClGlobal.edificio.UnitàImmobiliari(0)
                prg.Indirizzo = "Via Paleocapa" : prg.NCivico = "3"
                prg.CoordinateGISLat = "44,31" : prg.CoordinateGISLon = "8,48"
                prg.istanzaComune.CategoriaCatastale = "I480"
                prg.EdificioNonDotatoDiImpianto_TRA_2013 = True
                prg.Ill_AnnoInstallazione = "2000"
                ua.Dati_Aggiuntivi.NPiano = "2" : ua.Dati_Aggiuntivi.Foglio = "12" : ua.Dati_Aggiuntivi.Particella = "345"
                ua.Dati_Aggiuntivi.Sopralluoghi.Add(New clSopralluogo With {.Nome = "Sopralluogo", .Data = Today})
                Call New Termolog.EstesoV5(ClGlobal.edificio, ua.GUID, ClGlobal.folderTemp, prg).EsportaAPEEstesoV5(xml, TERMOLOG.Archivi.Elementi.Comune.E_ID_REGIONE.Liguria, Nothing, Nothing)
                Return True
            End Function)
        Dim doc = XDocument.Load(xml).Root
        Dim ape = doc.Element("ape2015")
        Assert.Equal("07", ape.Element("datiAttestato").Element("codiceISTATRegione").Value)
        Dim id = ape.Element("datiGenerali").Element("datiIdentificativi")
        Assert.Equal({"2", "Via Paleocapa 3"}, {id.Element("piano").Value, id.Element("indirizzo").Value})
        Assert.NotEmpty(ape.Element("prestazioneGlobale").Descendants("classeEnergetica").Single().Value)
        Assert.NotEmpty(ape.Element("datiImpianti").Element("climatizzazioneInvernale").Elements("impianto"))
        Dim opaca = doc.Element("datiCalcolo").Element("fabbricato").Descendants("confineEsterno").Single().Elements("superficieOpaca").Single()
        Assert.Equal(32.0, Val(opaca.Element("superficieDisperdente").Value), 1)
        Assert.NotEmpty(doc.Element("datiCalcolo").Element("impianti").Elements("impianto"))
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Archivi
Imports Xunit

' A plant's ventilation loads and bill of quantities, a plant saved and read back, zones
' read from the project database, new zone names and a results file cut short.
Public Class ImpiantoVentilazioneComputoTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i106g_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' A radiator in an imported room, after one in a room with air changes, gets no ventilation load.
    <Fact> Sub Radiatore_in_locale_importato_senza_ventilazione()
        Dim imp As New clImpianto2
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .Watt = 1000, .Volume = 50, .NRicambiAria = 0.5F, .TempInterna = 20, .TempEsterna = -5})
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L2", .Watt = 800, .Importato = True})
        Dim r1 As New clRadiatore With {.GUID_Locale = "L1", .Percentuale = 100}
        Dim r2 As New clRadiatore With {.GUID_Locale = "L2", .Percentuale = 100}
        imp.collOggetti.Add(r1)
        imp.collOggetti.Add(r2)
        Dim calc As New clCalcoliImpianto(imp)
        GetType(clCalcoliImpianto).GetMethod("calcolo_SistemaTemperature", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(calc, New Object() {False})
        Assert.Equal(212.5F, r1.WattVentilazione, 2)
        Assert.Equal(800.0F, r2.Watt, 2)
        Assert.Equal(0.0F, r2.WattVentilazione)
    End Sub

    ' Three generators of the same maker and code make one row of three in the bill of quantities.
    <Fact> Sub Tre_generatori_uguali_una_riga_da_tre()
        Dim imp As New clImpianto2
        For i = 1 To 3
            imp.collOggetti.Add(New clGeneratore With {.Marca = "Acme", .codice = "G"})
        Next
        Dim lista As New List(Of Gruppo_Generatore)
        clComputo.Risultati_Gruppi_Generatori(imp, lista)
        Assert.Single(lista)
        Assert.Equal(3, lista(0).QuantiElementi)
    End Sub

    ' A manifold already in the list passed in merges with the plant's equal one.
    <Fact> Sub Collettore_gia_in_lista_si_somma()
        Dim imp As New clImpianto2
        imp.collOggetti.Add(New clCollettore With {.Marca = "Acme", .codice = "C1"})
        Dim lista As New List(Of Gruppo_Collettore) From {New Gruppo_Collettore With {.Produttore = "Acme", .Codice = "C1"}}
        clComputo.Risultati_Gruppi_Collettori(imp, lista)
        Assert.Single(lista)
        Assert.Equal(2, lista(0).QuantiElementi)
    End Sub

    ' A radiator linked straight to the manifold gets its own room, loss, flow and GUID.
    <Fact> Sub Radiatore_collegato_al_collettore_ha_perdita_e_portata()
        Dim imp As New clImpianto2
        imp.collLocali.Add(New clLocaleImpianti With {.GUID = "L1", .NomeLocale = "Cucina"})
        imp.collOggetti.Add(New clCollettore)
        Dim r As New clRadiatore With {.GUID_Locale = "L1", .GUID = "R"}
        r.istanzaDisegno.Link = 0
        r.istanzaCalcolo.PerditaTot = 5
        r.istanzaCalcolo.Portata = 10
        imp.collOggetti.Add(r)
        Dim em(0) As String, loc(0) As String, perd(0) As Double, port(0) As Double
        clComputo.scopriLocale(imp, New clCalcoliImpianto(imp), 0, "", em, loc, perd, port, True)
        Assert.Equal({"Cucina", "R|"}, {loc(1), em(1)})
        Assert.Equal({5.0, 10.0}, {perd(1), port(1)})
    End Sub

    ' A plant saved and reloaded by its own name keeps a postal code with a leading zero and every speed warning.
    <Fact> Sub Impianto_salvato_e_ricaricato_per_nome()
        Dim f = Path.Combine(Cartella(), "impianto.xml")
        Dim imp As New clImpianto2 With {.Impianto_CAP = "01234", .nWarning_VelocitaTubi = 2,
            .IndiciOggetti_VelocitaTubi = {0, 4, 9}, .VelocitaOggetti_VelocitaTubi = {0, 1.5F, -2.5F}}
        imp.salvaImpianto(f)
        Dim letto As New clImpianto2 With {.NomeXMLImpianto = f}
        letto.caricaImpianto()
        Assert.Equal("01234", letto.Impianto_CAP)
        Assert.Equal({0, 4, 9}, letto.IndiciOggetti_VelocitaTubi)
        Assert.Equal({0, 1.5F, -2.5F}, letto.VelocitaOggetti_VelocitaTubi)
    End Sub

    ' A heated zone with no classification gets 50/50 from both loaders, and a cooling row of a zone that is
    ' gone leaves the loaded zone's flags alone.
    <Fact> Sub Zone_dal_database_di_relazione()
        Dim d = Cartella()
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)
        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel), cmd = cnn.CreateCommand()
            cmd.CommandText = "INSERT INTO ZoneRiscaldate (idZona, descrizione, guid) VALUES (@id, @nome, @guid)"
            cmd.Parameters.AddWithValue("@id", 1)
            cmd.Parameters.AddWithValue("@nome", "Zona 1")
            cmd.Parameters.AddWithValue("@guid", "Z1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO ZoneRiscaldate2 (IDZona, boolRaffrescamentoPresente, boolIlluminazionePresente) VALUES (@id, @raff, @ill)"
            For Each riga In {({1, 1}), ({99, 0})}
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@id", riga(0))
                cmd.Parameters.AddWithValue("@raff", riga(1))
                cmd.Parameters.AddWithValue("@ill", 1)
                cmd.ExecuteNonQuery()
            Next
        End Using
        Dim p As New clProgetto(d)
        clDati.AggiornaDati_Comune_Zone_Strutture2(d, p, False)
        Assert.Equal(1, p.IstanzaProprieta.gb_numZone)
        Assert.Equal({50.0, 50.0}, {CDbl(p.IstanzaProprieta.gb_Zone(1).FIil), CDbl(p.IstanzaProprieta.gb_Zone(1).FIie)})
        Assert.False(p.IstanzaProprieta.gb_Zone(1).RAFFassente)
        clDati.AggiornaDati_Comune_Zone_Strutture(d, p, False)
        Assert.Equal({50.0, 50.0}, {CDbl(p.IstanzaProprieta.gb_Zone(1).FIil), CDbl(p.IstanzaProprieta.gb_Zone(1).FIie)})
    End Sub

    ' With "Zona 1" excluded and "Zona 2" taken, the new zone and the new unheated zone are called "... 3".
    <Fact> Sub Nome_nuova_zona_non_ripete_un_nome_esistente()
        Dim pp As New clProprietaProgetto With {.gb_numZone = 1, .gb_numZoneNon = 1}
        pp.gb_Zone = {Nothing, New clProprietaProgetto.TIPO_ZONE With {.Nome = "Zona 2"}}
        pp.gb_ZoneNon = {Nothing, New clProprietaProgetto.TIPO_ZONE With {.Nome = "Serra 2"}}
        Assert.Equal("Zona 3", pp.GetNomeNuovaZona("Zona", New List(Of String) From {"Zona 1"}))
        Assert.Equal("Serra 3", pp.GetNomeNuovaZonaNon("Serra", New List(Of String) From {"Serra 1"}))
    End Sub

    ' A results file cut short is not reported as loaded.
    <Fact> Sub Risultati_troncati_non_risultano_caricati()
        Dim d = Cartella()
        Dim c As New clCertificazione_OUTPUT("", d, "G1", False, False, False, False, "", New ClGlobal.E_COSA_CALCOLO, False)
        c.Ep_invol_H = 12.5
        c.SalvaXML()
        Dim f = Directory.GetFiles(d).Single()
        Dim testo = File.ReadAllText(f)
        File.WriteAllText(f, testo.Substring(0, testo.Length \ 2))
        Dim letto As New clCertificazione_OUTPUT("", d, "G1", False, False, False, False, "", New ClGlobal.E_COSA_CALCOLO, False)
        Assert.False(letto.CaricaDaXML())
    End Sub

End Class

Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports Xunit

' Solar data saved and read back (renewable plants, monthly storage
' temperatures, the generic monthly load, obstacles, coil return pipes, batteries), the photovoltaic
' coverage with nothing entered yet, the sun due north, duplicated loads and the Superbonus cap.
Public Class DatiSolariTests

    Private Shared Function Cartella() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "i106c_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' A renewable plant of 12.5 kW saved under the Italian culture reads back as 12.5, not 12.
    <Fact> Sub Impianto_FER_con_decimali_si_rilegge_uguale()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim testo As New StringWriter
            Using w As New XmlTextWriter(testo)
                w.WriteStartElement("FER")
                Call New Progetto.clImpiantoFER With {.Nome = "Tetto", .Potenza = 12.5F, .Superficie = 80.25F}.WriteXml(w)
                w.WriteEndElement()
            End Using
            Dim letto As New Progetto.clImpiantoFER
            Using r As New XmlTextReader(New StringReader(testo.ToString))
                r.MoveToContent()
                letto.ReadXml(r)
            End Using
            Assert.Equal(12.5F, letto.Potenza)
            Assert.Equal(80.25F, letto.Superficie)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' A storage room temperature of zero in January does not move February's value into January.
    <Fact> Sub Temperature_ambiente_accumulo_restano_al_loro_mese()
        Dim d = Cartella()
        Dim s As New clSolare(Path.Combine(d, "solare.slrx"), "", d, False, True)
        s.p_TetaAmensile(0) = 0
        s.p_TetaAmensile(1) = 15
        s.Salva()
        Dim letto As New clSolare(Path.Combine(d, "solare.slrx"), "", d, False, True)
        Assert.True(letto.Carica(True))
        Assert.Equal(0.0, letto.p_TetaAmensile(0))
        Assert.Equal(15.0, letto.p_TetaAmensile(1))
    End Sub

    ' The generic monthly load list is saved with the others and read back, and what follows it in
    ' the file is still read.
    <Fact> Sub Carico_mensile_generico_salvato_e_riletto()
        Dim d = Cartella()
        Dim file = Path.Combine(d, "datipannellofotovoltaico.xml")
        Dim p As New clSolarePhv(file, "", d, False, False)
        p.CaricoMensileA = New List(Of Single)(Enumerable.Range(1, 12).Select(Function(m) CSng(10 * m)))
        p.chkStampa_Calcoli = True
        p.Salva()
        Dim letto As New clSolarePhv(file, "", d, False, False)
        Assert.True(letto.Carica())
        Assert.Equal(p.CaricoMensileA, letto.CaricoMensileA)
        Assert.True(letto.chkStampa_Calcoli)
    End Sub

    ' With no panels and no loads yet the yearly coverage is 0, as the monthly ones are, not NaN.
    <Fact> Sub Copertura_annua_senza_carichi_ne_pannelli_vale_zero()
        Dim d = Cartella()
        Dim p As New clSolarePhv(Path.Combine(d, "datipannellofotovoltaico.xml"), "", d, True, False)
        p.Calcola()
        Assert.Equal(0.0F, p.ftot)
    End Sub

    ' A building obstacle east of south keeps its negative angle when the obstacles are saved and
    ' loaded (undo and redo of the sun chart), and the obstacles can be copied.
    <Fact> Sub Ostacoli_con_angolo_a_est_si_salvano_e_si_copiano()
        Dim file = Path.Combine(Cartella(), "ostacoli.xml")
        Dim o As New clOstacoli
        o.Ostacoli.Add(New clOstacolo With {.Descrizione = "Casa", .AngoloSud = -30, .Larghezza = 10})
        o.salva(file)
        Dim letti As New clOstacoli
        letti.carica(file)
        Assert.Equal(-30.0, Assert.Single(letti.Ostacoli).AngoloSud)
        Dim copia = CType(o.Clone(), clOstacoli)
        Assert.Equal("Casa", Assert.Single(copia.Ostacoli).Descrizione)
    End Sub

    ' Sun at midday due north in the tropics: the azimuth is a number (180 degrees either way), not NaN.
    <Fact> Sub Azimut_del_sole_a_nord_non_e_NaN()
        Dim a = New clSole(10).Alfa(109, 11.5F)
        Assert.False(Single.IsNaN(a))
        Assert.Equal(Math.PI, Math.Abs(a), 3)
    End Sub

    ' A coil whose return pipe alone has points keeps them when saved and read back; a new coil
    ' has no inlet or outlet under any point.
    <Fact> Sub Serpentina_con_solo_ritorno_si_rilegge()
        Dim serpe As New clPannelloSerpentina
        Assert.False(serpe.PuntoSuINOUT(0, 0, 0.1F, False))
        serpe.PuntiRitorno.Add(New WW.Math.Point2D(1, 2))
        serpe.PuntiRitorno.Add(New WW.Math.Point2D(3, 4))
        Dim testo As New StringWriter
        Using w As New XmlTextWriter(testo)
            w.WriteStartElement("Tubo")
            serpe.WriteXml(w)
            w.WriteEndElement()
        End Using
        Dim letta As New clPannelloSerpentina
        Using r As New XmlTextReader(New StringReader(testo.ToString))
            r.ReadStartElement("Tubo")
            letta.ReadXml(r)
        End Using
        Assert.Equal(serpe.PuntiRitorno, letta.PuntiRitorno)
    End Sub

    ' A battery element that is the last one of its container leaves the container's closing tag
    ' for the container to read.
    <Fact> Sub Batteria_ultima_lascia_la_chiusura_del_contenitore()
        Dim testo As New StringWriter
        Using w As New XmlTextWriter(testo)
            w.WriteStartElement("Impianto")
            w.WriteStartElement("Batterie")
            Call New clAccumuloFotovoltaico With {.Marca = "X", .Capacita = 5}.WriteXml(w)
            w.WriteEndElement()
            w.WriteElementString("Altro", "1")
            w.WriteEndElement()
        End Using
        Dim acc As New clAccumuloFotovoltaico
        Using r As New XmlTextReader(New StringReader(testo.ToString))
            r.ReadStartElement("Impianto")
            r.ReadStartElement("Batterie")
            acc.ReadXml(r)
            Assert.Equal(XmlNodeType.EndElement, r.NodeType)
            Assert.Equal("Batterie", r.Name)
        End Using
        Assert.Equal(5.0, acc.Capacita)
    End Sub

    ' A load entered directly, duplicated, keeps its energy when the loads are recalculated.
    <Fact> Sub Carico_diretto_duplicato_tiene_la_sua_energia()
        Dim u As New clUtenzaPhv(120, "Pompa")
        Dim copia = CType(u.Clone(), clUtenzaPhv)
        Assert.Equal(120.0, copia.calcola())
        Assert.Equal(120.0, copia.Energia)
    End Sub

    ' Detached house, grid-connected, both driving works, 15 kWp at 1600 euro per kWp: the
    ' deductible plant expense stops at 24000 euro, not at 48000.
    <Fact> Sub Superbonus_villetta_si_ferma_al_tetto_per_kWp()
        Dim d = Cartella()
        Dim p As New clSolarePhv(Path.Combine(d, "datipannellofotovoltaico.xml"), "", d, True, False)
        p.TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Villetta
        p.TipoImpianto = clSolarePhv.E_TIPO_IMPIANTO.GridConnected
        p.Pannelli = New List(Of clSolare.SingoloPannello) From {New clSolare.SingoloPannello With {.Area = 100, .Numero = 1}}
        p.dblEffPannello = 0.15
        p.wizard = New clWizardPhv With {.Bonus_Irpef = True, .Bonus_InterventiTrainanti_SismaBonus = True,
                                         .Bonus_InterventiTrainanti_EcoBonus = True, .Bonus_Importo = 50000, .Bonus_Demolizione = 0}
        Dim sc As New Certificazione.Scenario
        Call New helperValutazioneBonusSolare().ValutaBonus(sc, p)
        Dim ad = sc.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        Assert.Equal(24000.0F, ad.SpesaMassima)
        Assert.Equal(24000.0F * ad.Bonus.Percentuale / 100, ad.DetrazioneMassima, 1)
    End Sub

End Class

Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports Xunit

' Thermal bridges built, edited, saved and read back.
Public Class PontiTermiciTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i106b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Private Shared Function Rettangolo(x As Double, y As Double, l As Double, h As Double) As PonteTermicoFEM_Poligono
        Dim p As New PonteTermicoFEM_Poligono("strato", New Materiale With {.Nome = "m", .GUID = Guid.NewGuid().ToString(), .Lambda = 1})
        p.AggiungiRettangolo(x, y, l, h)
        Return p
    End Function

    Private Shared Function Area(ponte As PonteTermicoFEM) As Double
        Return ponte.Poligoni.Sum(Function(p) Math.Abs(p.getPoligono(False, False, 4).GetArea()))
    End Function

    ' A bridge saved into a folder that is not there tells its caller, instead of losing the save.
    <Fact> Sub Salvataggio_in_una_cartella_mancante_segnala_l_errore()
        Dim ponte As New PonteTermicoFEM
        Assert.ThrowsAny(Of Exception)(Sub() ponte.Salva(Path.Combine(Cartella(), "manca", "pontefem.xml")))
    End Sub

    ' A measuring line at 45 degrees moved by a click beside it goes across itself, to the click.
    <Fact> Sub Misura_a_45_gradi_spostata_verso_il_clic()
        Dim ponte As New PonteTermicoFEM
        Dim s As New PonteTermicoFEM_SegmentoDiMisura With {.PuntoA = New PonteTermicoFEM_Punto(0, 0), .PuntoB = New PonteTermicoFEM_Punto(1, 1)}
        ponte.SegmentiDiMisura.Add(s)
        ponte.SpostaSegmentoDiMisura(0, New WW.Math.Point2D(0, 1))
        Assert.Equal(-0.5, s.PuntoA.x, 6)
        Assert.Equal(0.5, s.PuntoA.y, 6)
        Assert.Equal(1.5, s.PuntoB.y, 6)
    End Sub

    ' Inverting the conditions of a bridge with -5 °C outside puts -5 °C, not 0 °C, on the former inside.
    <Fact> Sub Condizioni_invertite_tengono_la_temperatura_esterna_sotto_zero()
        Dim ponte As New PonteTermicoFEM
        Dim interna As New PonteTermicoFEM_CondizioneAlContorno(20, 0.13, "interna", E_POSIZIONE.Interno)
        ponte.CondizioniAlContorno.Add(interna)
        ponte.CondizioniAlContorno.Add(New PonteTermicoFEM_CondizioneAlContorno(-5, 0.04, "esterna", E_POSIZIONE.Esterno))
        PonteTermicoFEMHelper.InvertiCC(ponte)
        Assert.Equal(E_POSIZIONE.Esterno, interna.Posizione)
        Assert.Equal(-5.0, interna.Temperatura, 6)
    End Sub

    ' Two separate pairs of overlapping layers are split once each: the model keeps the area it covers.
    <Fact> Sub Due_coppie_sovrapposte_divise_senza_doppioni()
        Dim ponte As New PonteTermicoFEM
        ponte.Poligoni.AddRange({Rettangolo(0, 0, 2, 1), Rettangolo(1, 0, 2, 1), Rettangolo(0, 5, 2, 1), Rettangolo(1, 5, 2, 1)})
        PonteTermicoFEMHelper.RisolviSovrapposizioni(ponte)
        Assert.Equal(6.0, Area(ponte), 6)
    End Sub

    ' The wizard's outer and inner layer thicknesses come back as saved under the Italian culture.
    <Fact> Sub Spessori_degli_strati_del_wizard_riletti_in_italiano()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim w As New PonteTermicoFEM_Wizard With {.LStratoEst = 0.02, .LStratoInt = 0.015}
            Dim sw As New StringWriter
            Using x = XmlWriter.Create(sw)
                w.WriteXml(x)
            End Using
            Dim letto As New PonteTermicoFEM_Wizard
            Using r = XmlReader.Create(New StringReader(sw.ToString()))
                r.MoveToContent()
                letto.ReadXml(r)
            End Using
            Assert.Equal(0.02, letto.LStratoEst, 6)
            Assert.Equal(0.015, letto.LStratoInt, 6)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' A floor on a raised foundation under the shipped wall with no wall against the ground: the wall's
    ' inner face and the floor get the inside temperature, the outside gets one condition on the wall.
    <Fact> Sub Pavimento_su_fondazione_senza_parete_controterra_ha_le_condizioni_interne()
        Dim db = Path.Combine(Cartella(), "archiviogenerale.sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Dim parete As New Opaca, pavimento As New Opaca
        parete.RetrieveFromId(db, 1)
        pavimento.RetrieveFromId(db, 1)
        Dim terra As New Materiale With {.Nome = "Terreno", .Lambda = 2}
        Dim cls As New Materiale With {.Nome = "Calcestruzzo", .Lambda = 1.5}
        Dim ponte = PonteTermicoFEMHelper.Crea_PareteConPavimento_Fondazione(0, 0, parete, New Opaca, pavimento, terra, cls, New Materiale With {.Nome = "Aria", .Lambda = 0.5},
                                                                             0.6, 1.0, 0.3, 0.4, 20, 0, 0, 0, 0, E_ALLINEAMENTO.CENTRO, -5, 10, 0.13, 0.04, 0.17, 0.04)
        Dim interne = ponte.CondizioniAlContorno.Where(Function(c) c.Posizione = E_POSIZIONE.Interno).ToList()
        Dim esterne = ponte.CondizioniAlContorno.Where(Function(c) c.Posizione = E_POSIZIONE.Esterno).ToList()
        Assert.Equal(2, interne.Count)
        Assert.All(interne, Sub(c) Assert.Equal(20.0, c.Temperatura, 6))
        Assert.Single(esterne, Function(c) c.PuntoA.x = 0 AndAlso c.PuntoB.x = 0)
    End Sub

    ' Wizard > corner of one wall whose layers include its insulation: the layers fill the whole wall, up to the
    ' inner face where the inside conditions sit.
    <Fact> Sub Angolo_di_parete_isolata_arriva_alla_faccia_interna()
        Dim parete As New Opaca
        parete.Materiali.Add(New Materiale With {.Nome = "Mattoni pieni", .GUID = Guid.NewGuid().ToString(), .Tipo = 2, .Lambda = 0.72, .Spessore = 250})
        parete.Materiali.Add(New Materiale With {.Nome = "EPS", .GUID = Guid.NewGuid().ToString(), .Tipo = TipiStratigrafia.isolante, .Lambda = 0.035, .Spessore = 100})
        Dim ponte = PonteTermicoFEMHelper.Crea_AngoloInternoEsterno(True, parete, 20, -5)
        Dim faccia = ponte.CondizioniAlContorno.First(Function(c) c.Posizione = E_POSIZIONE.Interno).PuntoA.x
        Assert.Equal(0.35, faccia, 6)
        Assert.Equal(faccia, ponte.Poligoni.Max(Function(p) p.Punti(1).x), 6)
    End Sub

    ' A month of the surface-condensation table keeps its name across a save and a reload.
    <Fact> Sub Mese_riletto_con_il_suo_nome()
        Dim m As New PonteTermicoFEM_DatiMese With {.Mese = "Gennaio", .Te = -1.5F}
        Dim sw As New StringWriter
        Using x = XmlWriter.Create(sw)
            m.WriteXml(x)
        End Using
        Dim letto As New PonteTermicoFEM_DatiMese
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal("Gennaio", letto.Mese)
    End Sub
End Class

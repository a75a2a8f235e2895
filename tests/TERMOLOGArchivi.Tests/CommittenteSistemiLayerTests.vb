Imports System.Drawing
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Xunit

' A client's company data and picture through a saved building, plant systems
' and layers saved and read back, and a room outline that starts in the middle of a side.
Public Class CommittenteSistemiLayerTests

    Private Shared Function EdificioRiletto(e As Edificio.Edificio) As Edificio.Edificio
        Dim d = Path.Combine(Path.GetTempPath(), "i104a_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim ig = Path.Combine(d, "ignew.xml")
        Using w As New Xml.XmlTextWriter(ig, System.Text.Encoding.UTF8)
            w.WriteStartElement("Progetto")
            w.WriteStartElement("Edificio")
            e.WriteXml(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Dim letto As New Edificio.Edificio(True)
        letto.Carica(ig)
        Return letto
    End Function

    ' A client that is a company keeps that and its chamber registration once saved and reloaded.
    <Fact> Sub Committente_impresa_e_iscrizione_CCIAA_salvati_e_ricaricati()
        Dim e As New Edificio.Edificio(True)
        e.Committente.Nome = "Mario"
        e.Committente.Impresa = True
        e.Committente.IscrizioneCCIAA = "MI-1234567"
        e.Proprietà.Nome = "Luigi"
        Dim letto = EdificioRiletto(e)
        Assert.True(letto.Committente.Impresa)
        Assert.Equal("MI-1234567", letto.Committente.IscrizioneCCIAA)
        Assert.Equal("Mario", letto.Committente.Nome)
        Assert.Equal("Luigi", letto.Proprietà.Nome)
    End Sub

    ' A client's picture comes back with its own size, not as a 1x1 placeholder.
    <Fact> Sub Immagine_del_committente_salvata_e_ricaricata()
        Dim e As New Edificio.Edificio(True)
        e.Committente.Immagine = New Bitmap(3, 2)
        Dim letto = EdificioRiletto(e)
        Assert.Equal(3, letto.Committente.Immagine.Width)
        Assert.Equal(2, letto.Committente.Immagine.Height)
    End Sub

    ' Two plant systems written and read back keep their GUID, service and figures.
    <Fact> Sub Sistemi_impiantistici_salvati_e_riletti()
        Dim imp As New clEN_ISO_DIS_52016_Impianto
        imp.SI.Add(New clEN_ISO_DIS_52016_SistemaImpiantistico With {.GUID = "A", .Servizio = clDati.E_SINGOLO_SERVIZIO.H, .Qd_in = 12.5, .Fi_des = 8})
        imp.SI.Add(New clEN_ISO_DIS_52016_SistemaImpiantistico With {.GUID = "B", .Servizio = clDati.E_SINGOLO_SERVIZIO.W, .Qgn_out = 3.25})
        Dim sw As New StringWriter
        Using w As New Xml.XmlTextWriter(sw)
            imp.WriteXml(w)
        End Using
        Dim letto As New clEN_ISO_DIS_52016_Impianto
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal({"A", "B"}, letto.SI.Select(Function(s) s.GUID).ToArray())
        Assert.Equal(clDati.E_SINGOLO_SERVIZIO.W, letto.SI(1).Servizio)
        Assert.Equal(12.5, letto.SI(0).Qd_in, 3)
        Assert.Equal(8.0, letto.SI(0).Fi_des, 3)
        Assert.Equal(3.25, letto.SI(1).Qgn_out, 3)
    End Sub

    ' The default layer list, saved as SalvaDefault writes it, reads back whole.
    <Fact> Sub Layer_salvati_e_riletti()
        Dim l As New Edificio.Layers
        l.Add(New DXF.LayerDXF("Pilastri", Color.Red, True, "Pilastri", 0))
        l.Add(New DXF.LayerDXF("Alberi", Color.Green, True, "Alberi", 0))
        Dim sw As New StringWriter
        Using w As New Xml.XmlTextWriter(sw)
            w.WriteStartElement("LayersDefault")
            l.WriteXml(w)
            w.WriteEndElement()
        End Using
        Dim letti As New Edificio.Layers
        Using r As New Xml.XmlTextReader(New StringReader(sw.ToString()))
            r.WhitespaceHandling = Xml.WhitespaceHandling.None
            r.ReadStartElement("LayersDefault")
            letti.ReadXml(r)
            r.ReadEndElement()
        End Using
        Assert.Equal({"Pilastri", "Alberi"}, letti.Select(Function(x) x.Nome).ToArray())
        Assert.Equal(Color.Green.ToArgb(), letti(1).Colore.ToArgb())
    End Sub

    ' A square whose first vertex lies in the middle of a side keeps only its four corners.
    <Fact> Sub Quadrato_che_parte_a_meta_lato_resta_con_i_quattro_spigoli()
        Dim p As New List(Of PointF) From {New PointF(1, 0), New PointF(2, 0), New PointF(2, 2), New PointF(0, 2), New PointF(0, 0)}
        Dim r = Edificio.Edificio.decimaPoligono(p)
        Assert.Equal({New PointF(2, 0), New PointF(2, 2), New PointF(0, 2), New PointF(0, 0)}, r.ToArray())
    End Sub

End Class

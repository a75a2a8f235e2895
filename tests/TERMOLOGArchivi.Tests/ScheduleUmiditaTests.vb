Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.DXF
Imports Xunit

' A schedule flagged unused stays unused after saving, a new moisture profile puts the
' occupant value in the occupied hours, the 52016 day window follows the zone's own bounds, and PopLayers
' gives back the layers that PushLayers saw visible.
Public Class ScheduleUmiditaTests

    <Fact> Sub Schedule_non_usato_riletto_resta_non_usato()
        Dim s As New clScheduling(clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        s.Usato = False

        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            s.WriteXml(w)
        End Using

        Dim letto As New clScheduling(clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using

        Assert.False(letto.Usato)
    End Sub

    <Fact> Sub Umidita_nuova_ha_il_valore_alto_nelle_ore_occupate()
        Dim u As New clSchedulingCalcolo(clSchedulingCalcolo.E_TIPO_CALCOLO.Moisture, clSchedulingCalcolo.E_CADENZA.Settimana,
                                         clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)

        ' Residential Monday, hour slot 21 (hour 20): occupied. Slot 13 (hour 12): empty.
        Assert.Equal(-1.0, u.Presente(1, 21))
        Assert.Equal(24.0, u.Value(1, 21))
        Assert.Equal(0.0, u.Presente(1, 13))
        Assert.True(u.Value(1, 13) < 0.001)
    End Sub

    <Fact> Sub Notte_52016_segue_la_fascia_diurna_della_zona()
        Dim z As New clZona With {.dayStart = 8, .dayEnd = 22}
        For i As Integer = 0 To 23
            z.TempInt(i) = If(i >= 8 AndAlso i <= 22, 20, 16)
        Next

        Dim tSetPoint, tSetBack As Double
        Dim ore, rip As Integer
        z.CalcolaT52016(tSetPoint, tSetBack, ore, rip, clZona.E_52016_QUANDO.night)

        Assert.Equal(20.0, tSetPoint)
        Assert.Equal(16.0, tSetBack)
        ' Night hours are 0 to 7 and 23.
        Assert.Equal(9, ore)
    End Sub

    <Fact> Sub PopLayers_ripristina_i_layer_visibili()
        Dim s As New SfondoDXF
        s.ListaLayerDXF = New List(Of LayerDXF) From {
            New LayerDXF With {.Nome = "Muri", .Visibile = True},
            New LayerDXF With {.Nome = "Quote", .Visibile = False},
            New LayerDXF With {.Nome = "Arredi", .Visibile = True}}

        s.PushLayers()
        For Each l In s.ListaLayerDXF
            l.Visibile = False
        Next
        s.PopLayers()

        Assert.Equal({True, False, True}, s.ListaLayerDXF.Select(Function(l) l.Visibile).ToArray())
    End Sub

End Class

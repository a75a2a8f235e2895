Imports System.Globalization
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports Xunit

' Flue fitting coefficients, the copy of a flue project, the year calendar of the schedules.
Public Class CanneFumarieCalendarioTests

    ' A 45° branch loses less than a 90° one.
    <Fact> Sub Innesto_a_45_perde_meno_di_quello_a_90()
        Assert.Equal(0.35, Accidentalita.ValoreZ(Accidentalita.E_ACCIDENTALITA.INNESTO_45), 3)
        Assert.Equal(1.2, Accidentalita.ValoreZ(Accidentalita.E_ACCIDENTALITA.INNESTO_90), 3)
    End Sub

    ' The copy of a flue project keeps its generator, the generator's flue pipe and the pipe's fittings.
    <Fact> Sub Copia_del_progetto_canna_conserva_generatore_e_perdite()
        Dim p As New ProgettoCannaFumaria
        Dim g As New GeneratoreCanne
        g.CanaleFumo.Accidentalità.Add(New Accidentalita With {.Tipo = Accidentalita.E_ACCIDENTALITA.INNESTO_90, .Valore = 1.2, .Numero = 2})
        p.Generatori.Add(g)

        Dim c = CType(p.Clone(), ProgettoCannaFumaria)

        Assert.Equal(1, c.Generatori.Count)
        Assert.Equal("Canale fumi", c.Generatori(0).CanaleFumo.Nome)
        Assert.Equal(2.0, c.Generatori(0).CanaleFumo.Accidentalità(0).Numero, 3)
        Assert.NotSame(g.CanaleFumo, c.Generatori(0).CanaleFumo)
    End Sub

    ' Where dates are written month first, the year calendar still runs to 31 December.
    <Fact> Sub Calendario_dell_anno_arriva_a_fine_dicembre_anche_con_mese_prima_del_giorno()
        Dim cultura = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Using anno As New ctrSchedulingAnno
                Assert.Equal(New Date(2015, 1, 1), anno.inizio)
                Assert.Equal(New Date(2015, 12, 31), anno.fine)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' The opening diameter D of the ambient data comes back from a save, and data saved without it still reads its L.
    <Fact> Sub Diametro_D_dell_ambiente_salvato_e_riletto()
        Dim a As New DatiAmbiente With {.Pv = 10, .D = 150, .L = 3}
        Dim sb As New System.Text.StringBuilder
        Using w = System.Xml.XmlWriter.Create(sb)
            a.WriteXml(w)
        End Using
        Dim letto As New DatiAmbiente
        Using r = System.Xml.XmlReader.Create(New IO.StringReader(sb.ToString()))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal(150.0, letto.D, 3)
        Assert.Equal(3.0, letto.L, 3)

        Dim vecchio As New DatiAmbiente
        Using r = System.Xml.XmlReader.Create(New IO.StringReader(System.Text.RegularExpressions.Regex.Replace(sb.ToString(), "<D>[^<]*</D>", "")))
            r.MoveToContent()
            vecchio.ReadXml(r)
        End Using
        Assert.Equal(0.0, vecchio.D, 3)
        Assert.Equal(3.0, vecchio.L, 3)
    End Sub

End Class

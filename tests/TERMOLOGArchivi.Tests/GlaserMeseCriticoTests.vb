Imports System.Data.SqlServerCe
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The Glaser check of a wall, the critical month of an air-change plant, the
' phase shift of a wall and its text, the date that picks the limits column, and the boundary
' conditions saved in a report.
Public Class GlaserMeseCriticoTests

    ' A wall of plaster, brick and insulation, checked with boundary conditions whose July is warm.
    Private Shared Function VerificaDelMuro(ByRef parete As Opaca) As Glaser.VerificaGlaser
        parete = New Opaca With {.Nome = "Muro", .Tipo = Opaca.TIPO_FRM_DB_PARETE, .Disposizione = "Verticale"}
        parete.Materiali.Add(New Materiale With {.Nome = "Intonaco", .Tipo = 1, .Spessore = 20, .Lambda = 0.7F, .DeltaA = 18})
        parete.Materiali.Add(New Materiale With {.Nome = "Mattone", .Tipo = 1, .Spessore = 250, .Lambda = 0.5F, .DeltaA = 25})
        parete.Materiali.Add(New Materiale With {.Nome = "Isolante", .Tipo = 1, .Spessore = 80, .Lambda = 0.04F, .DeltaA = 150})
        Dim cc As New Glaser.CondizioniAlContorno
        cc.DatiMesiVerifica(6).Te = 24
        cc.DatiMesiVerifica(6).Ti = 26
        Dim v As New Glaser.VerificaGlaser With {.LaStruttura = parete, .LeCC = cc}
        v.Calcola()
        Return v
    End Function

    ' The smallest margin between saturation and vapour pressure is looked for at every interface
    ' of the layers, not at the first one only.
    <Fact> Sub Glaser_margine_minimo_su_tutti_gli_strati()
        Dim parete As Opaca = Nothing
        Dim v = VerificaDelMuro(parete)
        Dim ps = v.TestCondensazione.PressioneSaturazione
        Dim pv = v.TestCondensazione.PressioneVapore
        Dim minimo = Double.MaxValue
        For m = 0 To 11
            For s = 1 To parete.Materiali.Count
                Assert.True(ps(m, s) > pv(m, s))
                minimo = Math.Min(minimo, ps(m, s) - pv(m, s))
            Next
        Next
        Assert.Equal(minimo, parete.AllegatoA_Dp1, 0)
    End Sub

    ' The warmest month's indoor vapour pressure comes from its indoor temperature (26 °C, 65 %).
    <Fact> Sub Glaser_pressione_interna_del_mese_piu_caldo()
        Dim parete As Opaca = Nothing
        VerificaDelMuro(parete)
        Dim atteso = 610.5 * Math.Exp(17.269 * 26 / (237.3 + 26)) * 65 / 100
        Assert.Equal(Format(CSng(atteso), "0.0"), Split(parete.CCGlaserOLD, "|")(6))
    End Sub

    ' A month whose indoor temperature equals the outdoor one is not the critical month of a
    ' constant air-change plant.
    <Fact> Sub Mese_critico_ricambio_costante_con_mese_senza_salto_termico()
        Dim m As New Glaser.MeseCritico With {.TipoCalcolo = Glaser.MeseCritico.TipologiaCalcolo.RicambioAriaCostante, .ProduzioneVapore = 0.5, .VolumeInterno = 200}
        For Each mese As Glaser.MeseCritico.Mesi In {0, 1, 2, 3, 4, 5}
            m.InserisciValoriRicambioAriaCostante(mese, 2, 20, 80, 0.5)
        Next
        m.InserisciValoriRicambioAriaCostante(Glaser.MeseCritico.Mesi.aprile, 20, 20, 80, 0.5)
        m.CalcolaRisultati()
        Assert.NotEqual(Glaser.MeseCritico.Mesi.aprile, m.MeseCritico_Renamed)
    End Sub

    ' The flux of each hour follows the outer surface temperature the phase shift earlier, also
    ' when that hour falls on the day before (hour 0 minus the shift wraps to 24 minus the shift).
    <Fact> Sub Sfasamento_ora_del_giorno_prima()
        Dim parete As New Opaca With {.Nome = "Muro", .Tipo = Opaca.TIPO_FRM_DB_PARETE, .Disposizione = "Verticale"}
        parete.Materiali.Add(New Materiale With {.Nome = "Mattone", .Tipo = 1, .Spessore = 200, .Lambda = 0.5F, .Ro = 1800, .Capacita = 0.84F})
        Dim sf As New Sfasamento.Sfasamento_Calcolo(parete, 0, "", "S", True)
        sf.Calcola(24)
        Dim g = sf.Risultati.RisultatiGiorno
        Dim s = sf.Risultati.Sfasamento
        Assert.InRange(s, 1.0, 21.0)
        Dim t = Function(x As Double)
                    Dim h = CInt(Math.Floor(x))
                    Return g(h).TSupEsterna + (g((h + 1) Mod 24).TSupEsterna - g(h).TSupEsterna) * (x - h)
                End Function
        Dim a = (g(23).FiT - g(22).FiT) / (t(23 - s) - t(22 - s))
        Dim b = g(23).FiT - a * t(23 - s)
        Assert.Equal(a * t(24 - s) + b, g(0).FiT, 6)
    End Sub

    ' A phase shift a few seconds short of eight hours reads 8h, not 7h 60'.
    <Fact> Sub Sfasamento_quasi_intero_si_scrive_come_ora_piena()
        Dim r As New Sfasamento.Sfasamento_Risultati With {.Sfasamento = 7.995}
        Assert.Equal("8h", r.SfasamentoOre)
    End Sub

    ' On a machine that writes the month first, the date that picks the limits column is still
    ' 31 December 2020.
    <Fact> Sub Data_discriminante_dei_limiti_con_cultura_mese_giorno()
        Dim c = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Assert.Equal(New Date(2020, 12, 31), clFileXML_ULimite_Legge90.DataDiscriminante_PerColonnaLimiti(Nothing))
        Finally
            Thread.CurrentThread.CurrentCulture = c
        End Try
    End Sub

    ' A report with one structure, as the tests of the report database make it.
    Private Shared Function RelazioneConStruttura(ByRef id As Integer) As String
        Dim db = Path.Combine(Path.GetTempPath(), "i106a_" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione) VALUES ('Muro')"
                c.ExecuteNonQuery()
                c.CommandText = "SELECT MAX(IdStruttura) FROM Struttura"
                id = CInt(c.ExecuteScalar())
            End Using
        End Using
        Return db
    End Function

    ' The list of a report's boundary conditions keeps their names, so writing them back keeps them.
    <Fact> Sub Condizioni_al_contorno_elencate_con_il_loro_nome()
        Dim id As Integer
        Dim db = RelazioneConStruttura(id)
        Dim cc As New Glaser.CondizioniAlContorno With {.Nome = "Parete nord"}
        Assert.True(cc.WriteOnDb(db, id))
        Assert.Equal("Parete nord", Glaser.CondizioniAlContorno.GetLista(db).Single().Nome)
    End Sub

    ' Conditions without their twelve months are not written, and the stored ones stay.
    <Fact> Sub Condizioni_al_contorno_incomplete_non_cancellano_le_salvate()
        Dim id As Integer
        Dim db = RelazioneConStruttura(id)
        Assert.True(New Glaser.CondizioniAlContorno With {.Nome = "Parete nord"}.WriteOnDb(db, id))
        Dim incompleta As New Glaser.CondizioniAlContorno With {.Nome = "Nuova"}
        incompleta.DatiMesiVerifica.RemoveAt(11)
        Assert.False(incompleta.WriteOnDb(db, id))
        Dim letta As New Glaser.CondizioniAlContorno
        letta.RetrieveFromId(db, id)
        Assert.Equal("Parete nord", letta.Nome)
    End Sub
End Class

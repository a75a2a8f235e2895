Imports System.Data.SqlServerCe
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The impact noise rating from a spectrum, a light double wall's formula and the one printed for a
' light wall, an acoustic row saved beside another type's row, and a thermostatic valve's presetting
' curve.
Public Class AcusticaValvoleTests

    ' Sixteen third-octave bands at 60 dB: the impact reference curve rises until the excess of
    ' the spectrum over it is at most 32 dB (30 dB at +6), so Ln,w is 60 + 6.
    <Fact> Sub Calpestio_da_spettro_alza_la_curva_di_riferimento()
        Dim ln As New Acustica_Ln
        For i As Integer = 0 To 15
            ln.vf(i) = 60
        Next
        Assert.Equal(66, ln.Calcolaf(), 3)
        Assert.Equal(30, ln.SommaScarti, 3)
    End Sub

    ' A light double wall with the "Germania" formula: 20·log 20 + 10·log 10 + 3 + 12.
    <Fact> Sub Parete_leggera_doppia_calcolata_con_la_sua_formula()
        Dim rw As New Acustica_RW With {.leggera = True, .doppia = True, .massa = 20, .d = 10, .e = 3,
                                        .formula = "Germania – doppia struttura"}
        Assert.Equal(51.02, rw.Calcola(), 2)
    End Sub

    ' The printed formula of a light wall is the one of the name chosen, for a single wall and for a
    ' double one alike.
    <Fact> Sub Parete_leggera_singola_e_doppia_stampano_la_formula_scelta()
        Assert.Equal("20·log(m') + 20·log(D) + e - 6",
                     Formula.DammiFormula(False, True, False, "IEN Galileo Ferraris 1 – singola struttura", ""))
        Assert.Equal("20·log(m') + 10·log(D) + e + 12",
                     Formula.DammiFormula(False, True, True, "Germania – doppia struttura", ""))
    End Sub

    ' A floor's acoustic row saved for a structure that already has a wall row is read back.
    <Fact> Sub Solaio_salvato_accanto_alla_parete_si_rilegge()
        Dim db = Path.Combine(Path.GetTempPath(), "acu104_" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Dim parete As New BaseAcustica With {.Rw = 40}
            Assert.True(parete.writeOnDB(cn, BaseAcustica.ETIPO.OPACA, 7))
            Dim solaio As New BaseAcustica With {.Rw = 55}
            Assert.True(solaio.writeOnDB(cn, BaseAcustica.ETIPO.SOLAIO, 7))

            Dim lettoSolaio As New BaseAcustica
            lettoSolaio.RetrieveFromDB(cn, BaseAcustica.ETIPO.SOLAIO, 7)
            Assert.Equal(55, lettoSolaio.Rw, 3)
            Dim lettaParete As New BaseAcustica
            lettaParete.RetrieveFromDB(cn, BaseAcustica.ETIPO.OPACA, 7)
            Assert.Equal(40, lettaParete.Rw, 3)
        End Using
    End Sub

    ' A presetting curve without a closing '|' keeps its last Kv point.
    <Fact> Sub Valvola_conserva_l_ultimo_punto_senza_separatore_finale()
        Dim v As New clValvolaTermostatica With {.Regolazioni = "3;0.085|2;1.234"}
        Assert.Equal({0.085, 1.234}, v.ArrayKv)
    End Sub

    ' Positions as the editor stores them (a dot, then '|') read the same under the Italian
    ' culture: half a turn stays 0.5.
    <Fact> Sub Valvola_legge_le_posizioni_decimali_in_italiano()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim v As New clValvolaTermostatica With {.Regolazioni = "1;0.25|0.5;0.12|"}
            Assert.Equal({1.0, 0.5, 0.0}, v.ArrayPos)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

End Class

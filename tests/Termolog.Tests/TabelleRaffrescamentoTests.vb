Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' Cooling tables of UNI/TS 11300 read along the right axes and corners, and saved lighting details reload whole.
Public Class TabelleRaffrescamentoTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i86g_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Prospetto C.4: air 40 °C, water 4.5 °C lies between the 40 °C corners 0.505 and 0.542.</summary>
    <Fact> Sub ProspettoC4_aria_40_acqua_4_e_mezzo_tra_gli_angoli_della_tabella()
        Assert.Equal(0.52, Termolog.clFunzioni_11300.RAFFRESCAMENTO_ProspettoC4_eta1(40, 4.5), 2)
    End Sub

    ''' <summary>Prospetto A.10: at the lower tetaE limit the value runs along D between that limit's own entries (13.5 to 15.5).</summary>
    <Fact> Sub ProspettoA10_interpola_D_sul_limite_inferiore_di_tetaE()
        Assert.Equal(14.6, Termolog.clFunzioni_11300.RAFFRESCAMENTO_ProspettoA10_Fil_d(28, 0.5), 2)
    End Sub

    ''' <summary>Prospetto A.13: at 24 °C the dew point runs along D between the 24 °C entries (4.8 to 5.5).</summary>
    <Fact> Sub ProspettoA13_interpola_D_alla_temperatura_del_limite()
        Assert.Equal(5.18, Termolog.clFunzioni_11300.RAFFRESCAMENTO_ProspettoA13_Fil_d(24, 0.5), 2)
    End Sub

    ''' <summary>DettagliIlluminazione.xml written by SalvaXML reloads every zone with its rooms.</summary>
    <Fact> Sub Illuminazione_dettagli_salvati_si_ricaricano_con_tutte_le_zone()
        Dim d = Cartella()
        Dim p As New clProgetto(d, True)
        Dim edi As New Edificio.Edificio(True)
        Dim salva As New clIlluminazione_Locali(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        salva.ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(p, d)
        For Each nome In {"Uffici", "Negozio"}
            Dim z As New Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = nome}
            z.collLocali.Add(New Edificio.clLocale_11300(p, d))
            salva.ZoneRiscaldate.Add(z)
        Next
        salva.SalvaXML()

        Dim carica As New clIlluminazione_Locali(edi, p, d, "", ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        Assert.True(carica.CaricaDaXML())
        Assert.Equal({"Uffici", "Negozio"}, carica.ZoneRiscaldate.Select(Function(z) z.Descrizione))
        Assert.All(carica.ZoneRiscaldate, Sub(z) Assert.Single(z.collLocali))
    End Sub

End Class

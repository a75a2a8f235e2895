Imports System.Drawing
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

' The Swiss and Lombardy thermal bridge abacuses, the orientation of a due-south wall and a
' window's thickness after a hit test.
Public Class AbachiPontiTermiciTests

    ' Swiss abacus 1.2 A2 (uninsulated eave, ventilated facade): U roof 0,15 and U wall 0,30 read 0,40 from the table.
    <Fact> Sub Gronda_A2_legge_il_valore_della_tabella()
        Dim p As New PonteTermicoSvizzero
        Assert.Equal(0.4, p._1_2_A2(0.15, 0.3), 6)
    End Sub

    ' Swiss abacus 6.1 U4 (pillar): a diameter outside 10-15 cm extends the row along the diameter.
    <Fact> Sub Pilastro_fuori_tabella_estrapola_sul_diametro()
        Dim p As New PonteTermicoSvizzero
        Assert.Equal(0.03, p._6_1_U_4(0.15, 8), 6)
        Assert.Equal(0.15, p._6_1_U_4(0.15, 18), 6)
    End Sub

    ' Swiss abacus 3.4 I8 (unexcavated, no floor heating): at U sol 0,40 the last row (U 0,40) keeps falling like the rows above it.
    <Fact> Sub I8_ultima_riga_continua_a_scendere()
        Dim p As New PonteTermicoSvizzero
        Assert.True(p._3_4_I8(0.4, 0.4) < p._3_4_I8(0.35, 0.4))
    End Sub

    ' Lombardy abacus SER.008 (frame flush outside, wall insulated inside): a wall U of 0,2 is in range, 0,7 is not.
    <Fact> Sub SER_008_controlla_Upar_sui_limiti_della_parete()
        Dim errore As String = ""
        Assert.True(PonteTermicoLombardo.Valida_SER(PonteTermicoLombardo.E_TIPO_PONTE.SER_008, 0.5, 3, 0.2, errore))
        Assert.False(PonteTermicoLombardo.Valida_SER(PonteTermicoLombardo.E_TIPO_PONTE.SER_008, 0.5, 3, 0.7, errore))
    End Sub

    ' A wall facing due south (gamma 0) is oriented S.
    <Fact> Sub Gamma_zero_e_sud()
        Assert.Equal("S", Struttura.GetOrientazione(0))
    End Sub

    ' Pointing at a 30 cm thick window leaves its thickness as it was.
    <Fact> Sub Finestra_cliccata_tiene_lo_spessore()
        Dim f As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA) With {.Spessore = 0.3F}
        f.Grafica.Punti.Add(New PointF(0, 0))
        f.Grafica.Punti.Add(New PointF(1, 0))
        f.Grafica.Punti.Add(New PointF(1, 0.3F))
        f.Grafica.Punti.Add(New PointF(0, 0.3F))
        Assert.True(f.PuntoNelSerramento(0.5F, 0.15F))
        Assert.Equal(0.3F, f.Spessore)
    End Sub

End Class

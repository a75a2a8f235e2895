Imports TERMOLOG.Archivi.Contabilizzazione
Imports Xunit

' A radiator branch (no valve Kv) whose pipe diameter is left empty has no pipe loss to compute; the head left to its
' valve is the whole available head (500), not an infinite or undefined number.
Public Class TerminaleSenzaDiametroTests

    <Fact> Sub Terminale_senza_diametro_lascia_alla_valvola_tutta_la_prevalenza()
        Dim t As New TerminaleEmissione With {.TerminaleSX = True, .WSx = 1163, .DiametroSx = "", .LunghezzaTuboSx = 2000,
                                              .KvSx = 0, .CsiSx = 2, .Temperatura = 70, .DeltaHDisp = 500}
        t.Calcola(10)

        Assert.Equal(100, t.GSx, 6)
        Assert.Equal(0.0, t.DeltaHcircSx)
        Assert.Equal(500.0, t.DeltaHValvSx)
    End Sub

End Class

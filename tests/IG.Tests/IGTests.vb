Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG
Imports Xunit

Public Class IGTests

    ' Assigning a structure to façade groups: the groups already written are shown as tokens and
    ' OK writes the chosen ones back, joined by ";".
    <Fact>
    Public Sub GruppoDellaStrutturaRiscrittoDaiToken()
        Dim s As New Struttura(Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE)
        s.Grafica.Gruppo = "Facciata N;Copertura;"
        Using f As New frmEdificio_Gruppo With {.Struttura = s}
            f.Show()
            Application.DoEvents()
            f.AcceptButton.PerformClick()
        End Using
        Assert.Equal("Facciata N;Copertura", s.Grafica.Gruppo)
    End Sub

    ' A command added to the IG's bar goes into the group its tag names; clicking the copy there
    ' reaches the IG through eventoClick.
    <Fact>
    Public Sub PulsanteNelGruppoDelTag()
        Dim bar As New ctrBarraComandi, cliccato As Object = Nothing
        AddHandler bar.eventoClick, Sub(s, e) cliccato = s
        bar.AggiungiPulsante(New DevComponents.DotNetBar.ButtonItem("btnSfondo", "Sfondo") With {.Tag = "D"}, False)
        bar.ContainerSfondo.SubItems(0).RaiseClick()
        Assert.Equal("btnSfondo", DirectCast(cliccato, DevComponents.DotNetBar.ButtonItem).Name)
        Assert.False(bar.isEmpty())
    End Sub

    ' Rotating the drawing: the angle confirmed with OK is offered again the next time.
    <Fact>
    Public Sub AngoloDiRotazioneRicordato()
        Using f As New frmRuota
            f.Show()
            f.Angolo = 30
            f.AcceptButton.PerformClick()
        End Using
        Using f As New frmRuota
            f.Show()
            Application.DoEvents()
            Assert.Equal(30.0, f.Angolo)
            f.Close()
        End Using
    End Sub
End Class

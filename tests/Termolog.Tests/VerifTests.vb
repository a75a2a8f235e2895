Imports Xunit
Imports Termolog.VerificheDiLegge
Imports TERMOLOG.Archivi

Public Class VerifTests

    Private Shared Function Elemento(valore As Double, limite As Double, Optional tag As String = "") As clElementoVerificato
        Dim e As New clElementoVerificato With {.Tag = tag, .Nome = "EPgl,tot", .Descrizione = "EPgl,tot", .Valore = valore, .Limite = limite, .Um = "kWh/m²a"}
        e.Verificato = e.Valore <= e.Limite
        e.VerificaOK = e.NotNaN
        Return e
    End Function

    Private Shared Function NuovoProgetto() As String
        ClGlobal.prog = New clProgetto
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "verif_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        ClGlobal.folderTemp = cartella
        Return cartella
    End Function

    <Fact>
    Public Sub Legge90_UnaVerificaRichiestaNonSuperataBocciaIlProgetto()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Ep.VerificaRichiesta = True
        v.Ep.ElementiVerificati.Add(Elemento(42, 50))
        Assert.True(v.Verificato)

        v.Ep.ElementiVerificati.Add(Elemento(61.5, 50))
        Assert.Equal(2, v.Ep.NrVerifiche)
        Assert.Equal(1, v.Ep.NrVerificati)
        Assert.False(v.Verificato)

        ' a check that is not required never blocks
        v.Ep.VerificaRichiesta = False
        Assert.True(v.Verificato)
    End Sub

    <Fact>
    Public Sub Legge90_ValoreNonCalcolabileNonContaTraLeVerifiche()
        Dim v As New clVerifica With {.VerificaRichiesta = True}
        v.ElementiVerificati.Add(Elemento(Double.NaN, 50))
        Assert.False(v.ElementiVerificati(0).VerificaOK)
        Assert.Equal(0, v.NrVerifiche)
        Assert.True(v.Verificata)
    End Sub

    <Fact>
    Public Sub Legge90_EpiRichiestoDecideDlgs28()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Dlgs_28_QrW.VerificaRichiesta = True
        v.Dlgs_28_QrW.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 30, .Limite = 50, .Verificato = False, .VerificaOK = True})
        Assert.False(v.Verificato)

        v.Dlgs_28_Epi.VerificaRichiesta = True
        v.Dlgs_28_Epi.ElementiVerificati.Add(Elemento(80, 95))
        Assert.True(v.Verificato)
    End Sub

    <Fact>
    Public Sub Legge90_MuffaRichiestaSenzaElementiBoccia()
        NuovoProgetto()
        Dim v As New clVerificheLegge90
        v.Muffa.VerificaRichiesta = True
        Assert.True(v.Muffa.Verificata)
        Assert.False(v.Verificato)
    End Sub

    <Fact>
    Public Sub RendimentoImpianti_EtaRichiestaSostituisceCaldaiaEPompa()
        Dim r As New clVerificaRendimentiImpianti With {.VerificaRichiesta = True}
        r.RendimentoCaldaia.VerificaRichiesta = True
        ' efficiencies pass at or above their limit
        r.RendimentoCaldaia.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 0.86, .Limite = 0.9, .Verificato = False, .VerificaOK = True})
        r.EfficienzaPdc.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 2.8, .Limite = 2.6, .Verificato = True, .VerificaOK = True})
        Assert.Equal(2, r.NrVerifiche)
        Assert.False(r.Verificata)

        r.Eta.VerificaRichiesta = True
        r.Eta.ElementiVerificati.Add(New clElementoVerificato With {.Valore = 0.8, .Limite = 0.75, .Verificato = True, .VerificaOK = True})
        Assert.Equal(1, r.NrVerifiche)
        Assert.True(r.Verificata)
    End Sub

    <Fact>
    Public Sub IlluminamentoNaturale_QuotaDeiLocaliPerLimite()
        Dim lux As New clVerificaDoppiaPercentuale With {.VerificaRichiesta = True}
        For i = 1 To 4
            lux.ElementiVerificati.Add(New clElementoVerificatoDoppio With {.VerificaOK = True, .Verificato = (i <= 2), .Verificato2 = (i <= 3)})
        Next
        ' 2 of 4 rooms over the upper limit (50% needed), 3 of 4 over the lower one (95% needed)
        Assert.True(lux.Verificata)
        Assert.False(lux.Verificata2)
    End Sub

    <Fact>
    Public Sub Legge90_SalvataERiletta()
        Dim cartella = NuovoProgetto()
        Try
            Dim v As New clVerificheLegge90
            v.Ep.VerificaRichiesta = True
            v.Ep.ElementiVerificati.Add(Elemento(61.5, 50, "-1"))
            v.Ep.ElementiVerificati.Add(Elemento(Double.NaN, 20))
            v.TrasmittanzaPartizioni.VerificaRichiesta = True
            v.TrasmittanzaPartizioni.ElementiVerificati.Add(New clElementoVerificatoValorePrima With {.Descrizione = "Solaio", .ValorePrima = 1.2, .Valore = 0.7, .Limite = 0.8, .Verificato = True, .VerificaOK = True})
            v.DGP_162.VerificaRichiesta = True
            v.DGP_162.ElementiVerificati.Add(New clElementoVerificatoDoppio With {.Descrizione = "n50", .Valore = 1.5, .Limite = 1, .Limite2 = 2, .Verificato = False, .Verificato2 = True, .VerificaOK = True})
            v.Serialize("CERT", "S1")

            Assert.True(IO.File.Exists(IO.Path.Combine(cartella, "VerificheLegge90_CERT_S1.xml")))
            Dim l = clVerificheLegge90.DeSerialize("CERT", "S1")
            Assert.Equal(2, l.Ep.ElementiVerificati.Count)
            Assert.Equal("-1", l.Ep.ElementiVerificati(0).Tag)
            Assert.Equal(61.5, l.Ep.ElementiVerificati(0).Valore)
            Assert.False(l.Ep.ElementiVerificati(0).Verificato)
            Assert.True(Double.IsNaN(l.Ep.ElementiVerificati(1).Valore))
            Assert.Equal(1.2, l.TrasmittanzaPartizioni.ElementiVerificati(0).ValorePrima)
            Assert.True(l.DGP_162.ElementiVerificati(0).Verificato2)
            Assert.Equal(2.0, l.DGP_162.ElementiVerificati(0).Limite2)
            Assert.True(l.TrasmittanzaPartizioni.VerificaRichiesta)
            Assert.False(l.Verificato)
            Assert.Null(clVerificheLegge90.DeSerialize("ALTRA", "S1"))
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub CAM_TemperaturaOperanteOrariaSalvataERiletta()
        Dim cartella = NuovoProgetto()
        Try
            Dim cam As New clVerificheLeggeCAM
            Dim locale As New clVerificaOraria With {.Tag = "ZR|LOC| 20| 25.4", .Nome = "UI - Zona - Soggiorno", .Descrizione = "UI - Zona - Soggiorno", .Data = New Date(2010, 7, 21), .VerificaRichiesta = True}
            For ora = 0 To 2
                Dim top As New clElementoVerificatoValorePrima With {.Tag = "7|21|" & ora + 1, .Um = "°C", .ValorePrima = 27 + ora, .Limite = 4}
                top.Valore = Math.Abs(top.ValorePrima - 25.4)
                top.Verificato = top.Valore < top.Limite
                top.VerificaOK = top.NotNaN
                locale.ElementiVerificati.Add(top)
            Next
            cam.TemperaturaOperanteLocali.Add(locale)
            cam.Serialize("CERT")

            Dim l = clVerificheLeggeCAM.DeSerialize("CERT")
            Dim r = l.TemperaturaOperanteLocali.Single
            Assert.Equal(locale.Tag, r.Tag)
            Assert.Equal(locale.Nome, r.Nome)
            Assert.Equal(locale.Data, r.Data)
            Assert.Equal(3, r.NrVerifiche)
            ' 29 °C is 3.6 from 25.4 (passes), the others pass too
            Assert.Equal(3, r.NrVerificati)
            Assert.Equal(29.0, r.ElementiVerificati(2).ValorePrima)
        Finally
            IO.Directory.Delete(cartella, True)
        End Try
    End Sub

End Class

Imports Xunit

Public Class StruttureTests

    ''' <summary>The OCR structure wizard reads layer values typed in Italian style: thousands dots dropped, the decimal comma made a point, units left out.</summary>
    <Fact> Sub Valori_letti_dalla_tabella_OCR_con_virgola_decimale_e_separatore_delle_migliaia()
        Assert.Equal("1234.5", Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("1.234,5 kg/m³"))
        Assert.Equal("0.035", Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("λ = 0,035"))
        Assert.Equal(0.0, Val(Termolog.ctrWizard_OCRColonne.sitemaStringaNumerica("n.d.")))
    End Sub

End Class

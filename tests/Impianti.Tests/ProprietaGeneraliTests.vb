Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class ProprietaGeneraliTests

    ' The plant's general properties (the panel the plant window shows when nothing is selected): with one generator
    ' drawn, the supply temperature and ΔT typed there reach that generator.
    <Fact>
    Public Sub ProprietaGenerali_MandataEDeltaTAlGeneratore()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Using f As New frmMainImpianti
            Dim ig = CType(GetType(frmMainImpianti).GetProperty("Ig1", flags).GetValue(f), TERMOLOG.IG.IG)
            ig.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.IG_PT_DISEGNA_GENERATORE)
            ig.Aggiungi_Impianto_Generatore(-5, 0)
            Dim gen = ig.pImpianto.collOggetti.OfType(Of clGeneratore)().Single()
            GetType(TERMOLOG.IG.IG).GetMethod("Impianti_Selezione_Mostra_Impianto", flags).Invoke(ig, Nothing)
            Dim pannello = CType(GetType(TERMOLOG.IG.IG).GetField("_ctrPropImpianto", flags).GetValue(ig), Control)
            pannello.Controls.Find("txtTempMandata", True)(0).Text = "65"
            pannello.Controls.Find("txtSaltoTermico", True)(0).Text = "15"
            Assert.Equal(65.0F, CSng(gen.istanzaDisegno.Tf))
            Assert.Equal(15.0F, CSng(gen.istanzaDisegno.DeltaTemp))
        End Using
    End Sub
End Class

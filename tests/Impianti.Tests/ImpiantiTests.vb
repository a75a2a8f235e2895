Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class ImpiantiTests

    ' The radiator efficiency chart: radiators of equal Qn and n are listed once, one curve per
    ' temperature drop (5..20) is drawn, and the working point is the radiator's output at the
    ' plant's supply temperature and drop.
    <Fact>
    Public Sub EfficienzaRadiatoriPuntoDiLavoro()
        ClGlobal.impi = New clImpianto2 With {.TMandata = 70, .DeltaT = 10}
        ClGlobal.impi.collOggetti = New clCollezioneOggetti
        For Each qn In New Single() {1500, 1500, 900}
            ClGlobal.impi.collOggetti.Add(New clRadiatore With {.Qn = qn, .n = 1.3})
        Next
        Using c As New ctrEfficienzaRadiatori With {.Confronta = False}
            c.New_Load()
            Dim cmb = CType(c.Controls.Find("cmbRad", True)(0), ComboBox)
            Dim g = CType(c.Controls.Find("CtrGraficoRisultati2", True)(0), ctrGraficoRisultati)
            Assert.Equal(2, cmb.Items.Count)
            Assert.Equal(4, g.PuntiDiLavoro.Count)
            Dim rad = CType(cmb.SelectedItem, clRadiatore)
            Assert.Equal(1500.0F, rad.Qn)
            Assert.Equal(rad.GetCoefficienti(0, 0, 0, 0) * 1500 * 0.9 ^ 1.3, g.puntodilavoroY, 0)
            Assert.Equal(70.0, g.puntodilavoroX)
        End Using
    End Sub
End Class

Imports TERMOLOG.Archivi
Imports TERMOLOG.Impianti
Imports Xunit

Public Class ImpiantiTests

    Private Shared Function Ctl(Of T As Control)(f As Form, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    ' The what-if scenario of a new generator: it proposes a supply 10° below the plant's and the
    ' plant's drop, and OK writes the chosen scenario into the plant (a drop of 0 is saved as 10).
    <Fact>
    Public Sub ScenarioNuovoGeneratoreScrittoNellImpianto()
        Dim imp As New clImpianto2 With {.TMandata = 70, .DeltaT = 10}
        Using f As New frmScenario With {.pImpianto = imp, .pEdificio = New Edificio.Edificio}
            f.Show()
            Assert.Equal("60", Ctl(Of Control)(f, "txtTf").Text)
            Ctl(Of CheckBox)(f, "chkSostGen").Checked = True
            Ctl(Of Control)(f, "txtDeltaT").Text = "0"
            Ctl(Of Button)(f, "OK_Button").PerformClick()
        End Using
        Assert.True(imp.Scenario_SostGen)
        Assert.Equal(60.0F, imp.Scenario_TMandata)
        Assert.Equal(10.0F, imp.Scenario_DeltaT)
    End Sub
End Class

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

    ' The plant window saves the project folder into the .ImY file and opens it back; a second save keeps the first
    ' as ".back".
    <Fact>
    Public Sub SalvaEApreIlProgettoDellImpianto()
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "imp_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        Dim file = cartella & ".ImY"
        Using f As New frmMainImpianti
            GetType(frmMainImpianti).GetProperty("FolderTemp", flags).SetValue(f, cartella)
            GetType(frmMainImpianti).GetProperty("pNomeImpiantoCorrente", flags).SetValue(f, file)
            IO.File.WriteAllText(IO.Path.Combine(cartella, "impianto.xml"), "<Impianto/>")
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Assert.True(f.IO_ComprimiProgettoCorrente())
            Assert.True(IO.File.Exists(file & ".back"))
            IO.Directory.Delete(cartella, True)
            f.IO_DecomprimiProgettoCorrente()
            Assert.Equal("<Impianto/>", IO.File.ReadAllText(IO.Path.Combine(cartella, "impianto.xml")))
        End Using
    End Sub
End Class

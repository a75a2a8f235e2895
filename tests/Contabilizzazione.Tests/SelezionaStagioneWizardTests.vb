Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Contabilizzazione
Imports Xunit

' The season chooser with nothing to choose, and the simple wizard's UNI EN 442 radiators
' without a radiator model.
Public Class SelezionaStagioneWizardTests

    ' The windows read the archive in the user's folder, where the program's setup puts it.
    Shared Sub New()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
    End Sub

    ''' <summary>Closes each message box as it opens.</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                   m.BeginInvoke(New Action(AddressOf m.Close))
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Iterator Function Tutti(c As Control) As IEnumerable(Of Control)
        Yield c
        For Each x As Control In c.Controls
            For Each y In Tutti(x)
                Yield y
            Next
        Next
    End Function

    ' Copy readings from another season (the season's "Copia" link) when the condominium has only the current season:
    ' the chooser's list is empty, and OK leaves it open with nothing chosen instead of crashing.
    <Fact>
    Public Sub SelezionaStagione_SoloLaStagioneCorrente_OKNonChiudeNeSceglie()
        Dim condo As New Condominio With {.Nome = "Stagioni"}
        Dim sta As New Stagione With {.Nome = "Stagione 2025-2026"}
        condo.Contabilizzazione.Stagioni.Add(sta)
        Globale.ilCondo = condo
        Using f As New frmSelezionaStagione
            f.GUID_Escludere = sta.GUID
            f.Show()
            Application.DoEvents()
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal("", f.GUID_StagioneSelezionata)
        End Using
    End Sub

    ' New condominium from the wizard with radiators computed by UNI EN 442 and no radiator model (the shipped archive
    ' has none): Finish asks for the model and leaves the wizard open, instead of making radiators without size and Qn.
    <Fact>
    Public Sub WizardNuovoCondominio_UNIEN442SenzaModello_ChiedeIlRadiatore()
        Globale.ilCondo = New Condominio
        Dim t = ChiudiMessaggi()
        Using w As New frmWizard
            w.Show()
            Application.DoEvents()
            Dim wiz = w.Controls.Find("Wizard1", True)(0)
            Dim pulsante = Function(testo As String) Tutti(wiz).OfType(Of Button).First(Function(b) b.Text = testo)
            CType(w.Controls.Find("RadioButton1", True)(0), RadioButton).Checked = True
            pulsante("Next >").PerformClick()
            w.Controls.Find("txtCondominio", True)(0).Text = "Condominio Aurora"
            pulsante("Next >").PerformClick()
            pulsante("Next >").PerformClick()
            CType(w.Controls.Find("cmbMetodoCalcolo", True)(0), ComboBox).SelectedIndex = 1
            pulsante("Finish").PerformClick()
            Application.DoEvents()
            Assert.NotEqual(DialogResult.OK, w.DialogResult)
        End Using
        t.Dispose()
        Assert.Empty(Globale.ilCondo.Edifici)
    End Sub
End Class

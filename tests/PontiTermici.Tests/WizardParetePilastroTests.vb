Imports Xunit
Imports PONTITERMICI

' The wall-with-pillar wizard finished before its conditions page, and with its pillar insulated.
Public Class WizardParetePilastroTests

    ' the bridge's FEM calculation, past the licence check as frmMain's Calcolo tab runs it, within the wait
    Private Shared Function Psi(ponte As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM) As Double
        TERMOLOG.Archivi.Globale.ilPonte = ponte
        Using f As New Form With {.Size = New Size(1300, 800)}, c As New ctrCalcolo With {.Dock = DockStyle.Fill}
            f.Controls.Add(c) : f.Show() : Application.DoEvents()
            Dim finito = False
            AddHandler c.CalcoloTerminato, Sub() finito = True
            c.New_Load()
            Dim fine = Now.AddSeconds(90)
            Do Until finito OrElse Now > fine
                Application.DoEvents() : Threading.Thread.Sleep(20)
            Loop
            Return ponte.CalcoloPSI.PsiE
        End Using
    End Function

    Private Shared Function Pagina(w As frmWizard, nome As String) As Boolean
        Return CType(WizardBridgeTests.Campo(w, "Wizard1"), DevComponents.DotNetBar.Wizard).SelectedPage Is WizardBridgeTests.Campo(w, nome)
    End Function

    ' Finish on the pillar page: the bridge takes the conditions page's default temperatures and its Ψ is that of the
    ' wizard gone through (about 0,9 W/mK), not NaN
    <Fact>
    Public Sub FinishBeforeConditionsGivesPsi()
        Dim ponte = WizardBridgeTests.PonteDalWizard("btnPareteConPilastro", Function(w) Pagina(w, "WizardPageDimensioniStruttura"))
        Assert.Equal(20.0, ponte.TemperaturaInterna)
        Assert.InRange(Psi(ponte), 0.6, 1.4)
    End Sub

    ' "Pilastro isolato" ticked: the list holds the archive's insulating materials, the first one chosen is the
    ' insulation's material and the insulated pillar gets its Ψ, below the bare pillar's
    <Fact>
    Public Sub InsulatedPillarUsesArchiveInsulation()
        Dim isolante As String = Nothing
        Dim ponte = WizardBridgeTests.PonteDalWizard("btnPareteConPilastro",
            Function(w)
                If Pagina(w, "WizardPageIsolamentoStruttura") AndAlso isolante Is Nothing Then
                    Dim iso = WizardBridgeTests.Campo(w, "ctrWizard_Isolamento1")
                    CType(WizardBridgeTests.Campo(iso, "chkIsolamento1"), CheckBox).Checked = True
                    Dim combo = CType(WizardBridgeTests.Campo(iso, "cmbIsolante1"), DevComponents.DotNetBar.Controls.ComboTree)
                    combo.SelectedNode = combo.Nodes(0)
                    isolante = combo.Nodes(0).Text
                End If
                Return False
            End Function)
        Assert.Contains(ponte.Poligoni.Cast(Of TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono), Function(p) p.Materiale.Nome = isolante AndAlso p.Materiale.Lambda < 0.1)
        Dim valore = Psi(ponte)
        Assert.True(valore > 0 AndAlso valore < 0.6, "Psi " & valore)
    End Sub
End Class

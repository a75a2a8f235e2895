Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The pipes of a generator's generation circuit, edited in its dialog.
Public Class CircuitoGenerazioneUTATests

    ' A pipe deleted in the dialog stays with the generator when the dialog is cancelled.
    <Fact> Sub Tubo_eliminato_e_poi_annullato_resta_al_generatore()
        Dim g As New clSingoloCogeneratore("", "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        g.Tubazioni_GU_2013.Add(New clTubazione With {.Descrizione = "Mandata", .Lunghezza = 5})
        ' Answers Yes to the confirmation of the deletion.
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                       m.BeginInvoke(New Action(Sub() m.DialogResult = DialogResult.Yes))
                                   Next
                               End Sub
            t.Start()
            Using f As New frmCircuitoGenerazioneUTA(Nothing, Nothing, "", g)
                f.Show()
                Application.DoEvents()
                Dim griglia = CType(f.Controls.Find("GridTubazioni", True)(0), Syncfusion.Windows.Forms.Grid.GridControl)
                griglia.CurrentCell.MoveTo(1, 1)
                CType(f.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("PasteToolStripButton").PerformClick()
                Assert.Equal("", griglia(1, 5).Text)
                CType(f.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
            End Using
        End Using
        Assert.Equal({"Mandata"}, g.Tubazioni_GU_2013.Select(Function(x) x.Descrizione).ToArray())
    End Sub

End Class

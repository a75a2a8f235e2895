Imports TERMOLOG.INAIL
Imports Xunit

Public Class SelezionaVasoTests

    ' The group page's vessel picker (helperInail.SelezionaVaso): its window shows the search tree whole, with room for
    ' the archive's vessels; a type opened and its first vessel picked, Seleziona gives back that vessel's id.
    <Fact>
    Public Sub SelezionaVaso_ListaVisibileEVasoScelto()
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(INAILTests).TypeHandle)
        Dim scelto = -1, visto = -1
        Dim finestra, area As Rectangle
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of RensaTra.SearchAndEdit.FormSearchAndSelect).ToList()
                                       t.Stop()
                                       Dim albero = CType(f.Controls.Find("TreeRicerca", True)(0), DevComponents.AdvTree.AdvTree)
                                       finestra = f.RectangleToScreen(f.ClientRectangle)
                                       area = albero.RectangleToScreen(albero.ClientRectangle)
                                       Try
                                           albero.Nodes(0).Expand()
                                           Dim vaso = CType(albero.Nodes(0).Nodes(0), DevComponents.AdvTree.Node)
                                           albero.SelectedNode = vaso
                                           visto = CInt(vaso.Name)
                                           CType(f.Controls.Find("btnSeleziona", True)(0), Button).PerformClick()
                                       Finally
                                           If f.Visible Then f.Close()
                                       End Try
                                   Next
                               End Sub
            t.Start()
            scelto = helperInail.SelezionaVaso()
        End Using
        Assert.True(finestra.Contains(area), finestra.ToString() & " " & area.ToString())
        Assert.True(area.Height >= 200 AndAlso area.Width >= 400, area.ToString())
        Assert.True(visto > 0)
        Assert.Equal(visto, scelto)
    End Sub

End Class

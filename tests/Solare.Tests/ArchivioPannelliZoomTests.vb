Imports TERMOLOG.Solare
Imports Xunit

' The panel archive picked from, and the sun chart's zoom to extents.
Public Class ArchivioPannelliZoomTests

    ' The solar panels' archive opened to pick a panel (the thermal window's archive button opens it so): a panel of the
    ' archive selected and OK pressed gives the caller that panel and an OK (OK only closed the window, so the caller
    ' saw no panel chosen).
    <Fact>
    Public Sub OKDellArchivioRestituisceIlPannelloScelto()
        Using f As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE, IO.Path.GetTempPath(), True)
            f.Show()
            ' the tree lists the archive's panels once their load in the background has ended (a tree still loading took
            ' no selection)
            Const NP = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim lista = GetType(frmView).GetField("ctrSel", NP).GetValue(f)
            Dim carica = CType(GetType(ctrAlberoPannelli).GetProperty("BackgroundWorker1", NP).GetValue(lista), System.ComponentModel.BackgroundWorker)
            Do
                Application.DoEvents()
            Loop While carica.IsBusy
            ' a brand of the archive and its panel, as the tree lists them
            Dim albero = CType(f.Controls.Find("AdvTree1", True).Single(), DevComponents.AdvTree.AdvTree)
            Dim marca As New DevComponents.AdvTree.Node("Marca") With {.Tag = 1}
            Dim pannello As New DevComponents.AdvTree.Node("Modello") With {.Tag = 2, .Name = "E7"}
            marca.Nodes.Add(pannello)
            albero.Nodes.Add(marca)
            albero.SelectedNode = pannello
            CType(f.Controls.Find("btnOK", True).Single(), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Equal(7, f.idSelezionato)
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    ' The sun chart in its circular view with a drawing imported as background and then hidden, zoomed to extents: the
    ' chart stays centred (the hidden drawing's extents came back as the unset MaxValue/MinValue bounds, and the
    ' zoom moved the chart to NaN, off the screen).
    <Fact>
    Public Sub ZoomTuttoConSfondoNascosto()
        Using c As New ctrCartaSolare(45, "Milano", "MI")
            c.settaCircolare(True)
            GetType(ctrCartaSolare).GetField("sfondoDaImportare", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(c, New TERMOLOG.Archivi.DXF.SfondoDXF With {.Visibile = False})
            c.ZoomTutto()
            Dim campo = Function(nome As String) CSng(GetType(ctrCartaSolare).GetField(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c))
            Assert.Equal(0.0F, campo("p_DeltaX"))
            Assert.Equal(0.0F, campo("p_DeltaY"))
        End Using
    End Sub
End Class

Imports System.Reflection
Imports Xunit

Public Class ProgettaTests

    ' The materials panel of the structure window on a copy of the archive, loaded as the window does.
    Private Shared Function Albero(vetro As Boolean) As DevComponents.AdvTree.AdvTree
        Dim db = IO.Path.Combine(IO.Path.GetTempPath(), "prog_" & Guid.NewGuid().ToString("N") & ".sdf")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Dim pannello As New Termolog.ctrOpaca_Materiali
        pannello.isvetro = vetro
        pannello.nomeDB = db
        pannello.New_Load()
        pannello.selezionaTutti()
        Return CType(GetType(Termolog.ctrOpaca_Materiali).GetField("_TWElencoMateriali", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pannello), DevComponents.AdvTree.AdvTree)
    End Function

    ' "Tutti" lists every material of the archive under its category, the surface films apart.
    <Fact>
    Public Sub Materiali_TuttiPerCategoria()
        Dim tree = Albero(False)
        Dim gruppi = tree.Nodes.Cast(Of DevComponents.AdvTree.Node).ToDictionary(Function(n) n.Text, Function(n) n.Nodes.Count)
        Assert.Equal(6, gruppi("Adduttanze"))
        Assert.Equal(7, gruppi("Generici"))
    End Sub

    ' A glazing lists only films, panes and gas gaps: the archive's walling materials stay out.
    <Fact>
    Public Sub Materiali_VetroSenzaMaterialiOpachi()
        Dim tree = Albero(True)
        Assert.Equal({"Adduttanze (6)", "Gas (5)", "Vetri (2)"}, tree.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text).ToArray())
    End Sub
End Class

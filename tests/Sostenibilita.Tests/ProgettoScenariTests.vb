Imports System.Reflection
Imports Xunit

Public Class ProgettoScenariTests

    ' A project whose costs and lighting hours have decimals is saved and reopened in the Italian culture: the values
    ' come back as saved (they were read ten times too large, the saved "195.5" taken as 1955).
    <Fact>
    Public Sub Progetto_CostiDecimaliRiapertiComeSalvati()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim p As New ProgettoSostenibilita.clSostenibilita With {.Costo_Cappotto = 195.5F, .Sostenibilita_OreLuci = 6.5F}
            Dim letto = RiapriProgetto(p)
            Assert.Equal(195.5F, letto.Costo_Cappotto)
            Assert.Equal(6.5F, letto.Sostenibilita_OreLuci)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' A project saved before the monthly reductions were stored is reopened: it gets its twelve months back
    ' (the reader ran past the project's end for them and left the list empty).
    <Fact>
    Public Sub Progetto_SenzaRiduzioniMensiliHaDodiciMesi()
        Dim letto As New ProgettoSostenibilita.clSostenibilita
        Using r = Xml.XmlReader.Create(New IO.StringReader("<Sostenibilita><S1> 0</S1><S2> 1</S2><S29> .2</S29></Sostenibilita>"))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Assert.Equal(12, letto.Sostenibilita_RiduzioneHC_gg.Count)
    End Sub

    ' A project not yet calculated has no generators and no needs, so the results panels stay hidden
    ' (both answers were True).
    <Fact>
    Public Sub Progetto_NonCalcolatoSenzaGeneratoriNeFabbisogni()
        Dim p As New ProgettoSostenibilita.clSostenibilita
        Assert.False(p.haGeneratori())
        Assert.False(p.haFabbisogni())
    End Sub

    ' Scenarios 1 and 3 (scenario 2 deleted): moving scenario 1 down swaps it with scenario 3, the next one in the
    ' list (nothing moved, as there is no scenario 2).
    <Fact>
    Public Sub Scenari_SpostaGiuOltreUnBuco()
        Dim cartella = ImpostaScenari("uno", Nothing, "tre")
        Using f As New frmScenari
            f.New_Load()
            Dim albero = CType(Prop(f, "AdvTree1"), DevComponents.AdvTree.AdvTree)
            albero.SelectedNode = albero.Nodes(0)
            GetType(frmScenari).GetMethod("btnElimina_tuttigliscenari_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Prop(f, "btnScenario_SpostaGiu"), EventArgs.Empty})
        End Using
        Assert.Equal("tre", IO.File.ReadAllText(IO.Path.Combine(cartella, "scenario_1", "commento.txt")))
        Assert.Equal("uno", IO.File.ReadAllText(IO.Path.Combine(cartella, "scenario_3", "commento.txt")))
    End Sub

    ' A scenario saved without a comment shows none (it showed the comment of the scenario before it).
    <Fact>
    Public Sub Scenari_SenzaCommentoNonMostraIlPrecedente()
        ImpostaScenari("uno", "")
        IO.File.Delete(IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "scenario_2", "commento.txt"))
        Using f As New frmScenari
            f.New_Load()
            Dim albero = CType(Prop(f, "AdvTree1"), DevComponents.AdvTree.AdvTree)
            Assert.Equal("", albero.Nodes(1).Tooltip)
        End Using
    End Sub

    Private Shared Function RiapriProgetto(p As ProgettoSostenibilita.clSostenibilita) As ProgettoSostenibilita.clSostenibilita
        Dim sb As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb)
            p.WriteXml(w)
        End Using
        Dim letto As New ProgettoSostenibilita.clSostenibilita
        Using r = Xml.XmlReader.Create(New IO.StringReader(sb.ToString))
            r.MoveToContent()
            letto.ReadXml(r)
        End Using
        Return letto
    End Function

    ' The project's temporary folder with one scenario folder per comment (Nothing: no folder for that number).
    Private Shared Function ImpostaScenari(ParamArray commenti() As String) As String
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella
        For i = 0 To commenti.Length - 1
            If commenti(i) Is Nothing Then Continue For
            Dim s = IO.Directory.CreateDirectory(IO.Path.Combine(cartella, "scenario_" & (i + 1).ToString)).FullName
            IO.File.WriteAllText(IO.Path.Combine(s, "commento.txt"), commenti(i))
        Next
        Return cartella
    End Function

    Private Shared Function Prop(f As Object, nome As String) As Object
        Return f.GetType().GetProperty(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function
End Class

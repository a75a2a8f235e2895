Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' The Strutture ribbon's "Wizard" opens the structures wizard; what its Crea writes reaches the project's
' structures list, the roof under Coperture and the window with its shutter box.
Public Class WizardStruttureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Iterator Function Discendenti(n As DevComponents.AdvTree.Node) As IEnumerable(Of DevComponents.AdvTree.Node)
        For Each figlio As DevComponents.AdvTree.Node In n.Nodes
            Yield figlio
            For Each d In Discendenti(figlio)
                Yield d
            Next
        Next
    End Function

    <Fact> Sub Wizard_dal_ribbon_copertura_tra_le_coperture_e_serramento_con_cassonetto()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTabStrutture").RaiseClick()

        ' the wizard as the user fills it: roofs and windows only, one 120×140 window with (not insulated) shutter boxes
        Dim coperture As New List(Of String), finestre As New List(Of Integer)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim w = Application.OpenForms.OfType(Of Termolog.frmWizard_Strutture).FirstOrDefault()
                               If w Is Nothing Then Return
                               t.Stop()
                               Dim c = CType(Campo(w, "CtrStrutture_Wizard1"), Termolog.ctrStrutture_Wizard)
                               For Each nome In {"chkPareti", "chkSoffitti", "chkPavimenti", "chkPorte"}
                                   CType(Campo(c, nome), CheckBox).Checked = False
                               Next
                               Dim avanti = CType(Campo(c, "btnAvanti"), Button)
                               avanti.PerformClick()
                               avanti.PerformClick()
                               Dim serramenti = Campo(c, "ctrSerramenti")
                               Dim griglia = CType(Campo(serramenti, "gridFinestre"), Syncfusion.Windows.Forms.Grid.GridControl)
                               griglia(1, 2).CellValue = 120
                               griglia(1, 3).CellValue = 140
                               CType(Campo(serramenti, "chkCassonetti"), CheckBox).Checked = True
                               avanti.PerformClick()
                               coperture.AddRange(c.listaOpache.Where(Function(o) o.Disposizione = "Orizzontale").Select(Function(o) o.Nome))
                               finestre.AddRange(c.listaFinestre.Select(Function(o) o.Id))
                           End Sub
        t.Start()
        Try
            Campo(f, "btnStrutture_Wizard").RaiseClick()
        Finally
            t.Dispose()
        End Try

        Dim wizard = Application.OpenForms.OfType(Of Termolog.frmWizard_Strutture).FirstOrDefault()
        Assert.Null(wizard)
        Dim albero = CType(Campo(Campo(Campo(f, "CtrHOME_DatiGenerali_Strutture1"), "CtrSELEZIONE_Strutture1"), "AdvTree1"), DevComponents.AdvTree.AdvTree)
        Dim gruppo = albero.Nodes.Cast(Of DevComponents.AdvTree.Node).Single(Function(n) n.Name = "&&&SC")
        Assert.NotEmpty(coperture)
        Assert.All(coperture, Sub(nome) Assert.Contains(Discendenti(gruppo), Function(n) n.Text = nome))

        Dim serramento As New Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
        serramento.RetrieveFromId(ClGlobal.File_DB, Assert.Single(finestre), Nothing)
        Dim riga = Assert.Single(serramento.Finestre_Associazioni)
        ' The project's structures held in memory already hold the new box, so the association carries its name
        Assert.Equal("Cassonetto", riga.Descrizione)
        Assert.Equal(CInt(Finestra.E_ASSOCIAZIONE.ElementoTipo.Precalcolata), riga.Tipo)
        Assert.Equal(1.2, riga.Lunghezza, 6)
        Dim cassonetto As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        cassonetto.RetrieveFromId(ClGlobal.File_DB, riga.IDStruttura)
        Assert.Equal(Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO, cassonetto.Tipo)
        Assert.Equal(6.0, cassonetto.U)
        Assert.False(serramento.SenzaTapparelle)
    End Sub

End Class

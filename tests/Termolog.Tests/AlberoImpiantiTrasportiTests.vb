Imports System.Reflection
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports Xunit

' A heating system renamed and saved is renamed in its tree; a stair lift in the transport tree.
Public Class AlberoImpiantiTrasportiTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' A new project with a zone (its heating system SIH1), the plants' heating tab, SIH1 selected in the tree, renamed
    ' "piano terra" and saved as the page's Registra saves it (the window is not shown, so the editor does not count as
    ' visible): the page's Aggiorna reloads the tree, which shows the new name at once.
    <Fact> Sub Sistema_H_rinominato_e_registrato_rinominato_nell_albero()
        Dim f = FinestraTests.NuovoProgettoConParete(0)
        Campo(f, "NewTABImpianti").RaiseClick()
        Dim pagina = Campo(f, "CtrHOME_ImpiantoH")
        Dim h = Campo(pagina, "CtrLeZone_Servizio_H")
        Dim albero = CType(Campo(h, "AdvTree1"), AdvTree)
        Dim si = albero.Nodes(0).Nodes.Cast(Of Node).Single()
        albero.SelectedNode = si
        Campo(Campo(h, "CtrIMPIANTO_SI1"), "txtNome").Text = "piano terra"
        Assert.True(CBool(Campo(h, "CtrIMPIANTO_SI1").Registra()))
        CType(pagina.GetType().GetField("AggiornaEvent", Tutti).GetValue(pagina), [Delegate]).DynamicInvoke(True)

        Assert.Equal(ClGlobal.edificio.SistemiImpiantistici_H(0).Codice & " - piano terra", albero.FindNodeByName(si.Name).Text)
    End Sub

    ' Transport tab, Trasporto > Montascale, its name typed and REGISTRA: the stair lift is listed under its own group,
    ' and its node selected shows it in the stair-lift editor.
    <Fact> Sub Montascale_elencato_e_riselezionato()
        Dim messaggi As New Timer With {.Interval = 100}
        AddHandler messaggi.Tick, Sub()
                                      For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                          d.Close()
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
            ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 = False
            Campo(f, "NewTABImpianti").RaiseClick()
            Campo(f, "TabControlImpianti").SelectedTab = Campo(f, "TabLT")
            Campo(f, "btnTrasporto_Nuovo_MontaS").RaiseClick()
            Dim t = Campo(Campo(f, "CtrHOME_Servizio_T1"), "CtrLeZone_Servizio_T1")
            Campo(Campo(t, "CtrMontascale1"), "txtNome").Text = "Montascale A"
            GetType(Control).GetMethod("OnClick", Tutti).Invoke(Campo(t, "butREGISTRA"), {EventArgs.Empty})

            Dim montascale = ClGlobal.edificio.Trasporto_MontaScale.Cast(Of MontaScala).Single()
            Dim gruppo = CType(Campo(t, "AdvTree1"), AdvTree).Nodes.Cast(Of Node).Single(Function(n) n.Text = "Montascale")
            Dim nodo = gruppo.Nodes.Cast(Of Node).Single()
            Assert.Equal("Montascale A", nodo.Text)
            CType(Campo(t, "AdvTree1"), AdvTree).SelectedNode = gruppo
            CType(Campo(t, "AdvTree1"), AdvTree).SelectedNode = nodo
            Assert.Same(montascale, Campo(Campo(t, "CtrMontascale1"), "Montascala"))
        Finally
            messaggi.Stop()
        End Try
    End Sub
End Class

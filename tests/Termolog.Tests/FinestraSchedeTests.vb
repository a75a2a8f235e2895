Imports System.Reflection
Imports Xunit

' The main window's tabs and windows that did not open: each made as the window makes it, its controls' handles created
' as on screen.
Public Class FinestraSchedeTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ' The compare tab, clicked: its page is made (its error list reads its two groups from the designer's resources).
    <Fact> Sub La_scheda_del_confronto_si_apre()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "newTABConfronta").RaiseClick()
        Dim confronto = CType(Campo(f, "ctrConfronta1"), Termolog.ctrTabConfronta)
        Assert.NotNull(confronto)
        Assert.Equal(2, CType(Campo(confronto, "ListViewErrori"), ListView).Groups.Count)
    End Sub

    ' The print tab, clicked: its page is made and shown, and the tab's buttons (which read it under its other name) act
    ' on the same page.
    <Fact> Sub La_scheda_stampa_mostra_la_sua_pagina()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Campo(f, "NewTABStampa").RaiseClick()
        Dim pagina = CType(Campo(f, "ctrHOME_Stampa1"), Termolog.ctrHOME_Stampa)
        Assert.NotNull(pagina)
        Assert.Same(pagina, Campo(f, "ctrHOME_Stampa2"))
        Assert.Same(f, pagina.Parent)
    End Sub

    ' The diagnosis window, as the calculation tab opens it on the project: it holds a compare page of its own.
    <Fact> Sub La_finestra_della_diagnosi_si_apre()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Using d As New Termolog.frmDiagnosi(CType(Campo(f, "progettoCorrente"), TERMOLOG.Archivi.clProgetto), TERMOLOG.Archivi.ClGlobal.edificio, CStr(Campo(f, "FolderTemp")))
            Assert.Equal(2, CType(Campo(Campo(d, "CtrConfronta1"), "ListViewErrori"), ListView).Groups.Count)
        End Using
    End Sub

    ' The zone editor of the zones tab, its windows made as on screen: its layout tables place their controls (cells and
    ' spans within the table's columns and rows) when the picture boxes in them are created.
    <Fact> Sub L_editor_della_zona_si_crea_con_le_sue_tabelle()
        Using z As New Termolog.ctrZONA_2013 With {.Size = New Size(1000, 700)}
            z.CreateControl()
            Dim tabelle = Discendenti(z).OfType(Of TableLayoutPanel)().ToList()
            Assert.NotEmpty(tabelle)
            Assert.True(tabelle.Single(Function(t) t.Name = "PanelDatiGenerali_ZONA").IsHandleCreated)
            For Each t In tabelle
                t.PerformLayout()
            Next
        End Using
    End Sub

    Private Shared Function Discendenti(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Discendenti(x)))
    End Function

End Class

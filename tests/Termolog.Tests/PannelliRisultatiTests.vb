Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The results panels (scenario comparison, law 90 results with their problem list and pages, the
' paged results of one unit).
Public Class PannelliRisultatiTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    Private Shared Function CartellaNuova() As String
        Dim d = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "i92a_" & Guid.NewGuid.ToString("N"))).FullName
        ClGlobal.prog = New clProgetto(d, True)
        ClGlobal.folderTemp = d
        ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio(True)
        Return d
    End Function

    ''' <summary>The comparison tab with a scenario in the project shows the scenario list and its buttons.</summary>
    <Fact> Sub Confronta_con_uno_scenario_mostra_la_lista()
        Using f As New Form, c As New Termolog.ctrRisultatiConfronta
            f.Controls.Add(c)
            f.Show()
            c.HTML_CreaPrincipale(New Certificazione.Scenari("", CartellaNuova()) From {New Certificazione.Scenario("s1", "") With {.Descrizione = "Cappotto"}})
            Dim lista = CType(c.Controls.Find("ListView1", True)(0), ListView)
            Assert.True(lista.Visible)
            Assert.Equal("Cappotto", lista.Items(0).Text)
            Assert.True(c.Controls.Find("btnCalcola", True)(0).Visible)
        End Using
    End Sub

    ''' <summary>Problem list of the results, two problems, the first with a place to go to: the second problem's rows do
    ''' not take over the first one's place.</summary>
    <Fact> Sub Elenco_problemi_il_secondo_non_prende_il_punto_del_primo()
        Dim d = CartellaNuova()
        Dim problemi As New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo
        problemi.Add(New TERMOLOG.Strumenti.clErrore With {.Descrizione = "Trasmittanza oltre il limite", .Dove = "S|Zone|Zona 1", .Grave = True})
        problemi.Add(New TERMOLOG.Strumenti.clErrore With {.Descrizione = "Rendimento di generazione basso"})
        problemi.SalvaXML(d, ClGlobal.edificio.GUID, False)
        Using r As New Termolog.ctrRisultati_Legge90
            r.MostraErroriCalcolo_Risultati()
            Dim g = CType(Campo(r, "GridErrori"), Syncfusion.Windows.Forms.Grid.GridControl)
            Dim riga = Function(testo As String) Enumerable.Range(1, g.RowCount).Single(Function(i) g(i, 2).Text = testo)
            Dim primo = riga("Trasmittanza oltre il limite")
            Dim secondo = riga("Rendimento di generazione basso")
            Assert.Equal("Zone|Zona 1", CStr(g(primo + 2, 2).Tag))
            Assert.True(String.IsNullOrEmpty(CStr(g(secondo - 2, 2).Tag)))
            Assert.True(secondo - 2 <= g.RowCount AndAlso secondo - 2 > primo + 2)
        End Using
    End Sub

    ''' <summary>Twenty units with ten a page, on the second page: the page label reads "Pagina 2 di 2".</summary>
    <Fact> Sub Venti_risultati_dieci_per_pagina_sono_due_pagine()
        Using r As New Termolog.ctrRisultati_Legge90
            For Each v In {("numRisultati", 20), ("uiPerPagina", 10), ("paginaAttuale", 1)}
                GetType(Termolog.ctrRisultati_Legge90).GetField(v.Item1, Tutti).SetValue(r, v.Item2)
            Next
            r.aggiornaNumPagina()
            Assert.Equal("Pagina 2 di 2", CType(Campo(r, "lblNumPaginaHead"), Control).Text)
        End Using
    End Sub

    ''' <summary>The paged results of one unit, shown again for results where gas went from some use to none: the gas row
    ''' is hidden.</summary>
    <Fact> Sub Risultati_di_una_unita_ricaricati_nascondono_il_vettore_non_piu_usato()
        CartellaNuova()
        ClGlobal.prog.SoloCERTIFICAZIONE = False
        Dim dati = Function(gas As Double) New Termolog.clRisultatiSlim With {
            .nomeUI = "Appartamento", .consumi = New List(Of Double) From {100, gas}, .pci = New List(Of Double) From {1, 10},
            .um = New List(Of String) From {"kWh", "Sm³"}, .colori = New List(Of Integer) From {Color.Gold.ToArgb, Color.SteelBlue.ToArgb}}
        Using f As New Form, c As New Termolog.ctrRisultati_paginato_singolaUI
            f.Controls.Add(c)
            f.Show()
            c.newLoad(dati(50))
            Dim gas = CType(Campo(c, "lblConsGas"), Control)
            Assert.True(gas.Visible)
            c.newLoad(dati(0))
            Assert.False(gas.Visible)
            Assert.True(CType(Campo(c, "lblConsEE"), Control).Visible)
        End Using
    End Sub

End Class

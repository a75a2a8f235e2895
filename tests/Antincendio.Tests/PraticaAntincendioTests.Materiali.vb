Imports Xunit

Partial Public Class PraticaAntincendioTests

    ' The materials page of the fire-load wizard: the kind and container cells show their names, the hidden ID column
    ' stays hidden, and a container chosen by name from the cell's list is stored as its code: 50 t of wood
    ' (m 0.8) in non-combustible containers (psi 0.85) give 50000 * 17.5 * 0.8 * 0.85 = 595000 MJ.
    <Fact>
    Public Sub CaricoIncendioMateriali_SceltaDelContenitoreDallElenco()
        Dim carico = CaricoDiProva()
        Using f As New Form With {.Size = New Size(1300, 700)}, pagina As New Antincendio.ctrCaricoIncendioMateriali With {.CaricoIncendio = carico, .Dock = DockStyle.Fill}
            f.Controls.Add(pagina)
            f.Show()
            pagina.Init()
            pagina.New_Load()
            Dim g As DataGridView = pagina.Controls.OfType(Of RensaTra.Controlli.LogicalGridView)().Single().Griglia
            Assert.Equal("Legno e materiali di origine cellulosica", g.Rows(0).Cells(4).FormattedValue)
            Assert.Equal("Altri contenitori", g.Rows(0).Cells(5).FormattedValue)
            Assert.False(g.Columns(8).Visible)
            g.CurrentCell = g.Rows(0).Cells(5)
            g.BeginEdit(True)
            Dim elenco = CType(g.EditingControl, ComboBox)
            elenco.SelectedIndex = elenco.FindStringExact("Contenitori non combustibili ma non appositamente progettati resistenti al fuoco")
            g.EndEdit()
            Assert.True(pagina.Registra())
            f.Close()
        End Using
        Dim analisi = carico.AnalisiCaricoIncendio.Cast(Of TERMOLOG.Archivi.Antincendio.CaricoIncendioAnalisi)().Single()
        Assert.Equal(TERMOLOG.Archivi.Antincendio.CaricoIncendioAnalisi.TIPO_CONTENITORE.NonCombustibili, analisi.Contenitore)
        Assert.Equal(595000.0F, analisi.Totale, 0)
    End Sub

End Class

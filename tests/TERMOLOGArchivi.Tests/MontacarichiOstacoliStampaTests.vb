Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Geometria
Imports Xunit

' A goods lift's copy, an obstacle drawn as a segment, empty pages of a print
' and a Stirling unit's corrections.
Public Class MontacarichiOstacoliStampaTests

    ' The copy of a goods lift keeps its data.
    <Fact> Sub Copia_del_montacarichi_ne_conserva_i_dati()
        Dim m As New MontaCarico With {.Nome = "Montacarichi magazzino", .h = 12.5}
        Dim c = CType(m.Clone(), MontaCarico)
        Assert.Equal("Montacarichi magazzino", c.Nome)
        Assert.Equal(12.5, c.h, 3)
    End Sub

    ' A segment widened into a rectangle has the rectangle's area, perimeter and centre.
    <Fact> Sub Segmento_allargato_ha_area_e_baricentro_del_rettangolo()
        Dim p As New Poligono
        p.Add(0, 0)
        p.Add(10, 0)
        p.Inflate(1)
        Assert.Equal(20, Math.Abs(p.Area), 3)
        Assert.Equal(24, p.Perimetro, 3)
        Dim g = p.CalcolaBaricentroGeometrico()
        Assert.Equal(5, g.X, 3)
        Assert.Equal(0, g.Y, 3)
    End Sub

    ' Two empty pages in a row go, and the text after them stays whole.
    <Fact> Sub Due_pagine_vuote_tolte_senza_perdere_testo()
        Using t As New TXTextControl.TextControl()
            t.Text = "abc" & ChrW(12) & ChrW(12) & ChrW(12) & "xyz"
            StampaGenerica.RimuoviPagineVuote(t)
            Assert.Equal("abc" & ChrW(12) & "xyz", t.Text)
        End Using
    End Sub

    ' A Stirling unit starting at half load gets its electric and fuel corrections too.
    <Fact> Sub Stirling_riceve_le_correzioni_elettrica_e_del_combustibile()
        Dim cg As New clCogeneratori(IO.Path.GetTempPath(), "")
        Dim ter As Double = 1, el As Double = 1, comb As Double = 1
        cg.calcola_Fcorr(0.5, 0, ter, el, comb)
        Assert.Equal(1.196, ter, 3)
        Assert.Equal(1.035, el, 3)
        Assert.Equal(1.389, comb, 3)
    End Sub

End Class

Imports TERMOLOG.Archivi
Imports Xunit

' The copy of a lift.
Public Class AscensoreCopiaTests

    ' The copy of a lift keeps its data.
    <Fact> Sub Copia_dell_ascensore_ne_conserva_i_dati()
        Dim a As New Ascensore With {.Nome = "Ascensore scala B", .Potenza = 7.5}
        Dim c = CType(a.Clone(), Ascensore)
        Assert.Equal("Ascensore scala B", c.Nome)
        Assert.Equal(7.5, c.Potenza, 3)
    End Sub

End Class

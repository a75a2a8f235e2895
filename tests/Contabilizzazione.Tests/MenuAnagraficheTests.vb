Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Contabilizzazione
Imports Xunit

' The contacts menu of the occupants, grouped by initial once the archive holds more than 20 contacts.
Public Class MenuAnagraficheTests

    Private Shared Function Gruppo(menu As ContextMenuStrip, lettera As String) As String()
        Dim g = menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = lettera)
        Return g.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
    End Function

    ' Z gets its own group, a lowercase initial goes under its letter, a digit or an accented letter under "?".
    <Fact> Sub Iniziali_Z_minuscola_cifra_e_accentata_nei_gruppi_giusti()
        Dim db = TERMOLOG.Strumenti.Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        For Each c In Enumerable.Repeat("Rossi", 20).Concat({"Zanetti", "bianchi", "3M", "Èrcoli"})
            Assert.True(New clAnagrafica With {.Nome = "Mario", .Cognome = c}.WriteOnDBSqlce(db))
        Next
        Using menu As New ContextMenuStrip
            Assert.Equal(1, Globale.RiempiAnagrafiche(menu))
            Assert.Equal({"Mario Zanetti"}, Gruppo(menu, "Z"))
            Assert.Equal({"Mario bianchi"}, Gruppo(menu, "B"))
            Assert.Equal({"Mario 3M", "Mario Èrcoli"}, Gruppo(menu, "?").OrderBy(Function(t) t).ToArray())
        End Using
    End Sub

End Class

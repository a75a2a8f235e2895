Imports System.IO
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class DecomprimiLockOpzioniTests

    Private Shared Function Cartella() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i98g_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact> Sub Decomprimi_sopra_un_file_piu_lungo_lo_sostituisce()
        Dim d = Cartella(), z = Path.Combine(Cartella(), "progetto.zip"), fuori = Cartella()
        File.WriteAllText(Path.Combine(d, "note.txt"), "ciao")
        Assert.True(Zip.Comprimi(d, "*.*", z, False))
        File.WriteAllText(Path.Combine(fuori, "note.txt"), "testo più lungo di prima")
        Assert.True(Zip.Decomprimi(fuori, ".zip", z))
        Assert.Equal("ciao", File.ReadAllText(Path.Combine(fuori, "note.txt")))
    End Sub

    <Fact> Sub Superbonus_non_letto_dal_progetto_controllato_prima()
        Dim d1 = Cartella(), z1 = Path.Combine(Cartella(), "superbonus.relx")
        File.WriteAllText(Path.Combine(d1, "ProgettoCorrente.xml"), "<Progetto><SuperBonus>True</SuperBonus></Progetto>")
        Assert.True(Zip.Comprimi(d1, "*.*", z1, False))
        Dim d2 = Cartella(), z2 = Path.Combine(Cartella(), "altro.relx")
        File.WriteAllText(Path.Combine(d2, "note.txt"), "ciao")
        Assert.True(Zip.Comprimi(d2, "*.*", z2, False))

        Assert.True(Programma.isSuperbonus(z1))
        Assert.False(Programma.isSuperbonus(z2))
    End Sub

    <Fact> Sub Opzioni_del_wizard_rilette_come_salvate()
        Dim opzioni = Str(3.1) & vbCrLf
        Programma.Set_OpzioniWizardSimilDOCET(opzioni)
        Assert.Equal(opzioni, Programma.Get_OpzioniWizardSimilDOCET())
    End Sub

    <Fact> Sub Lock_creato_da_un_altro_computer_nel_frattempo_resta_suo()
        Dim f = Path.Combine(Cartella(), "progetto.relx")
        File.WriteAllText(f, "x")
        Dim mio As New FileReadOnly(f)
        File.WriteAllText(mio.NomeFileLock, "ALTRO-PC")
        mio.CreaFileLock()
        Assert.True(mio.IsReadOnly)
        Assert.Equal("ALTRO-PC", mio.AutoreLock)
    End Sub

    <Fact> Sub Messaggio_nascosto_non_si_mostra()
        Dim scelta = Path.Combine(Programma.Folder_INI(), "msgbox_" & CInt(frmMsgBox.E_MESSAGGIO.DIAGNOSI_NORMALIZZA).ToString)
        File.WriteAllText(scelta, "1")
        Try
            Using f As New frmMsgBox(frmMsgBox.E_MESSAGGIO.DIAGNOSI_NORMALIZZA, "Titolo", "Testo del messaggio")
                f.ShowDialog()
                Assert.False(f.Visible)
            End Using
        Finally
            File.Delete(scelta)
        End Try
    End Sub

End Class

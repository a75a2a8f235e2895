Imports System.IO
Imports System.Reflection
Imports TERMOLOG.Strumenti
Imports Xunit

' The files of a converted project, and the project saved as a copy.
Public Class ProgettoConvertitoCopiaTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ''' <summary>After an old project's conversion, a CENED file already in the project's CENED folder stays there.</summary>
    <Fact> Sub Conversione_lascia_i_file_gia_al_loro_posto()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim t = CStr(Campo(f, "FolderTemp"))
        Dim nzeb = Path.Combine(Directory.CreateDirectory(Path.Combine(t, "CENED")).FullName, "NZEB_1.xml")
        File.WriteAllText(nzeb, "<NZEB />")
        f.IO_SpostaFileDopoOnBoarding()
        Assert.Equal("<NZEB />", File.ReadAllText(nzeb))
    End Sub

    ''' <summary>A saved report saved as a copy of the same kind: the open report is still a report, not a certification.</summary>
    <Fact> Sub Copia_della_relazione_la_lascia_relazione()
        Dim f = FinestraPulsantiTests.FinestraConNuovoProgetto()
        Dim cartella = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "copia_" & Guid.NewGuid.ToString("N"))).FullName
        Programma.PathRelXCorrente = Path.Combine(cartella, "Casa.RelX")
        ' no report held, as at the program's start (a report opened and closed by an earlier test leaves the read-only state)
        Programma.GestioneFileReadOnly.SetFile("")
        ' the save takes the general data as the panel holds them: the project's municipality (in the archive) and the kind of work
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Assert.True(New TERMOLOG.Archivi.Elementi.Comune With {.Nome = f.progettoCorrente.Comune, .Nazione = "Italia"}.WriteOnDBSqlCE(Programma.Nome_db))
        Campo(Campo(f, "ctrHOME_datiGenerali1"), "cmbIntervento").ComboBox.SelectedIndex = 0
        Assert.True(f.IO_Salva())
        GetType(Termolog.frmTermolog).GetMethod("IO_Trasforma_Rel_Cer", Tutti).Invoke(f, {Path.Combine(cartella, "Casa copia.RelX"), True, False, False})
        Assert.True(File.Exists(Path.Combine(cartella, "Casa copia.RelX")))
        Assert.False(f.progettoCorrente.SoloCERTIFICAZIONE)
    End Sub

End Class

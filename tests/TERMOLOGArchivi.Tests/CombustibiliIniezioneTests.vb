Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' A fuel added to the archive as a copy, as the cloud download does.
Public Class CombustibiliIniezioneTests

    <Fact> Sub Combustibile_aggiunto_come_copia_riporta_la_riuscita()
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Dim c As New clCombustibile With {.NomeCombustibile = "Prova", .GUID = Guid.NewGuid().ToString()}
        Dim id As Integer, nome As String = ""
        Assert.True(clCollezioneCombustibili.IniettaElemento(c, db, False, id, nome))
        Assert.True(id > 0)
    End Sub

End Class

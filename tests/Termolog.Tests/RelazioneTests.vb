Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

Public Class RelazioneTests

    ''' <summary>A new report as IO_Nuova_Relazione makes it: the shipped empty report database (Archivi/relazione.sdf)
    ''' is the template, brought up to date at start, copied to the temp folder and updated again; the project is
    ''' saved and read back, and a zone written to the report database is found there with the columns the update adds.</summary>
    <Fact> Sub Nuova_relazione_dal_database_vuoto_spedito()
        Dim vuota = Programma.Nome_dbRelazioneVuota
        Directory.CreateDirectory(Path.GetDirectoryName(vuota))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), vuota, True)
        AggiornaDB.AggiornaRelazioneSDF(vuota)

        Dim d = Path.Combine(Path.GetTempPath(), "rel_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        File.Copy(vuota, Path.Combine(d, "relazione.rel"), True)
        Dim rel = Programma.Nome_dbRelazioneCorrente(d)
        AggiornaDB.AggiornaRelazioneSDF(rel, False)

        Dim p As New clProgetto(d, True)
        p.Salva(True)
        Assert.Equal(p.GUID, New clProgetto(d).Carica().GUID)

        Dim z As New Edificio.clZonaRiscaldata_11300(p, d) With {.Descrizione = "Soggiorno", .SupUtile = 80}
        Assert.True(z.writeOnDB(Nothing, rel))
        Assert.True(z.Id > 0)

        Using cnn As New SqlCeConnection(clHelperDBSqlCE.getConnectionString(rel))
            cnn.Open()
            Dim cmd = cnn.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM Versioni WHERE Versione = '2013.210'"
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            cmd.CommandText = "SELECT z.Descrizione, z.SupUtile, z2.nGiorni, z2.n50 FROM ZoneRiscaldate z JOIN ZoneRiscaldate2 z2 ON z2.IDZona = z.idZona WHERE z.idZona = @id"
            cmd.Parameters.Add(New SqlCeParameter("@id", z.Id))
            Using r = cmd.ExecuteReader()
                Assert.True(r.Read())
                Assert.Equal("Soggiorno", r.GetString(0))
                Assert.Equal(80.0, Convert.ToDouble(r(1)))
                Assert.Equal(0, Convert.ToInt32(r(2)))
                Assert.Equal(0.0, Convert.ToDouble(r(3)))
            End Using
        End Using
    End Sub

End Class

Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports Xunit

' Generators imported from the archive into the plant or saved in it again, an expansion vessel read
' from it, and a storage battery's XML read on a machine with another culture.
Public Class GeneratoriDallArchivioTests

    ''' <summary>A copy of the shipped archive where the program keeps it (Programma.Nome_db), as the home window's start puts it.</summary>
    Private Shared Function Archivio() As String
        Dim db = Programma.Nome_db().Replace("\"c, Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.GetDirectoryName(db))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db, True)
        Return db
    End Function

    ''' <summary>A biomass boiler with two rated test cases, saved in the archive as its editor saves it.</summary>
    Private Shared Function CaldaiaABiomassa() As Integer
        Dim g As New Generatore With {.Marca = "Prova", .Nome = "Pellet 20", .TmediaProva1 = 60, .TmediaProva2 = 50}
        g.Dati100.Potenza1 = 20 : g.Dati100.Eta_1 = 90
        g.Dati100.Potenza2 = 18 : g.Dati100.Eta_2 = 92
        g.Dati30.Potenza1 = 6 : g.Dati30.Eta_1 = 95
        g.Dati30.Potenza2 = 5.5 : g.Dati30.Eta_2 = 96
        Return g.WriteOnDB(Archivio())
    End Function

    Private Shared Function Importata(id As Integer, metodo As clProgetto.METODO_DI_CALCOLO, caso As Integer) As clGeneratore_Biomassa
        Dim b As New clGeneratore_Biomassa(Path.GetTempPath(), "")
        Generatore.ImportaDaArchivio_Biomassa(b, id, metodo, 70, 50, caso)
        Return b
    End Function

    ' B2 with the second test case keeps that case's full-load power, efficiency and test temperature.
    <Fact> Sub Biomassa_B2_caso_2_tiene_i_dati_del_caso_scelto()
        Dim b = Importata(CaldaiaABiomassa(), clProgetto.METODO_DI_CALCOLO.Analitico_B2, 2)
        Assert.Equal(18.0, CDbl(b.Fi_gn_Pn), 3)
        Assert.Equal(0.92, CDbl(b.Eta_gn_Pn), 3)
        Assert.Equal(50.0, CDbl(b.Teta_gn_test_Pn), 3)
        Assert.Equal(5.5, CDbl(b.Fi_gn_Pint), 3)
    End Sub

    ' The nominal efficiency is the full-load one, in B2 and in the simplified method alike.
    <Fact> Sub Biomassa_rendimento_nominale_dal_pieno_carico()
        Dim id = CaldaiaABiomassa()
        Assert.Equal(0.9, CDbl(Importata(id, clProgetto.METODO_DI_CALCOLO.Analitico_B2, 1).Eta_gn_Pn), 3)
        Assert.Equal(0.9, CDbl(Importata(id, clProgetto.METODO_DI_CALCOLO.Semplificato, 1).Eta_gn_Pn), 3)
    End Sub

    ' A generator already in the archive saved again with the default arguments updates its row: one
    ' row, with the new name, under the same id.
    <Fact> Sub Generatore_salvato_di_nuovo_aggiorna_la_sua_riga()
        Dim db = Archivio()
        Dim g As New Generatore With {.Marca = "Prova", .Nome = "Caldaia 24"}
        Dim id = g.WriteOnDB(db)
        g.Nome = "Caldaia 24 bis"
        Assert.Equal(id, g.WriteOnDB(db))
        Dim letto As New Generatore
        letto.RetrieveFromId(db, id)
        Assert.Equal("Caldaia 24 bis", letto.Nome)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT COUNT(*) FROM Caldaie WHERE modello LIKE 'Caldaia 24%'"
                Assert.Equal(1, CInt(c.ExecuteScalar()))
            End Using
        End Using
    End Sub

    ' A generator that comes with the id it had in another archive, saved here by its GUID: as a new
    ' row it gets that row's id, not the foreign one.
    <Fact> Sub Generatore_salvato_per_GUID_prende_l_id_di_questo_archivio()
        Dim db = Archivio()
        Dim altro As New Generatore With {.Marca = "Prova", .Nome = "Gia qui"}
        Dim idAltro = altro.WriteOnDB(db)
        Dim g As New Generatore With {.Marca = "Prova", .Nome = "Condivisa", .GUID = Guid.NewGuid().ToString(), .Id = idAltro}
        Dim id = g.WriteOnDB(db, 0, True)
        Assert.NotEqual(idAltro, id)
        Dim letto As New Generatore
        letto.RetrieveFromId(db, id)
        Assert.Equal("Condivisa", letto.Nome)
    End Sub

    ' The shipped vessel has no dimensions: it reads as empty, not as "-1" that a save would write back.
    <Fact> Sub Vaso_senza_dimensioni_le_legge_vuote()
        Dim v As New VasoEspansione
        v.RetrieveFromDb(1, Archivio())
        Assert.Equal(80D, v.Capacita)
        Assert.Equal("", v.Dimensioni)
    End Sub

    ' A battery written on an Italian machine keeps its modification date when read on an English one.
    <Fact> Sub Batteria_salvata_in_italiano_riletta_in_inglese_tiene_la_data()
        Dim b As New clBatteriaAccumulo With {.Marca = "Prova", .Modello = "B10", .DataModifica = New Date(2024, 3, 15, 10, 20, 30)}
        Dim xml As String
        Using sw As New StringWriter
            Using w As New Xml.XmlTextWriter(sw)
                b.WriteXml(w)
            End Using
            xml = sw.ToString()
        End Using
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Dim letta As New clBatteriaAccumulo
            Using r As New Xml.XmlTextReader(New StringReader(xml))
                letta.ReadXml(r)
            End Using
            Assert.Equal(New Date(2024, 3, 15, 10, 20, 30), letta.DataModifica)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class

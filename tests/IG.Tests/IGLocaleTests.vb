Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class IGLocaleTests

    ' A 5 x 4 m room drawn by its corners on a level of net height 2.7 m and given a zone from the IG's context
    ' menu: the heat-loss save makes it the zone's room in the report database, and the zone takes its area
    ' and volume.
    <Fact>
    Public Sub LocaleDisegnatoDiventaLocaleDellaZona()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "igl_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, cartella) With {.Descrizione = "Alloggio", .boolGeometriaGrafica = True}
        Assert.True(zona.writeOnDB(Nothing, db))
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = ClGlobal.prog
            ig.pFolderTemp = cartella
            ig.pEdificio.Livelli(0).hNetta = 2.7
            ig.Aggiungi_Involucro_LocaleClimatizzato(New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}, 0, 0.3)
            ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsLocale()).Grafica.Selezionata = True
            GetType(TERMOLOG.IG.IG).GetMethod("menuContestuale_AssociaZonaAlocali", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(ig, {New ToolStripMenuItem With {.Name = "zona", .Tag = zona.Id}, EventArgs.Empty})
            ig.Dispersioni_SalvaSuTabella(db, 20, ClGlobal.prog, New ToolStripProgressBar, False)
        End Using
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT l.idzona, l.SUtile, l.Volume, z.SupUtile, z.volumenetto FROM Locali l JOIN ZoneRiscaldate z ON z.idZona = l.idzona"
                Using r = c.ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal(zona.Id, Convert.ToInt64(r(0)))
                    Assert.Equal(20.0, Convert.ToDouble(r(1)), 3)
                    Assert.Equal(54.0, Convert.ToDouble(r(2)), 3)
                    Assert.Equal(20.0, Convert.ToDouble(r(3)), 3)
                    Assert.Equal(54.0, Convert.ToDouble(r(4)), 3)
                    Assert.False(r.Read())
                End Using
            End Using
        End Using
    End Sub
End Class

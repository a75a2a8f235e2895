Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Xunit

Public Class IGLocaleTests

    ' A 5 x 4 m room drawn by its corners on a level of net height 2.7 m and given a zone from the IG's context
    ' menu, with four walls drawn on its sides: the heat-loss save makes it the zone's room in the report
    ' database, the zone takes its area and volume, and the walls become the room's heat-loss rows.
    <Fact>
    Public Sub LocaleDisegnatoDiventaLocaleDellaZona()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "igl_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, cartella) With {.Descrizione = "Alloggio", .boolGeometriaGrafica = True}
        Assert.True(zona.writeOnDB(Nothing, db))
        ' the project's wall structure, as the archive writes it to the report database
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione,disposizione,tipo,k,Spessore,DoveDisperdo,AreaImposta,Sfasamento_C1) VALUES ('Muratura','Verticale','Parete',0.8,300,'Esterno',0,0)"
                c.ExecuteNonQuery()
            End Using
        End Using
        clDati.AggiornaStrutture(cartella, ClGlobal.prog)
        Dim muratura = ClGlobal.prog.IstanzaProprieta.gb_Strutture(1)
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = ClGlobal.prog
            ig.pFolderTemp = cartella
            ig.pEdificio.Livelli(0).hNetta = 2.7
            ig.Aggiungi_Involucro_LocaleClimatizzato(New List(Of PointF) From {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}, 0, 0.3)
            ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsLocale()).Grafica.Selezionata = True
            GetType(TERMOLOG.IG.IG).GetMethod("menuContestuale_AssociaZonaAlocali", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(ig, {New ToolStripMenuItem With {.Name = "zona", .Tag = zona.Id}, EventArgs.Empty})
            ' the wall command with that structure chosen: four walls on the room's sides, each click pair in turn
            ig.pInputIDStruttura = CInt(muratura.id)
            ig.pInputTabellaDB = "KS"
            Dim angoli = {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}
            For k = 0 To 3
                ig.Aggiungi_Involucro_Parete(angoli(k).X, angoli(k).Y, angoli((k + 1) Mod 4).X, angoli((k + 1) Mod 4).Y, ig.pInputIDStruttura, 0.3, False)
            Next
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
            ' the four walls are the room's structures: gross area = length x level height (hPav + hNetta + hSof),
            ' the wall structure's name and U
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT d.nome, d.idstruttura, d.k, d.Area FROM Dispersioni d JOIN Locali l ON l.IDLocale = d.idlocale AND l.idzona = d.idZona ORDER BY d.Area"
                Using r = c.ExecuteReader()
                    For Each lato In {4.0, 4.0, 5.0, 5.0}
                        Assert.True(r.Read())
                        Assert.Equal("Muratura", r(0))
                        Assert.Equal(muratura.id, Convert.ToInt64(r(1)))
                        Assert.Equal(0.8, Convert.ToDouble(r(2)), 3)
                        Assert.Equal(lato * (0.3 + 2.7 + 0.3), Convert.ToDouble(r(3)), 3)
                    Next
                    Assert.False(r.Read())
                End Using
            End Using
        End Using
    End Sub

    ' An L-shaped room (six corners) with a wall on each of its six sides: each wall is one heat-loss row,
    ' none stretched across the room by the walls met on the way (28 m of walls x the new level's 3.3 m).
    <Fact>
    Public Sub LocaleAdLDisperdeDaSeiPareti()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "igl_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, cartella) With {.Descrizione = "Alloggio", .boolGeometriaGrafica = True}
        Assert.True(zona.writeOnDB(Nothing, db))
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione,disposizione,tipo,k,Spessore,DoveDisperdo,AreaImposta,Sfasamento_C1) VALUES ('Muratura','Verticale','Parete',0.8,300,'Esterno',0,0)"
                c.ExecuteNonQuery()
            End Using
        End Using
        clDati.AggiornaStrutture(cartella, ClGlobal.prog)
        Dim angoli = {New PointF(0, 0), New PointF(8, 0), New PointF(8, 3), New PointF(4, 3), New PointF(4, 6), New PointF(0, 6)}
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = ClGlobal.prog
            ig.pFolderTemp = cartella
            ig.Aggiungi_Involucro_LocaleClimatizzato(angoli.ToList(), 0, 0.3)
            ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsLocale()).Grafica.Selezionata = True
            GetType(TERMOLOG.IG.IG).GetMethod("menuContestuale_AssociaZonaAlocali", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(ig, {New ToolStripMenuItem With {.Name = "zona", .Tag = zona.Id}, EventArgs.Empty})
            ig.pInputIDStruttura = CInt(ClGlobal.prog.IstanzaProprieta.gb_Strutture(1).id)
            ig.pInputTabellaDB = "KS"
            For k = 0 To 5
                ig.Aggiungi_Involucro_Parete(angoli(k).X, angoli(k).Y, angoli((k + 1) Mod 6).X, angoli((k + 1) Mod 6).Y, ig.pInputIDStruttura, 0.3, False)
            Next
            ig.Dispersioni_SalvaSuTabella(db, 20, ClGlobal.prog, New ToolStripProgressBar, False)
        End Using
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT COUNT(*), SUM(d.Area) FROM Dispersioni d JOIN Locali l ON l.IDLocale = d.idlocale AND l.idzona = d.idZona"
                Using r = c.ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal(6, Convert.ToInt32(r(0)))
                    Assert.Equal(28 * 3.3, Convert.ToDouble(r(1)), 1)
                End Using
            End Using
        End Using
    End Sub

    ' A window chosen from the list and clicked on a wall of the 5 x 4 m room: at the heat-loss save it is a
    ' window row of its own (its width x height) and its area comes off the wall's.
    <Fact>
    Public Sub FinestraNelMuroDisperdeEDetraeDalMuro()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "igl_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), db)
        ClGlobal.folderTemp = cartella
        ClGlobal.prog = New clProgetto
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, cartella) With {.Descrizione = "Alloggio", .boolGeometriaGrafica = True}
        Assert.True(zona.writeOnDB(Nothing, db))
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "INSERT INTO Struttura (descrizione,disposizione,tipo,k,Spessore,DoveDisperdo,AreaImposta,Sfasamento_C1) VALUES ('Muratura','Verticale','Parete',0.8,300,'Esterno',0,0)"
                c.ExecuteNonQuery()
                c.CommandText = "INSERT INTO Finestre (DescrizioneS,TTot,Uw,ag1,af1,kg1,kf1,lg1,kl1,Larghezza1,Altezza1,Sopraluce_1,sottoluce_1,Tipo_1,OggettoIntervento,TrasmTau,g,boolNessunaSchermaturaMobile,Preferita,DoveDisperdo) VALUES ('Finestra',2,2,1,0.2,1.8,2.5,4,0.06,120,100,0,0,0,0,0,0.6,1,0,'Esterno')"
                c.ExecuteNonQuery()
            End Using
        End Using
        clDati.AggiornaStrutture(cartella, ClGlobal.prog)
        Dim muratura = ClGlobal.prog.IstanzaProprieta.gb_Strutture.Single(Function(s) s IsNot Nothing AndAlso s.Nome = "Muratura")
        Dim finestra = ClGlobal.prog.IstanzaProprieta.gb_Strutture.Single(Function(s) s IsNot Nothing AndAlso s.Nome = "Finestra")
        Dim angoli = {New PointF(0, 0), New PointF(5, 0), New PointF(5, 4), New PointF(0, 4)}
        Using ig As New TERMOLOG.IG.IG
            ig.IO_Nuovo()
            ig.progettoCorrente = ClGlobal.prog
            ig.pFolderTemp = cartella
            ig.Aggiungi_Involucro_LocaleClimatizzato(angoli.ToList(), 0, 0.3)
            ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsLocale()).Grafica.Selezionata = True
            GetType(TERMOLOG.IG.IG).GetMethod("menuContestuale_AssociaZonaAlocali", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(ig, {New ToolStripMenuItem With {.Name = "zona", .Tag = zona.Id}, EventArgs.Empty})
            ig.pInputIDStruttura = CInt(muratura.id)
            ig.pInputTabellaDB = "KS"
            For k = 0 To 3
                ig.Aggiungi_Involucro_Parete(angoli(k).X, angoli(k).Y, angoli((k + 1) Mod 4).X, angoli((k + 1) Mod 4).Y, ig.pInputIDStruttura, 0.3, False)
            Next
            ' the window as the structure list hands it on, then the click on the wall at y = 0 (the window command's)
            ig.Modo_Cambia_SettaStrutturaInInserimento(String.Format("KF|" & finestra.id & "|" & finestra.GUID & "|" & finestra.spessore & "|" & finestra.altezza & "|" & finestra.base & "|" & finestra.U & "|" & finestra.GUIDStruttura & "|{0}|0|" & finestra.verso, finestra.Area))
            ig.Aggiungi_Involucro_Finestra(2.5, 0, 0, 0, "", ig.pInputIDStruttura, True, False, False)
            ig.Dispersioni_SalvaSuTabella(db, 20, ClGlobal.prog, New ToolStripProgressBar, False)
        End Using
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT d.nome, d.Area, d.areanetta FROM Dispersioni d JOIN Locali l ON l.IDLocale = d.idlocale AND l.idzona = d.idZona ORDER BY d.Area"
                Using r = c.ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal("Finestra", r(0))
                    Assert.Equal(1.2, Convert.ToDouble(r(1)), 3)
                    For Each netta In {4 * 3.3, 4 * 3.3, 5 * 3.3 - 1.2, 5 * 3.3}
                        Assert.True(r.Read())
                        Assert.Equal("Muratura", r(0))
                        Assert.Equal(netta, Convert.ToDouble(r(2)), 3)
                    Next
                    Assert.False(r.Read())
                End Using
            End Using
        End Using
    End Sub

    ' The wall command with the grid snap on (the walls' snap preset), as a user clicks it on the drawing: two
    ' clicks at (0,0) and (8,0) make one 8 m wall between them (each click becomes a point of the command,
    ' snapped to the grid along the drawing's axes, not to the grid's origin).
    <Fact>
    Public Sub DueClicDelMuroFannoUnaParete()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            ig.pEdificio.SnapGriglia = True
            ig.pInputIDStruttura = 1
            ig.p_Modo = TERMOLOG.IG.IG.E_MODO.E_INSERT_MURO
            Dim suMouseUp = GetType(TERMOLOG.IG.IG).GetMethod("D2DImpianto_eMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            For Each x In {0.0F, 8.0F}
                Dim px, py As Single
                ig.D2DImpianto.FromUserToPixel(x, 0, px, py)
                suMouseUp.Invoke(ig, {ig.D2DImpianto, New Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs(MouseButtons.Left, 1, CInt(px) + 1, CInt(py), 0)})
            Next
            Dim muro = ig.pEdificio.Livelli(0).Strutture.Cast(Of Struttura).Single(Function(s) s.IsParete())
            Assert.Equal(2, muro.Grafica.Punti.Count)
            ' where clicked, within a pixel of the drawing's scale
            Assert.InRange(muro.Grafica.Punti(0).X, -0.1, 0.1)
            Assert.InRange(muro.Grafica.Punti(1).X, 7.9, 8.1)
        End Using
    End Sub

    ' The drawing as the IG sets it up: the designer paints every shape shifted by its horizontal ruler's start,
    ' which the IG's configuration sets to 0 (MarginX), so a wall is drawn where its clicks were (the designer's own
    ' default start, 20 pixels, put every wall 20 pixels right of the ruler and of the room a user then drew on it).
    <Fact>
    Public Sub MuriDisegnatiDoveCliccati()
        Using ig As New TERMOLOG.IG.IG
            ig.Size = New Size(800, 600)
            ig.IO_Nuovo()
            ig.initD2D()
            Assert.Equal(0, ig.D2DImpianto.rbHorizontal.StartPoint)
            Assert.Equal(ig.D2DImpianto.ClientRectangle.Width - 1, CInt(ig.D2DImpianto.PaperWidth))
        End Using
    End Sub
End Class

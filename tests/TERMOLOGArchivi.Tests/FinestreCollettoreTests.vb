Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Xunit

' Windows (associations, Uw with an opaque transom, id after a save by GUID, the
' segmental arch) and a solar collector read back from XML.
Public Class FinestreCollettoreTests

    Private Shared Function NuovaRelazione() As String
        Dim d = Path.Combine(Path.GetTempPath(), "i104e_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim rel = Path.Combine(d, "relazione.rel")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), rel)
        Return rel
    End Function

    ' Serramenti > cleaning the associations of window 1 leaves those of window 2 alone.
    <Fact> Sub Normalizza_di_una_finestra_lascia_le_associazioni_delle_altre()
        Dim rel = NuovaRelazione()
        Using cnn = clHelperDBSqlCE.getConnectionWrite(rel), cmd = cnn.CreateCommand()
            cmd.CommandText = "INSERT INTO Finestre_Associazioni (idfinestra,tipostruttura,idstruttura,L,H,Posizione,deltah,deltahbar,automatico) VALUES (1,1,0,1,0,0,0,0,1)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO Finestre_Associazioni (idfinestra,tipostruttura,idstruttura,L,H,Posizione,deltah,deltahbar,automatico) VALUES (2,1,0,1,0,0,0,0,1)"
            cmd.ExecuteNonQuery()
        End Using

        clCollezioneFinestre.Normalizza(rel, 1)

        Using cnn = clHelperDBSqlCE.getConnection(rel), cmd = cnn.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM Finestre_Associazioni WHERE idfinestra=1"
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
            cmd.CommandText = "SELECT COUNT(*) FROM Finestre_Associazioni WHERE idfinestra=2"
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

    ' Serramenti > a single window with an opaque transom: the panel's glass leaves the glazed area and
    ' is weighted once, with the panel's own conductance.
    <Fact> Sub Finestra_singola_con_sopraluce_opaco_pesa_il_pannello_una_volta()
        Dim f As New Finestra()
        With f.primoGeometria
            .Ag = 1.2 : .Af = 0.3 : .lg = 4
            .SopraLuce = True : .SopraluceOpaco = True
            .Agu = 0.2 : .Afu = 0.05
            .LambdaSopraluce = 0.04 : .SpessoreSopraluce = 0.04
        End With
        f.primoVetro.Ug = 1.1 : f.primoVetro.psiG = 0.04
        f.primoTelaio.Uf = 1.4

        f.Calcola_Singolo()

        ' UW1 = (1.0 * 1.1 + 0.3 * 1.4 + 4 * 0.04) / 1.3; Uw = (UW1 * 1.25 + 1 * 0.25) / 1.5.
        Assert.Equal(1.244, f.Uw, 3)
    End Sub

    ' Archivio serramenti > a window brought from another archive (its Id is that archive's) and saved by
    ' GUID as a new row takes the new row's id.
    <Fact> Sub Finestra_salvata_per_GUID_come_nuova_riga_prende_il_suo_id()
        Dim rel = NuovaRelazione()
        Dim f As New Finestra(rel, Nothing, Path.GetDirectoryName(rel))
        f.Nome = "Finestra importata"
        f.Id = 77
        f.GUID = Guid.NewGuid().ToString()

        Assert.True(f.writeOnDB(rel, True))

        Using cnn = clHelperDBSqlCE.getConnection(rel), cmd = cnn.CreateCommand()
            cmd.CommandText = "SELECT IDFinestra FROM Finestre WHERE Guid=@g"
            cmd.Parameters.AddWithValue("@g", f.GUID)
            Assert.Equal(CInt(cmd.ExecuteScalar()), f.Id)
        End Using
    End Sub

    ' Serramenti > segmental arch 100 wide with a rise of 20: the frame's arc and the glass's arc span the
    ' width, from springing point to springing point.
    <Fact> Sub Arco_ribassato_disegnato_su_tutta_la_larghezza()
        Dim g As New Finestra.GEOMETRIA With {.Tipo = Finestra.E_TIPO_FINESTRA.E_ARCO_RIBASSATO, .Larghezza = 100, .Altezza = 120,
                                               .Altezza2 = 20, .SpessSup = 5, .SpessInf = 5, .SpessLatSinistro = 5, .SpessLatDestro = 5}
        Dim esterno As Finestra.POLIGONOR = Nothing
        Dim interni As List(Of Finestra.POLIGONOR) = Nothing
        Dim px As List(Of Single) = Nothing, py As List(Of Single) = Nothing

        Finestra.Geometria_GetPoligoni(g, True, 0, 0, 1, esterno, interni, px, py)

        Assert.Equal(100.0, esterno.punti(1).X, 1)
        Assert.Equal(0.0, esterno.punti(32).X, 1)
        ' The glass arc has radius 67.5 about the same centre, 52.5 below the springing line.
        Assert.Equal(50 + Math.Sqrt(1800), interni(0).punti(1).X, 1)
    End Sub

    ' Archivio collettori solari > a collector written to XML and read back, with the Italian decimal
    ' comma, keeps its estimated yield and its sync flag.
    <Fact> Sub Collettore_solare_riletto_da_XML_conserva_stima_e_sync()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim p As New clPannelloSolare With {.Marca = "Marca", .Modello = "Piano 2", .StimaApporto = 2.5F, .Sync = True}
            Dim sb As New Text.StringBuilder
            Using w = Xml.XmlWriter.Create(sb)
                p.WriteXml(w)
            End Using

            Dim q As New clPannelloSolare
            Using r = Xml.XmlReader.Create(New StringReader(sb.ToString()))
                q.ReadXml(r)
            End Using

            Assert.Equal(2.5, q.StimaApporto, 3)
            Assert.True(q.Sync)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class

Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Xunit

' A plant segment dragged by a click on its extension, a targeted webinar from the cloud,
' revision dates across regional settings, a zone without volume through a scenario, an EpiX archive export.
Public Class SegmentoWebinarRevisioniTests

    Private Shared Function Cartella(nome As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), "i106h_" & nome & "_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' A click beyond the end of a segment, on its straight extension, moves nothing.
    <Fact> Sub Segmento_non_spostato_da_un_click_sul_suo_prolungamento()
        Dim d As New clClasseBaseDisegno
        d.Punti.Add(New PointF(0, 0)) : d.Punti.Add(New PointF(1, 0))
        Assert.False(d.TraslaSegmento(3, 0, 1, 1))
        Assert.Equal(New PointF(1, 0), d.Punti(1))
    End Sub

    ' A webinar sent to one customer ("kind|customer code") is still a webinar.
    <Fact> Sub Webinar_per_un_cliente_resta_webinar()
        Assert.Equal(Notifica.E_COSA.Webinar, Notifica.CosaFromString("Webinar|1234"))
    End Sub

    Private Shared Function Data(cartella As String) As Date
        Dim r As New Revisioni.clRevisioni
        r.Carica(cartella)
        Return r(0).Data
    End Function

    ' Revisions saved on a Finnish machine keep their date when the project is opened on an Italian one.
    <Fact> Sub Revisione_salvata_in_finlandese_riletta_in_italiano_tiene_la_data()
        Dim d = Cartella("rev")
        Dim cultura = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("fi-FI")
            Dim r As New Revisioni.clRevisioni
            r.Add(New Revisioni.clRevisione With {.Data = New Date(2024, 3, 15, 10, 20, 30), .NomeFileDOC = "a.doc"})
            r.Salva(d)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Assert.Equal(New Date(2024, 3, 15, 10, 20, 30), Data(d))
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ' A revisions file written before with dots in the time still gives its date.
    <Fact> Sub Revisione_gia_salvata_con_i_punti_nell_ora_tiene_la_data()
        Dim d = Cartella("revp")
        File.WriteAllText(Path.Combine(d, "revisioni.xml"), "<Revisioni><Revisione><GUID>g</GUID><NomeFileDOC>a.doc</NomeFileDOC>" &
                          "<Data>2024-03-15T10.20.30.0000000</Data><Autore>PC</Autore></Revisione></Revisioni>")
        Assert.Equal(New Date(2024, 3, 15, 10, 20, 30), Data(d))
    End Sub

    ' A zone without volume, after one with it, still has none once a scenario's values are put back.
    <Fact> Sub Zona_senza_volume_resta_senza_dopo_il_ripristino()
        Dim d = Cartella("zone")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), Path.Combine(d, "relazione.rel"))
        Dim vecchia = ClGlobal.folderTemp
        Try
            ClGlobal.folderTemp = d
            Using c As New SqlCeConnection("Data Source=" & Path.Combine(d, "relazione.rel"))
                c.Open()
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "INSERT INTO ZoneRiscaldate (idZona, volume, SupUtile) VALUES (1, 250, 90)"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "INSERT INTO ZoneRiscaldate (idZona) VALUES (2)"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            clLocale11300.SalvaDatiZonaLocale(Path.Combine(d, "z.txt"), Path.Combine(d, "l.txt"))
            clLocale11300.RipristinaDatiZonaLocale(Path.Combine(d, "z.txt"), Path.Combine(d, "l.txt"))
            Using c As New SqlCeConnection("Data Source=" & Path.Combine(d, "relazione.rel"))
                c.Open()
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "SELECT volume FROM ZoneRiscaldate WHERE idZona=2"
                    Assert.True(IsDBNull(cmd.ExecuteScalar()))
                End Using
            End Using
        Finally
            ClGlobal.folderTemp = vecchia
        End Try
    End Sub

    ' An archive export whose last material row does not end with a quote is imported, not read forever.
    <Fact> Sub Archivio_con_ultima_riga_senza_virgolette_importato()
        Dim d = Cartella("cened")
        File.WriteAllText(Path.Combine(d, "materiale.txt"), "CODICE,CATEGORIA,TIPOLOGIA,NOME" & vbCrLf &
                          """1"",""2"",""3"",""Mattone"",""a"",""b"",""c"",""0.1"",""0.5"",""0.2"",""1000"",""840"",""10"",""X""" & vbCrLf &
                          """2"",""2"",""3"",""Laterizio"",5")
        File.WriteAllText(Path.Combine(d, "materialeStratigrafia.txt"), "CODICE" & vbCrLf)
        File.WriteAllText(Path.Combine(d, "struttura.txt"), "CODICE" & vbCrLf)
        Dim archivio = Path.Combine(Cartella("cenedzip"), "db_exp.zip")
        Assert.True(Zip.Comprimi(d, "*.txt", archivio))
        Dim imp As New Importa.clImportaDBCened
        Dim importato As Boolean
        Dim lettura As New Thread(Sub() importato = imp.importaDBCened(archivio))
        lettura.Start()
        Dim finita = lettura.Join(30000)
        If Not finita Then lettura.Abort()
        Assert.True(finita)
        Assert.True(importato)
        Assert.Equal(2, imp.listaMateriali.Count)
        Assert.Equal("Mattone", imp.listaMateriali(0).NOME)
    End Sub
End Class

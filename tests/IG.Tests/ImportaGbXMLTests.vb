Imports System.Data.SqlServerCe
Imports TERMOLOG.IG
Imports Xunit

Public Class ImportaGbXMLTests

    ' Importing a gbXML file whose material gives its density in g/cm³ and its R-value for a 20 cm
    ' layer: the archive's material has the density in kg/m³ and the conductivity of that layer
    ' (thickness / R).
    <Fact>
    Public Sub ImportaGbXML_MaterialeDensitaEConduttivita()
        Dim cartella = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "gbxmlG_" & Guid.NewGuid().ToString("N"))).FullName
        Dim db = PreparaRelazione(cartella)
        Dim testo = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "edificio.gbxml.xml"))
        testo = testo.Replace("</gbXML>",
            "  <Material id=""m1"">" &
            "<Name>Mattone pieno</Name>" &
            "<Thickness unit=""Meters"">0.2</Thickness>" &
            "<R-value unit=""SquareMeterKPerW"">0.5</R-value>" &
            "<Density unit=""GramsPerCubicCm"">1.8</Density>" &
            "</Material>" & vbLf & "</gbXML>")
        Dim file = IO.Path.Combine(cartella, "edificio.xml")
        IO.File.WriteAllText(file, testo)
        Assert.True(Helper_gbXML.gbXML_Importa(file, db, True))
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT lambda, ro, spessore FROM Materiali WHERE Descrizione = 'Mattone pieno'"
                Using r = c.ExecuteReader()
                    Assert.True(r.Read())
                    Assert.Equal(0.4, Convert.ToDouble(r(0)), 3)
                    Assert.Equal(1800.0, Convert.ToDouble(r(1)), 1)
                    Assert.Equal(200.0, Convert.ToDouble(r(2)), 1)
                End Using
            End Using
        End Using
    End Sub

    ' The report database as the import reads it: the archive, and the report's own tables (empty).
    Private Shared Function PreparaRelazione(cartella As String) As String
        Dim db = IO.Path.Combine(cartella, "relazione.rel")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "ArchivioGenerale.sdf"), db)
        Using cn As New SqlCeConnection("Data Source=" & db)
            cn.Open()
            For Each t In {"ZoneRiscaldate(idZona)", "ZoneRiscaldate2(IDZona)", "Locali(IdZona)", "ZoneNonRiscaldate(IDZonaN,Guid)", "Finestre_Associazioni(idstruttura)",
                           "Finestre(Descriziones,DoveDisperdo,Uw)", "Pavimenti(Descrizione,DoveDisperdo,htot)"}
                Using c = cn.CreateCommand()
                    c.CommandText = "CREATE TABLE " & t
                    c.ExecuteNonQuery()
                End Using
            Next
        End Using
        TERMOLOG.Archivi.ClGlobal.folderTemp = cartella
        TERMOLOG.Archivi.ClGlobal.prog = New TERMOLOG.Archivi.clProgetto
        TERMOLOG.Archivi.ClGlobal.edificio = New TERMOLOG.Archivi.Edificio.Edificio
        Return db
    End Function
End Class

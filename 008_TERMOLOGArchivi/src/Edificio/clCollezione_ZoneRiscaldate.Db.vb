Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Edificio

    Partial Public Class clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' Written from the callers (021's ctrLeZone, frmTermolog): the number of heated zones (or, with
        ''' nonRiscaldate, of unheated zones) in the report database nomeDB; an empty nomeDB is the current project's.
        ''' </summary>
        Public Shared Function ContaZoneRiscaldate(ByVal nomeDB As String, ByVal nonRiscaldate As Boolean) As Integer
            If nomeDB = "" Then nomeDB = ClGlobal.File_DB
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Try
                Using comando As SqlCeCommand = connection.CreateCommand
                    comando.CommandText = "SELECT COUNT(*) FROM " & If(nonRiscaldate, "ZoneNonRiscaldate", "ZoneRiscaldate")
                    Return CInt(comando.ExecuteScalar())
                End Using
            Finally
                connection.Close()
            End Try
        End Function

        ''' <summary>
        ''' Written from the caller (021's ctrLeZone): records which zones the zone tree shows collapsed
        ''' (the ids in idZoneChiuse) and which open (all the others) in the report database nomeDB.
        ''' </summary>
        Public Shared Sub AggiornaAperteChiuse(ByVal nomeDB As String, ByVal idZoneChiuse As List(Of Integer))
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "UPDATE ZoneRiscaldate2 SET Chiusa=0"
                comando.ExecuteNonQuery()
                comando.CommandText = "UPDATE ZoneRiscaldate2 SET Chiusa=1 WHERE IdZona=@id"
                comando.Parameters.Add("@id", SqlDbType.Int)
                For Each id As Integer In idZoneChiuse
                    comando.Parameters("@id").Value = id
                    comando.ExecuteNonQuery()
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Written from the caller (021's ctrHOME_DatiGenerali): gives zone idZona, or every zone when idZona
        ''' is 0, the building's new use class in the report database nomeDB.
        ''' </summary>
        Public Shared Sub CambiaDestinazioneDUso(ByVal nomeDB As String, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal idZona As Integer)
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "UPDATE ZoneRiscaldate SET Classificazione=@classificazione" & IIf(idZona > 0, " WHERE IdZona=@id", "")
                comando.Parameters.AddWithValue("@classificazione", CInt(classificazione))
                comando.Parameters.AddWithValue("@id", idZona)
                comando.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Written from the caller (021's ctrLeZone, the import of zones and rooms from a file): writes a new
        ''' room of zone idZona into the current project's report database, with its name, net area, net volume and
        ''' net height, and returns its id.
        ''' </summary>
        Public Shared Function CreaLocale(ByVal idZona As Integer, ByVal nome As String, ByVal supUtile As Double, ByVal volumeNetto As Double, ByVal hNetta As Double) As Integer
            Dim locale As New clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp)
            locale.Descrizione = nome
            locale.SUtile = supUtile
            locale.VolumeNetto = volumeNetto
            locale.HNetta = hNetta
            locale.GUID = System.Guid.NewGuid.ToString
            locale.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp), idZona)
            Return locale.Id
        End Function

    End Class

End Namespace

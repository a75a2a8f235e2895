Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Edificio

    Partial Public Class clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' Writes a new zone of the current project into the report database (on the connection given, or its own
        ''' when Nothing) and returns its id: name, net and gross area, volume and mean height, drawn or typed in,
        ''' the real-estate unit and the zone's classification and GUID.
        ''' </summary>
        Public Shared Function CreaZona(ByVal nome As String, ByVal supUtile As Double, ByVal supLorda As Double, ByVal volumeNetto As Double, ByVal volumeLordo As Double,
                                        ByVal hMediaNetta As Double, ByVal hMediaLorda As Double, ByVal geometriaGrafica As Boolean, ByVal guidUI As String,
                                        ByVal classificazione As Integer, ByVal guid As String, ByVal connection As SqlCeConnection) As Integer
            Dim zona As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
            zona.Descrizione = nome
            zona.SupUtile = supUtile
            zona.SupLorda = supLorda
            zona.VolumeNetto = volumeNetto
            zona.VolumeLordo = volumeLordo
            zona.HMediaNetta = hMediaNetta
            zona.HMediaLorda = hMediaLorda
            zona.boolGeometriaGrafica = geometriaGrafica
            zona.GUID_UI = guidUI
            zona.Classificazione = CType(classificazione, clProgetto.E_CLASSIFICAZIONE)
            zona.GUID = guid
            zona.writeOnDB(connection, Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
            Return zona.Id
        End Function

        ''' <summary>
        ''' Switches the cooling service of a zone on or off in the report database nomeDB.
        ''' </summary>
        Public Shared Sub AttivaServizioRaffrescamento(ByVal nomeDB As String, ByVal attiva As Boolean, ByVal idZona As Integer)
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "UPDATE ZoneRiscaldate2 SET boolRaffrescamentoPresente=@attiva WHERE IdZona=@id"
                comando.Parameters.AddWithValue("@attiva", attiva)
                comando.Parameters.AddWithValue("@id", idZona)
                comando.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Switches the lighting service of zone idZona on or off in the report database nomeDB, or of every zone
        ''' when idZona is 0 (as the general-data panel does when the building's use class changes).
        ''' </summary>
        Public Shared Sub AttivaServizioIlluminazione(ByVal nomeDB As String, ByVal attiva As Boolean, ByVal idZona As Integer)
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using comando As SqlCeCommand = connection.CreateCommand
                comando.CommandText = "UPDATE ZoneRiscaldate2 SET boolIlluminazionePresente=@attiva" & IIf(idZona > 0, " WHERE IdZona=@id", "")
                comando.Parameters.AddWithValue("@attiva", attiva)
                comando.Parameters.AddWithValue("@id", idZona)
                comando.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace

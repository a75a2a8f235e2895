Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>What the archive window (021's frmView) asks of the Materiali table: is a shared material's GUID here, write it, copy one.</summary>
    Partial Public Class clCollezioneMateriali

        ''' <summary>True when a material with this GUID is in the archive; Nome and dataModifica then hold its description and last change.</summary>
        Public Shared Function EsisteGUID(nomeDB As String, guid As String, ByRef Nome As String, ByRef dataModifica As Date) As Boolean
            On Error Resume Next
            EsisteGUID = False
            Nome = ""
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT descrizione,datamodifica FROM Materiali WHERE GUID=@guid"
                cmd.Parameters.AddWithValue("@guid", If(guid, ""))
                Dim r As SqlCeDataReader = cmd.ExecuteReader()
                EsisteGUID = r.Read
                If EsisteGUID Then
                    Nome = CStr(r(0))
                    dataModifica = CDate(r(1))
                End If
                r.Close()
            End Using
            conn.Close()
            Return EsisteGUID
        End Function

        ''' <summary>
        ''' Writes a shared material: over the one with its GUID (overWrite), else as a copy with a new GUID under a
        ''' name not yet taken. NuovoID gets the id written.
        ''' </summary>
        Public Shared Function IniettaElemento(elemento As Materiale, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer) As Boolean
            On Error Resume Next
            If elemento Is Nothing Then NuovoID = 0 : Return False
            If Not overWrite Then
                elemento.Nome = clCollezioneOpache.GetNomeUnivoco(nomedb, "Materiali", elemento.Nome)
                elemento.Id = 0
                elemento.GUID = System.Guid.NewGuid.ToString
            End If
            elemento.writeOnDB(nomedb, True)
            NuovoID = elemento.Id
            Return NuovoID > 0
        End Function

        ''' <summary>A shared material the archive does not have yet: written as it is, keeping its GUID.</summary>
        Public Shared Function IniettaElemento(elemento As Materiale, nomedb As String, ByRef NuovoID As Integer) As Boolean
            Return IniettaElemento(elemento, nomedb, True, NuovoID)
        End Function

        ''' <summary>
        ''' Copies a material of the archive as an unprotected user material (standard "Materiali utente", new GUID,
        ''' a name not yet taken); returns the copy's id, 0 when the source is not found.
        ''' </summary>
        Public Shared Function Duplica(nomeDB As String, id As Integer) As Integer
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromId(nomeDB, id, False)
            If m.Id <= 0 Then Return 0
            m.Id = 0
            m.GUID = System.Guid.NewGuid.ToString
            m.Protetto = False
            m.Norma = "Materiali utente"
            m.Nome = clCollezioneOpache.GetNomeUnivoco(nomeDB, "Materiali", m.Nome)
            m.writeOnDB(nomeDB, False)
            Return m.Id
        End Function
    End Class
End Namespace

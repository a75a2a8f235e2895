Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>What the archive window (021's frmView) asks of the Struttura table when a shared structure comes in.</summary>
    Partial Public Class clCollezioneOpache

        ''' <summary>True when a structure with this GUID is in the archive; Nome and dataModifica then hold its description and last change.</summary>
        Public Shared Function EsisteGUID(nomeDB As String, guid As String, ByRef Nome As String, ByRef dataModifica As Date) As Boolean
            On Error Resume Next
            EsisteGUID = False
            Nome = ""
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT descrizione,datamodifica FROM Struttura WHERE GUID=@guid"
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
    End Class
End Namespace

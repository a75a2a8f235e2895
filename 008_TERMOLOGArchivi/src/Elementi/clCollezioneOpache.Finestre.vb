Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' The glass structures the window dialog (021's frm_FinestraNew) offers for a glazing's layers.
    ''' </summary>
    Partial Public Class clCollezioneOpache

        ''' <summary>
        ''' The names of the archive's glass structures (the type the glazing wizard and CreaVetro store, Opaca.TIPO_DB_VETRO), in
        ''' name order; an empty list when the archive cannot be read.
        ''' </summary>
        Public Shared Function GetElementiTrasparenti(ByVal nomeDB As String) As List(Of String)
            Dim ris As New List(Of String)
            Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            If cn Is Nothing OrElse cn.State <> ConnectionState.Open Then Return ris
            Try
                Using cmd As SqlCeCommand = cn.CreateCommand()
                    cmd.CommandText = "SELECT descrizione FROM Struttura WHERE tipo=@tipo ORDER BY descrizione"
                    cmd.Parameters.AddWithValue("@tipo", Opaca.TIPO_DB_VETRO)
                    Using rs = cmd.ExecuteReader()
                        Do While rs.Read()
                            If Not IsDBNull(rs(0)) Then ris.Add(rs(0).ToString)
                        Loop
                    End Using
                End Using
            Finally
                cn.Close()
            End Try
            Return ris
        End Function
    End Class
End Namespace

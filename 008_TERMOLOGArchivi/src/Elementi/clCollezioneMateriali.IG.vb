Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class clCollezioneMateriali
        ''' <summary>Whether a material with that GUID, or with that name, is in the collection (the IFC import keys its layers so).</summary>
        Public Overloads Function Contains(chiave As String) As Boolean
            Return Me.Any(Function(m) m.GUID = chiave OrElse m.Nome = chiave)
        End Function

        ''' <summary>Deletes from a database the materials of a norm (the IFC import clears those of its earlier runs).</summary>
        Public Shared Sub EliminaNormaRelazione(nomeDB As String, norma As String)
            On Error Resume Next
            Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = cn.CreateCommand
                cmd.CommandText = "DELETE FROM Materiali WHERE norma=@norma"
                cmd.Parameters.AddWithValue("@norma", norma)
                cmd.ExecuteNonQuery()
            End Using
            cn.Close()
        End Sub
    End Class
End Namespace

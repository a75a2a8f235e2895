Imports System.Data.SqlServerCe

Namespace Elementi

''' <summary>
''' Lookup of a municipality by its ISTAT code (written session 6 from 021's XML v5 import, which knows the
''' municipality only by that code).
''' </summary>
Partial Public Class Comune

    ''' <summary>Reads from the report's database, on cnn when given, else on nomeDB; the row whose Istat is istat.</summary>
    Public Function RetrieveFromIstat(ByVal istat As Integer, ByVal nomeDB As String, ByVal cnn As SqlCeConnection) As Boolean
        Return Leggi(nomeDB, cnn, Function(c) ComuneDaIstat(c, istat))
    End Function

    Private Shared Function ComuneDaIstat(ByVal cnn As SqlCeConnection, ByVal istat As Integer) As DataRow
        Dim tabella As New DataTable("Comune")
        Using adapter As New SqlCeDataAdapter()
            Dim cmd = cnn.CreateCommand()
            cmd.CommandText = "SELECT * FROM Comune WHERE Istat = @istat"
            cmd.Parameters.AddWithValue("@istat", istat)
            adapter.SelectCommand = cmd
            adapter.Fill(tabella)
        End Using
        If tabella.Rows.Count = 0 Then Return Nothing
        Return tabella.Rows(0)
    End Function

End Class

End Namespace

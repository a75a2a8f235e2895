Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class Comune
        ''' <summary>
        ''' Finds the municipality by its ISTAT code (as an imported certificate gives it), on cnn when given,
        ''' else on nomeDB. ID stays 0 and the result is False when no row matches.
        ''' </summary>
        Public Function RetrieveFromIstat(ByVal istat As Integer, ByVal nomeDB As String, ByVal cnn As SqlCeConnection) As Boolean
            Return Leggi(nomeDB, cnn, Function(c) ComuneDaIstat(c, istat))
        End Function

        Private Shared Function ComuneDaIstat(ByVal cnn As SqlCeConnection, ByVal istat As Integer) As DataRow
            Using cmd As New SqlCeCommand("SELECT * FROM Comune WHERE Istat = @istat", cnn)
                cmd.Parameters.AddWithValue("@istat", istat)
                Dim tabella As New DataTable
                Using rd = cmd.ExecuteReader()
                    tabella.Load(rd)
                End Using
                If tabella.Rows.Count = 0 Then Return Nothing
                Return tabella.Rows(0)
            End Using
        End Function
    End Class
End Namespace

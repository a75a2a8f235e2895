Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Text


Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.Environment

Public Class Statistiche


#Region "STATISTICHE SULL'ARCHIVIO"

    Public Shared Sub PreparaFile()
        ' Errors are skipped, so arc.txt is still written when opening the database or a query
        ' fails.
        On Error Resume Next
        Dim db As String = Nome_db()
        Dim conn As New SqlCeConnection(clHelperDBSqlCE.getConnectionString(db))
        Dim n As Integer
        Dim s As New StringBuilder
        Dim nome_file As String

        conn.Open()
        ' If the connection did not open, the builder stays empty and arc.txt is written empty.
        If conn.State = ConnectionState.Open Then
            Dim cmd As SqlCeCommand = conn.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM Anagrafica"
            n = cmd.ExecuteScalar()

            s.Append(n.ToString())
            s.Append("|")
            cmd.CommandText = "SELECT COUNT(*) FROM Caldaie"
            ' Resetting n makes a failed count write 0 rather than repeat the previous table's
            ' count.
            n = 0
            n = cmd.ExecuteScalar()
            s.Append(n.ToString())
            s.Append("|")
            cmd.CommandText = "SELECT COUNT(*) FROM Struttura"
            n = 0
            n = cmd.ExecuteScalar()
            s.Append(n.ToString())
            s.Append("|")
            cmd.CommandText = "SELECT COUNT(*) FROM Precalcolate"
            n = 0
            n = cmd.ExecuteScalar()
            s.Append(n.ToString())
            s.Append("|")
            cmd.CommandText = "SELECT COUNT(*) FROM Finestre"
            n = 0
            n = cmd.ExecuteScalar()
            s.Append(n.ToString())
            s.Append("|")
            cmd.CommandText = "SELECT COUNT(*) FROM PontiTermici"
            n = 0
            n = cmd.ExecuteScalar()
            ' No separator follows the last count, giving six fields in query order, for example
            ' 12|3|40|0|7|2.
            s.Append(n.ToString())

        End If
        nome_file = Path.Combine(Folder_INI, "arc.txt")
        System.IO.File.WriteAllText(nome_file, s.ToString)

        conn.Close()
    End Sub

#End Region
End Class

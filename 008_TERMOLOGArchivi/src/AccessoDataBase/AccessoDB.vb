' Keeps one shared SQL Server Compact connection for the whole program. ApriConnessioneShared
' creates it on first use, closes any open session and reopens it on the given database file.
' hoConnessioneShared reports whether it is open, and ChiudiDBShared closes it. All three suppress
' errors and report failure only through their Boolean results.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Global.TERMOLOG.Archivi.AccessoDataBase
Public Class AccessoDB
    ''''shared
    Public Shared ConnShared As SqlCeConnection
    Public Shared Function hoConnessioneShared() As Boolean
        On Error Resume Next
        If ConnShared Is Nothing Then Return False

        ' If reading State raises, Resume Next falls through to the end of the function, which
        ' then returns its default, False.
        Return (ConnShared.State = ConnectionState.Open)
    End Function

    '''''SHARED
    Public Shared Function ApriConnessioneShared(nomeDB As String, Optional Scrivi As Boolean = False) As Boolean
        On Error Resume Next
        If ConnShared Is Nothing Then
            ConnShared = New SqlCeConnection
        End If
        If ConnShared.State = ConnectionState.Open Then
            ConnShared.Close()
        End If
        If Scrivi Then
            DBApertoInScrittura()
            ConnShared.ConnectionString = String.Format("Data Source={0};Persist Security Info=False;SSCE:Max Buffer Size=131072", nomeDB)
        Else
            ConnShared.ConnectionString = String.Format("Data Source={0};Persist Security Info=False;SSCE:Max Buffer Size=131072", nomeDB)
        End If

        ConnShared.Open()

        ' State 0 is ConnectionState.Closed, so any other state counts as success, and an Open
        ' that failed leaves it Closed and returns False.
        Return ConnShared.State <> 0
    End Function
    '''''SHARED
    Public Shared Function ChiudiDBShared() As Boolean
        On Error Resume Next
        If ConnShared Is Nothing Then Return True

        If ConnShared.State <> 0 Then
            ConnShared.Close()
        End If

        Return (ConnShared.State = ConnectionState.Closed)

    End Function
End Class
End Namespace

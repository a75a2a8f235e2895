' Stand-in for System.Data.SqlServerCe.SqlCeException: the error raised when a database file is missing or already there.
Namespace System.Data.SqlServerCe
    Public Class SqlCeException
        Inherits Common.DbException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

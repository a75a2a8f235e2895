''' <summary>
''' Supplies database settings as shared values built once, when the class is first used: a file
''' path under a base folder, a fixed database name, and a connection string template filled with a
''' caller's folder.
''' </summary>
Public Class cl_impostaVariabili

    Shared ip_sql As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_My(True), "inail\dbinails.mdf")
    Shared db_sql As String = "inails"

    Shared connectionstring As String = "Data Source='" + IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_My(True), "inail\inail.sdf") + "'"

    Shared connectionStringNuova As String = "Data Source='{0}\inail.sdf'"


    ''' <summary>
    ''' For example, folderTemp "C:\Temp" gives Data Source='C:\Temp\inail.sdf'. A trailing
    ''' backslash in folderTemp produces a doubled separator.
    ''' </summary>
    Public Shared Function getConnectionStringNuova(ByVal folderTemp As String) As String
        getConnectionStringNuova = String.Format(connectionStringNuova, folderTemp)

    End Function

    Public Shared Function getIPsql() As String
        getIPsql = ip_sql
    End Function

    Public Shared Function getDBsql() As String
        getDBsql = db_sql
    End Function


End Class

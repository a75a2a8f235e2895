' Stand-in for LOGICAL_ArchivioBase.SQL.Connessione: one SQL Server Compact database named by its connection string,
' opened when a command needs it and kept open until a caller asks to close it (the callers' chiudiConnessione).
Imports System.Data.SqlServerCe

Namespace SQL
    Public Class Connessione
        Private ReadOnly pStringa As String
        Private pConn As SqlCeConnection

        Public Sub New(ByVal stringaConnessione As String)
            pStringa = stringaConnessione
        End Sub

        Public ReadOnly Property StringaConnessione As String
            Get
                Return pStringa
            End Get
        End Property

        ''' <summary>The database file ("Data Source" of the connection string).</summary>
        Public ReadOnly Property PercorsoDB As String
            Get
                Dim b As New Common.DbConnectionStringBuilder()
                b.ConnectionString = pStringa
                Dim file As Object = Nothing
                Return If(b.TryGetValue("Data Source", file), CStr(file), "")
            End Get
        End Property

        ''' <summary>The open connection (opened here when closed).</summary>
        Public Function Apri() As SqlCeConnection
            If pConn Is Nothing Then pConn = New SqlCeConnection(pStringa)
            If pConn.State <> ConnectionState.Open Then pConn.Open()
            Return pConn
        End Function

        Public Sub Chiudi()
            If pConn IsNot Nothing Then pConn.Close()
        End Sub

        ''' <summary>A command with the given SQL on the open connection.</summary>
        Public Function Comando(ByVal query As String) As SqlCeCommand
            Return New SqlCeCommand(query, Apri())
        End Function

        ''' <summary>Runs a statement and gives the number of rows it touched.</summary>
        Public Function Esegui(ByVal query As String, ByVal chiudiConnessione As Boolean) As Integer
            Try
                Using cmd = Comando(query)
                    Return cmd.ExecuteNonQuery()
                End Using
            Finally
                If chiudiConnessione Then Chiudi()
            End Try
        End Function

        Public Function EseguiDelete(ByVal query As String, ByVal chiudiConnessione As Boolean) As Integer
            Return Esegui(query, chiudiConnessione)
        End Function

        Public Function Database_Esiste() As Boolean
            Return IO.File.Exists(PercorsoDB)
        End Function

        Public Function Database_Crea() As Boolean
            Call New SqlCeEngine(pStringa).CreateDatabase()
            Return Database_Esiste()
        End Function

        ''' <summary>Creates the table with the given CREATE query unless it is there; True when it was created.</summary>
        Public Function Tabella_Crea(ByVal nomeTabella As String, ByVal query As String, ByVal chiudiConnessione As Boolean) As Boolean
            Try
                If Tabella.Tabella.Esiste(Apri(), nomeTabella) Then Return False
                Esegui(query, False)
                Return True
            Finally
                If chiudiConnessione Then Chiudi()
            End Try
        End Function
    End Class
End Namespace

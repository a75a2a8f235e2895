' Holds one Bollitore record in memory and moves it to and from the database through
' ArchivioGenerale.DABollitori. Reading fetches a DataRow by ID and copies each column into the
' matching property. Writing fills a prepared command whose parameter names mirror the property
' names. It inserts when ID is 0 and updates otherwise. ID, ReadCampiBase and WriteCampiBase
' belong to ElementoBase, which receives the key column name "IDBollitore", and the base fields
' are always handled before the class's own ones.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace Elementi
Public Class Bollitore
    Inherits ElementoBase
    ''' <summary>
    ''' Values are stored as integers in the Servizio column: CInt on write, and the raw column
    ''' value is converted back on read.
    ''' </summary>
    Public Enum ServizioBollitore As Integer
        Riscaldamento = 1
        Acs = 2
        RiscalmentoAcs = 3
        Raffrescamento = 4
    End Enum
    ''' <summary>
    ''' Values outside the four named members give an empty string. An example is 0, which is what
    ''' Servizio holds on a new instance that has not been loaded.
    ''' </summary>
    Public Shared Function ServizioToString(servizio As ServizioBollitore) As String
        Select Case servizio
            Case ServizioBollitore.Acs
                Return "ACS"
            Case ServizioBollitore.RiscalmentoAcs
                Return "Riscaldamento e ACS"
            Case ServizioBollitore.Riscaldamento
                Return "Riscaldamento"
            Case ServizioBollitore.Raffrescamento
                Return "Raffrescamento"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Strings start empty and IDProduttore starts at -1. The numeric fields start at 0, and
    ''' Servizio starts at 0, which is not a named member.
    ''' </summary>
    Public Sub New()
        MyBase.New("IDBollitore")

        pNome = ""
        pModello = ""
        pIDProduttore = -1

    End Sub

    Private pNome As String
    Public Property Nome As String
        Get
            Return pNome
        End Get
        Set(value As String)
            pNome = value
        End Set
    End Property

    Private pModello As String
    Public Property Modello As String
        Get
            Return pModello
        End Get
        Set(value As String)
            pModello = value
        End Set
    End Property

    Private pServizio As ServizioBollitore
    Public Property Servizio As ServizioBollitore
        Get
            Return pServizio
        End Get
        Set(value As ServizioBollitore)
            pServizio = value
        End Set
    End Property

    Private pKboll As Double
    Public Property Kboll As Double
        Get
            Return pKboll
        End Get
        Set(value As Double)
            pKboll = value
        End Set
    End Property


    Private pVolume As Double
    Public Property Volume As Double
        Get
            Return pVolume
        End Get
        Set(value As Double)
            pVolume = value
        End Set
    End Property


    Private pSuperficie As Double
    Public Property Superficie As Double
        Get
            Return pSuperficie
        End Get
        Set(value As Double)
            pSuperficie = value
        End Set
    End Property


    Private pSpessore As Double
    Public Property Spessore As Double
        Get
            Return pSpessore
        End Get
        Set(value As Double)
            pSpessore = value
        End Set
    End Property

    Private pLambda As Double
    Public Property Lambda As Double
        Get
            Return pLambda
        End Get
        Set(value As Double)
            pLambda = value
        End Set
    End Property

    Private pIDProduttore As Integer
    Public Property IDProduttore As Integer
        Get
            Return pIDProduttore
        End Get
        Set(value As Integer)
            pIDProduttore = value
        End Set
    End Property

    ''' <summary>
    ''' Reads from the database named by Programma.Nome_db. Because of On Error Resume Next, an
    ''' exception in GetBollitore leaves row as Nothing, so the method returns False instead of
    ''' throwing.
    ''' </summary>
    Public Function RetrieveFromDb(IDBollitore As Integer) As Boolean
        On Error Resume Next

        Dim row As DataRow = ArchivioGenerale.DABollitori.GetBollitore(Strumenti.Programma.Nome_db, IDBollitore)
        Return RecuperaDatiFromRow(row)

    End Function


    Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
        ' False is returned for a missing row, one with no columns, or a value that cannot be read.
        If (row Is Nothing OrElse row.Table.Columns.Count = 0) Then
            Return False
        End If

        Try

            ReadCampiBase(row)

            ' Each assignment depends on an implicit conversion of the column value. A DBNull or
            ' an unconvertible value throws and is logged below, and the fields assigned before it
            ' keep their new values.
            Nome = row.Item("Nome")
            Modello = row.Item("Modello")
            Servizio = row.Item("Servizio")
            Kboll = row.Item("Kboll")
            Volume = row.Item("Volume")
            Superficie = row.Item("Superficie")
            Spessore = row.Item("Spessore")
            Lambda = row.Item("Lambda")
            IDProduttore = row.Item("IDProduttore")

            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes to the default database file, Programma.Nome_db.
    ''' </summary>
    Public Function WriteOnDB() As Boolean
        Return WriteOnDB(Strumenti.Programma.Nome_db)
    End Function

    ''' <summary>
    ''' Returns False when the file is missing or when any step throws (the exception is logged),
    ''' and True otherwise.
    ''' </summary>
    Public Function WriteOnDB(nomeDB As String) As Boolean

        Try
        If Not IO.File.Exists(nomeDB) Then
            Return False
        End If


        ' An ID of 0 means the record has never been saved, so it must be inserted.
        Dim Insert As Boolean = ID = 0

        ' The parameters come pre-built from DABollitori, so every "@Name" used below must exist
        ' there. The Using block disposes the command on both paths.
        Using SqlComm As SqlCeCommand = ArchivioGenerale.DABollitori.GetCommandParameters
            Dim SqlParameters As SqlCeParameterCollection = SqlComm.Parameters

            WriteCampiBase(SqlParameters, False)
            SqlParameters("@Nome").Value = Nome
            SqlParameters("@Modello").Value = Modello
            SqlParameters("@Servizio").Value = CInt(Servizio)
            SqlParameters("@Kboll").Value = Kboll
            SqlParameters("@Volume").Value = Volume
            SqlParameters("@Superficie").Value = Superficie
            SqlParameters("@Spessore").Value = Spessore
            SqlParameters("@Lambda").Value = Lambda
            SqlParameters("@IDProduttore").Value = IDProduttore

            If Insert Then
                ' Storing the returned ID means that a later WriteOnDB on the same instance takes
                ' the update branch.
                ID = ArchivioGenerale.DABollitori.InsertNew(nomeDB, SqlComm)
            Else
                ArchivioGenerale.DABollitori.Update(nomeDB, SqlComm)
            End If
        End Using
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try

        Return True
    End Function

End Class
End Namespace

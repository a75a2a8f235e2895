' Stand-in for System.Data.SqlServerCe.SqlCeParameter: a named value handed to SQLite, converted to the type it was declared with.
Imports System.Globalization

Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeParameter
        Inherits Common.DbParameter

        Private _sqlDbType As SqlDbType = SqlDbType.NVarChar
        Private _typed As Boolean
        Private _name As String = ""
        Private _sourceColumn As String = ""

        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType)
            Me.ParameterName = parameterName
            SqlDbType = dbType
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType, size As Integer)
            Me.New(parameterName, dbType)
            Me.Size = size
        End Sub

        Public Property SqlDbType As SqlDbType
            Get
                Return _sqlDbType
            End Get
            Set(value As SqlDbType)
                _sqlDbType = value
                _typed = True
            End Set
        End Property

        ''' <summary>Not read here: SqlDbType is the type that the callers declare.</summary>
        Public Overrides Property DbType As DbType = DbType.String

        Public Overrides Sub ResetDbType()
            _sqlDbType = SqlDbType.NVarChar
            _typed = False
        End Sub

        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Property ParameterName As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return _sourceColumn
            End Get
            Set(value As String)
                _sourceColumn = If(value, "")
            End Set
        End Property

        ''' <summary>The name as SQLite binds it: with its @ in front.</summary>
        Friend ReadOnly Property SqliteName As String
            Get
                If _name.StartsWith("@") OrElse _name.StartsWith(":") OrElse _name.StartsWith("$") Then Return _name
                Return "@" & _name
            End Get
        End Property

        ''' <summary>
        ''' The value as SQLite stores it: a declared type converts the value first (as the server does),
        ''' dates become "yyyy-MM-dd HH:mm:ss" text like GETDATE(), Booleans 1/0, Guids text, enums numbers.
        ''' </summary>
        Friend Function SqliteValue() As Object
            Dim v = Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If _typed Then
                Select Case _sqlDbType
                    Case SqlDbType.Int, SqlDbType.BigInt, SqlDbType.SmallInt, SqlDbType.TinyInt
                        v = Convert.ToInt64(v, CultureInfo.CurrentCulture)
                    Case SqlDbType.Bit
                        v = Convert.ToBoolean(v, CultureInfo.CurrentCulture)
                    Case SqlDbType.Float, SqlDbType.Real, SqlDbType.Decimal, SqlDbType.Money
                        v = Convert.ToDouble(v, CultureInfo.CurrentCulture)
                    Case SqlDbType.DateTime
                        v = Convert.ToDateTime(v, CultureInfo.CurrentCulture)
                    Case SqlDbType.NVarChar, SqlDbType.NChar, SqlDbType.NText
                        If TypeOf v IsNot Guid Then v = Convert.ToString(v, CultureInfo.CurrentCulture)
                End Select
            End If
            If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Guid Then Return v.ToString()
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
            If TypeOf v Is Char Then Return v.ToString()
            Return v
        End Function
    End Class
End Namespace

' Stand-in for System.Data.SqlServerCe.SqlCeDataReader: reads SQLite rows and gives each column the .NET type
' of its declared SQL Server Compact type (int -> Integer, bit -> Boolean, datetime -> Date, numeric -> Decimal ...).
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeDataReader
        Inherits Common.DbDataReader

        Private ReadOnly _inner As SqliteDataReader
        Private ReadOnly _command As SqliteCommand

        Friend Sub New(inner As SqliteDataReader, command As SqliteCommand)
            _inner = inner
            _command = command
        End Sub

        ''' <summary>The .NET type of a column, from its declared type; an expression keeps what SQLite gives.</summary>
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Dim declared = _inner.GetDataTypeName(ordinal)
            Dim name = If(declared, "").Split("("c)(0).Trim().ToLowerInvariant()
            Select Case name
                Case "int", "integer" : Return GetType(Integer)
                Case "bigint" : Return GetType(Long)
                Case "smallint" : Return GetType(Short)
                Case "tinyint" : Return GetType(Byte)
                Case "bit" : Return GetType(Boolean)
                Case "float" : Return GetType(Double)
                Case "real" : Return GetType(Single)
                Case "numeric", "decimal", "money" : Return GetType(Decimal)
                Case "datetime" : Return GetType(DateTime)
                Case "nvarchar", "nchar", "ntext", "varchar", "char", "text" : Return GetType(String)
                Case "image", "varbinary", "binary", "rowversion" : Return GetType(Byte())
                Case "uniqueidentifier" : Return GetType(Guid)
            End Select
            Return _inner.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If _inner.IsDBNull(ordinal) Then Return DBNull.Value
            Dim v = _inner.GetValue(ordinal)
            Dim t = GetFieldType(ordinal)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse t Is GetType(Object) OrElse t.IsInstanceOfType(v) Then Return v
            Return ToType(v, t)
        End Function

        Private Shared Function ToType(v As Object, t As Type) As Object
            If t Is GetType(Guid) Then
                If TypeOf v Is Byte() Then Return New Guid(DirectCast(v, Byte()))
                Return New Guid(v.ToString())
            End If
            If t Is GetType(Byte()) Then
                If TypeOf v Is String Then Return Text.Encoding.UTF8.GetBytes(CStr(v))
                Throw New InvalidCastException()
            End If
            Return Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Private Function Typed(ordinal As Integer, t As Type) As Object
            Dim v = GetValue(ordinal)
            If TypeOf v Is DBNull Then Throw New Data.SqlTypes.SqlNullValueException()
            If t.IsInstanceOfType(v) Then Return v
            Return ToType(v, t)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            ' As on SQL Server Compact, only a text column reads as a String.
            Dim v = GetValue(ordinal)
            If TypeOf v Is DBNull Then Throw New Data.SqlTypes.SqlNullValueException()
            Return DirectCast(v, String)
        End Function

        Public Function GetSqlString(ordinal As Integer) As Data.SqlTypes.SqlString
            If IsDBNull(ordinal) Then Return Data.SqlTypes.SqlString.Null
            Return New Data.SqlTypes.SqlString(GetString(ordinal))
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(Typed(ordinal, GetType(Boolean)))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(Typed(ordinal, GetType(Byte)))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(Typed(ordinal, GetType(Short)))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(Typed(ordinal, GetType(Integer)))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(Typed(ordinal, GetType(Long)))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(Typed(ordinal, GetType(Single)))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(Typed(ordinal, GetType(Double)))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(Typed(ordinal, GetType(Decimal)))
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return CDate(Typed(ordinal, GetType(DateTime)))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return DirectCast(Typed(ordinal, GetType(Guid)), Guid)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return GetString(ordinal)(0)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Dim data = DirectCast(Typed(ordinal, GetType(Byte())), Byte())
            If buffer Is Nothing Then Return data.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, data.Length - dataOffset)))
            Array.Copy(data, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Dim data = GetString(ordinal)
            If buffer Is Nothing Then Return data.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, data.Length - dataOffset)))
            data.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _inner.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _inner.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            For i = 0 To FieldCount - 1
                If String.Equals(_inner.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _inner.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return _inner.GetSchemaTable()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New Common.DbEnumerator(Me)
        End Function

        Public Overrides Function Read() As Boolean
            Return _inner.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _inner.NextResult()
        End Function

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _inner.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _inner.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub Close()
            If _inner.IsClosed Then Return
            _inner.Close()
            _command.Dispose()
        End Sub
    End Class
End Namespace

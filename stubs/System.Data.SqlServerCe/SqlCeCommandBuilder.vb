' Stand-in for System.Data.SqlServerCe.SqlCeCommandBuilder: builds the INSERT/UPDATE/DELETE of a SqlCeDataAdapter from its SELECT.
Namespace System.Data.SqlServerCe
    Public NotInheritable Class SqlCeCommandBuilder
        Inherits Common.DbCommandBuilder

        Public Sub New(adapter As SqlCeDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        Public Shadows Function GetInsertCommand() As SqlCeCommand
            Return DirectCast(MyBase.GetInsertCommand(), SqlCeCommand)
        End Function

        ''' <summary>Nothing to set: each value is stored with its own type.</summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As Common.DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "@p" & parameterOrdinal.ToString()
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return GetParameterName(parameterOrdinal)
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As Common.DbDataAdapter)
            Dim a = DirectCast(adapter, SqlCeDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler a.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub

        Private Sub OnRowUpdating(sender As Object, e As Common.RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class
End Namespace

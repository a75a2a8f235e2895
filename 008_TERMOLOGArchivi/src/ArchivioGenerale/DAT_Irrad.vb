' Reads, checks, inserts, updates and deletes monthly climate rows for each municipality in two
' tables. The older table has vertical irradiance columns for each orientation, and the 2013 table
' does not. Each method builds a fresh DataAccess bound to the database name (or, in one overload,
' an open connection), the table and its key, and delegates the work to it. To write a row, a
' caller gets an empty parameterised command from the matching GetCommandParameters method, fills
' in the values, and passes it to the insert or update method of the same table version. Rows are
' selected and deleted by IDComune, so one call affects every month of a municipality.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace ArchivioGenerale
    ''' <summary>
    ''' Gestinoe Dati Irradianza.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DAT_Irrad
        Private Const TABLE_NAME As String = "Comune_T_Irrad"
        Private Const PRIMARY_KEY As String = "IDComuneTIrrad"

        ''' <summary>
        ''' The 2013 table shares the key column name with the older one, so both command builders
        ''' produce the same key parameter.
        ''' </summary>
        Private Const TABLE_NAME_2013 As String = "Comune_T_Irrad_2013"
        Private Const PRIMARY_KEY_2013 As String = "IDComuneTIrrad"

        ''' <summary>
        ''' Private constructor: every member is Shared, so the class is never instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

#Region "Versione PRECEDENTE"

        ''' <summary>
        ''' Restituisce la struttura di dati per i parametri di lavoro
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            ' The key parameter comes first, then one parameter per column of the older table;
            ' values are left unset for the caller to fill before calling InsertNewT or Update.
            Dim command As New SqlCeCommand
            command.Parameters.Add("@" & PRIMARY_KEY, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@IDComune", SqlDbType.Int, 4)
                .Add("@mese", SqlDbType.TinyInt)
                .Add("@temperatura", SqlDbType.Decimal)
                .Add("@irrad_dir_orizz", SqlDbType.Decimal)
                .Add("@irrad_dif_oriz", SqlDbType.Decimal)
                .Add("@irrad_glob_vert_SUD", SqlDbType.Decimal)
                .Add("@irrad_glob_vert_SW_SE", SqlDbType.Decimal)
                .Add("@irrad_glob_vert_E_W", SqlDbType.Decimal)
                .Add("@irrad_glob_vert_NE_NW", SqlDbType.Decimal)
                .Add("@irrad_glob_vert_NORD", SqlDbType.Decimal)
                .Add("@Pa", SqlDbType.Decimal)
                .Add("@DeltaTheta", SqlDbType.Decimal)

            End With
            Return command
        End Function

        Public Shared Function GetTComune(ByVal nomeDB As String, ByVal idComune As Integer) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The id is an Integer, so formatting it straight into the filter yields plain digits,
            ' e.g. "IDComune = 42".
            Dim sWhere As String = String.Format("IDComune = {0}", idComune)
            Return da.SelectWhere(sWhere)
        End Function

        Public Shared Function HasDatiClimatici(ByVal nomeDB As String, ByVal idComune As Integer) As Boolean
            Dim dt As DataTable = DAT_Irrad.GetTComune(nomeDB, idComune)
            ' A missing table and an empty one both count as no climate data; any row at all gives
            ' True, with no check of its values.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Shared Function InsertNewT(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Insert(command)
        End Function
        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Update(command)
        End Function

        Public Shared Function DeleteTComune(ByVal nomeDB As String, ByVal idComune As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The filter is on IDComune rather than the key, so every monthly row of the
            ' municipality is removed at once.
            Dim sWhere As String = String.Format("IDComune = {0}", idComune)
            Return da.Delete(sWhere)
        End Function

#End Region

#Region "Versione 2013"

        ''' <summary>
        ''' Restituisce la struttura di dati per i parametri di lavoro
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommandParameters_2013() As SqlCeCommand
            ' Same layout as GetCommandParameters without the five vertical irradiance parameters;
            ' use it only with InsertNewT_2013 and Update_2013.
            Dim command As New SqlCeCommand
            command.Parameters.Add("@" & PRIMARY_KEY_2013, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@IDComune", SqlDbType.Int, 4)
                .Add("@mese", SqlDbType.TinyInt)
                .Add("@temperatura", SqlDbType.Decimal)
                .Add("@irrad_dir_orizz", SqlDbType.Decimal)
                .Add("@irrad_dif_oriz", SqlDbType.Decimal)
                .Add("@Pa", SqlDbType.Decimal)
                .Add("@DeltaTheta", SqlDbType.Decimal)

            End With
            Return command
        End Function

        Public Shared Function GetTComune_2013(ByVal nomeDB As String, ByVal idComune As Integer) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME_2013, PRIMARY_KEY_2013)
            Dim sWhere As String = String.Format("IDComune = {0}", idComune)
            Return da.SelectWhere(sWhere)
        End Function

        Public Shared Function GetTComune_2013(ByRef ConnectionDB As SqlCeConnection, ByVal idComune As Integer) As DataTable
            ' Same query as the overload above, but run through the given connection instead of
            ' one opened from a database name.
            Dim da As New DataAccess(ConnectionDB, TABLE_NAME_2013, PRIMARY_KEY_2013)
            Dim sWhere As String = String.Format("IDComune = {0}", idComune)
            Return da.SelectWhere(sWhere)
        End Function

        Public Shared Function HasDatiClimatici_2013(ByVal nomeDB As String, ByVal idComune As Integer) As Boolean
            Dim dt As DataTable = DAT_Irrad.GetTComune_2013(nomeDB, idComune)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Return False
            Else
                ' Starts at zero and accumulates the value at column position 4 over the visited
                ' rows, skipping DBNull.
                Dim somma As Single = Nothing
                ' Visits rows 0 to 11 by position, so it relies on the select returning at least
                ' twelve rows; any extra rows are ignored.
                For i As Integer = 0 To 11
                    If Not dt.Rows(i)(4) Is DBNull.Value Then somma += dt.Rows(i)(4)
                    ' Any non-null value of zero or below at column position 5 or 6 ends the check
                    ' with False at once; nulls in those columns are tolerated.
                    If Not dt.Rows(i)(5) Is DBNull.Value Then
                        If dt.Rows(i)(5) <= 0 Then Return False
                    End If
                    If Not dt.Rows(i)(6) Is DBNull.Value Then
                        If dt.Rows(i)(6) <= 0 Then Return False
                    End If
                Next
                ' If every position-4 value is null or zero, the sum stays 0 and the answer is
                ' False: e.g. twelve zeros give False, while a single 3.5 with the rest null
                ' passes.
                If somma = 0 Then Return False
                Return True
            End If
        End Function

        Public Shared Function InsertNewT_2013(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME_2013, PRIMARY_KEY_2013)
            Return da.Insert(command)
        End Function
        Public Shared Function Update_2013(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME_2013, PRIMARY_KEY_2013)
            Return da.Update(command)
        End Function

        Public Shared Function DeleteTComune_2013(ByVal nomeDB As String, ByVal idComune As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME_2013, PRIMARY_KEY_2013)
            ' As in DeleteTComune, the filter removes all monthly rows of the municipality, here
            ' from the 2013 table.
            Dim sWhere As String = String.Format("IDComune = {0}", idComune)
            Return da.Delete(sWhere)
        End Function

#End Region

    End Class
End Namespace

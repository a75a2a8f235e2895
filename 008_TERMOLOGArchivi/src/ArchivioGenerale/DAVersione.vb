' Keeps a Versione table that lists the version numbers recorded for the program's database; every
' method that touches the database opens it through Programma.Nome_db() rather than a passed name.
' Exist must be checked before Create, since Create issues a plain CREATE TABLE that fails on an
' existing table. After that, InsertNew records a number with a comment, and EsisteVersione and
' CaricaTutte read the numbers back.
Imports System.Collections.Generic
Imports System.Text
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

Namespace ArchivioGenerale
    ''' <summary>
    ''' Gestione dell'archivio della versione del progetto.  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DAVersione
        Private Const TABLE_NAME As String = "Versione"
        Private Const PRIMARY_KEY As String = "IDVersione"

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Restituisce la struttura di dati per i parametri di lavoro
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim command As New SqlCeCommand
            command.Parameters.Add("@" & PRIMARY_KEY, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@NrVersione", SqlDbType.Int, 4)
                .Add("@Commento", SqlDbType.NVarChar, 200)
                .Add("@Data", SqlDbType.DateTime)
            End With
            Return command
        End Function

        Public Shared Function Exist() As Boolean
            Dim da As New DataAccess(Programma.Nome_db(), TABLE_NAME, PRIMARY_KEY)
            Return da.ExistTable()
        End Function
        Public Shared Sub Create()
            Dim da As New DataAccess(Programma.Nome_db(), TABLE_NAME, PRIMARY_KEY)
            Dim sql As New StringBuilder
            sql.Append(String.Format("CREATE TABLE {0} (", TABLE_NAME))
            ' IDENTITY(1,1) numbers rows from 1, so InsertNew never supplies the key.
            sql.Append(String.Format("{0} int IDENTITY(1,1) PRIMARY KEY", PRIMARY_KEY))
            sql.Append(", NrVersione int NOT NULL")
            sql.Append(", Commento nvarchar(200)")
            ' Data defaults to the current date, so inserts that omit it still satisfy NOT NULL.
            sql.Append(", Data datetime NOT NULL DEFAULT GETDATE()")

            sql.Append(")")
            da.EseguiQuery(sql.ToString)
        End Sub

        Public Shared Function InsertNew(ByVal nrVersione As Integer, ByVal commento As String) As Integer
            Dim da As New DataAccess(Programma.Nome_db(), TABLE_NAME, PRIMARY_KEY)
            ' Only NrVersione and Commento are written; a Nothing comment becomes empty, and
            ' single quotes are doubled to stay inside the literal.
            Return da.Insert("NrVersione, Commento", String.Format("'{0}', '{1}'", nrVersione, If(commento, "").Replace("'", "''")))
        End Function

        Public Shared Function EsisteVersione(ByVal nrVersione As Integer) As Boolean
            Dim da As New DataAccess(Programma.Nome_db(), TABLE_NAME, PRIMARY_KEY)
            ' Several rows with the same number still give a single True.
            Dim sWhere As String = String.Format("NrVersione = {0}", nrVersione)
            Dim dt As DataTable = da.SelectWhere(sWhere)
            Return Not (dt Is Nothing OrElse dt.Rows.Count = 0)
        End Function

#Region "Memoria in Memoria"
        ''' <summary>
        ''' Carica le versioni presenti in memoria
        ''' </summary>
        Public Shared Function CaricaTutte() As List(Of Integer)
            Dim lst As New List(Of Integer)
            Dim da As New DataAccess(Programma.Nome_db(), TABLE_NAME, PRIMARY_KEY)
            Dim dt As DataTable = da.SelectAll()
            ' A missing result yields an empty list; otherwise the list holds one number per row
            ' in the order returned, with duplicates kept.
            If dt Is Nothing Then
                lst = New List(Of Integer)
            Else
                For Each dr As DataRow In dt.Rows
                    lst.Add(CInt(dr("NrVersione")))
                Next
            End If
            Return lst
        End Function
#End Region

    End Class
End Namespace

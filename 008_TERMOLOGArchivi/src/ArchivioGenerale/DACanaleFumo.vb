' Static data-access helpers for the CanaliDaFumo table keyed by IDCanaleFumo, built the same way
' as the battery helpers: every method creates its own DataAccess for the given database and
' passes the call to it. The search and lookup queries LEFT JOIN Produttore on IDProduttore, so a
' flue with no matching producer still appears, with a null Produttore. InsertNew and Update
' expect a command from GetCommandParameters with its values filled.
Imports System.Data.SqlServerCe
Imports TERMOLOG.DBUtility

Namespace ArchivioGenerale
    Public Class DACanaleFumo

        Private Const TABLE_NAME As String = "CanaliDaFumo"
        Private Const PRIMARY_KEY As String = "IDCanaleFumo"

        Private Sub New()
            ' Make constructor private so no instancing of this class is allowed.
        End Sub

#Region "Metodi pubblici"

        Public Shared Function GetCommandParameters() As SqlCeCommand

            Dim command As New SqlCeCommand

            With command

                .Parameters.Add("@" + PRIMARY_KEY, SqlDbType.Int, 4)
                .Parameters.Add("@IDProduttore", SqlDbType.Int, 4)
                .Parameters.Add("@Modello", SqlDbType.NVarChar, 255)
                .Parameters.Add("@Nome", SqlDbType.NVarChar, 255)
                .Parameters.Add("@Tipo", SqlDbType.Int, 4)
                .Parameters.Add("@Forma", SqlDbType.Int, 4)
                .Parameters.Add("@FiInt", SqlDbType.Decimal)
                .Parameters.Add("@Spessore", SqlDbType.Decimal)
                .Parameters.Add("@FiEst", SqlDbType.Decimal)
                .Parameters.Add("@Resistenza", SqlDbType.Decimal)
                .Parameters.Add("@Rugosita", SqlDbType.Decimal)
                .Parameters.Add("@PressioneMax", SqlDbType.Decimal)
                .Parameters.Add("@TemperaturaMax", SqlDbType.Decimal)
                .Parameters.Add("@Codice", SqlDbType.NVarChar)
                .Parameters.Add("@Materiale", SqlDbType.Int)
                .Parameters.Add("@Strati", SqlDbType.NVarChar, 1000)

            End With

            DataAccess.AddCommandParametersDefault(command)

            Return command

        End Function


        Public Shared Function GetCanaleFumo(ByVal nomeDB As String, ByVal idCanaleFumo As Integer) As DataRow
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.SelectByID(idCanaleFumo)
        End Function

        Public Shared Function GetCanaliFumi(ByVal nomeDB As String) As DataTable
            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.SelectAll()
        End Function

        ''' <summary>
        ''' The duplicate check runs on Nome, not Modello. It is true only when a row other than
        ''' idCanaleFumo has exactly this name. Quotes are doubled to keep the name one SQL literal,
        ''' and a Nothing result counts as no duplicate.
        ''' </summary>
        Public Shared Function EsisteNomeCanaleFumo(ByVal nomeDB As String, ByVal idCanaleFumo As Integer, ByVal nomeCanaleFumo As String) As Boolean

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("Nome = '{0}' AND {1} <> {2}", Replace(nomeCanaleFumo, "'", "''"), PRIMARY_KEY, idCanaleFumo)
            Dim dtCanali As DataTable = db.SelectWhere(where)
            If dtCanali IsNot Nothing AndAlso dtCanali.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' Matches the text as a substring of the flue name, the model or the producer's
        ''' RagioneSociale; empty text adds no filter. Rows are sorted by producer, model, then
        ''' name, all in the direction chosen by asc.
        ''' </summary>
        Public Shared Function GetCanaliFumiRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal asc As Boolean) As DataTable

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sql As New System.Text.StringBuilder

            sql.Append("SELECT b.*, p.RagioneSociale as Produttore ")
            ' Every column reference uses the alias b for the flue table and p for the producer;
            ' RagioneSociale is returned renamed as Produttore.
            sql.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
            If Not String.IsNullOrEmpty(ricerca) Then
                sql.Append(String.Format("WHERE b.Nome LIKE '%{0}%' OR b.Modello LIKE '%{0}%' OR p.RagioneSociale LIKE '%{0}%' ", Replace(ricerca, "'", "''")))
            End If
            sql.Append(String.Format("ORDER BY p.RagioneSociale {0}, b.Modello {0}, b.Nome {0}", IIf(asc, "ASC", "DESC")))

            Return db.SelectQuery(sql.ToString())

        End Function


        Public Shared Function GetCanaliFumiLookup(ByVal nomeDB As String) As DataTable

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sql As New System.Text.StringBuilder

            ' Returns a literal column named Servizio beside the stored Servizio value renamed
            ' IDServizio, so both appear under distinct names. Rows are ordered ascending by Nome
            ' only.
            sql.Append("SELECT b.IDCanaleFumo, b.Nome, b.Modello, p.RagioneSociale as Produttore, '' as Servizio, b.Volume, b.Servizio as IDServizio ")
            sql.Append(String.Format("FROM {0} AS b LEFT JOIN Produttore AS p on b.IDProduttore = p.IDProduttore ", TABLE_NAME))
            sql.Append("ORDER BY b.Nome")

            Return db.SelectQuery(sql.ToString())

        End Function

        Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.Insert(command)

        End Function

        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return db.Update(command)

        End Function

        ''' <summary>
        ''' Builds an 'IDCanaleFumo = n' filter from the integer, so only rows with that key are
        ''' deleted. The Boolean is the value DataAccess.Delete returns.
        ''' </summary>
        Public Shared Function Delete(ByVal nomeDB As String, ByVal idCanaleFumo As Integer) As Boolean

            Dim db As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim where As String = String.Format("{0} = {1}", PRIMARY_KEY, idCanaleFumo)
            Return db.Delete(where)

        End Function

#End Region

    End Class
End Namespace

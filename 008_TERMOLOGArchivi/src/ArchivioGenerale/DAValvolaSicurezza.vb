' Reads and writes safety valve records in the ValvoleSicurezza table, taking maker names from
' Produttore. Each method opens a new DataAccess on the given database, table and key and
' delegates to it. Saving goes through a command built by GetCommandParameters, filled by the
' caller, and passed to InsertNew or Update. The search and the maker list both join on
' IDProduttore. The search uses a LEFT JOIN so valves with no maker are kept, while the maker list
' uses an INNER JOIN.
Imports System.Data.SqlServerCe
Imports System.Text

Namespace ArchivioGenerale
    Public Class DAValvolaSicurezza
        Private Const TABLE_NAME As String = "ValvoleSicurezza"
        Private Const PRIMARY_KEY As String = "IDValvola"
        ''' <summary>
        ''' Private constructor: all members are Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Restituisce la struttura di dati per i parametri di lavoro
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetCommandParameters() As SqlCeCommand
            Dim command As New SqlCeCommand
            ' The key parameter comes first, then one per valve column in table order;
            ' DataAccess.AddCommandParametersDefault is applied after all of them.
            command.Parameters.Add("@" & PRIMARY_KEY, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@IDProduttore", SqlDbType.Int, 4)
                .Add("@Nome", SqlDbType.NVarChar, 50)
                .Add("@Modello", SqlDbType.NVarChar, 50)
                .Add("@Codice", SqlDbType.NVarChar, 50)
                .Add("@PED", SqlDbType.NVarChar, 10)
                .Add("@EntrataPOLLICI", SqlDbType.Int, 4)
                .Add("@EntrataMinMM", SqlDbType.Decimal)
                .Add("@UscitaPOLLICI", SqlDbType.Int, 4)
                .Add("@UscitaMinMM", SqlDbType.Decimal)
                .Add("@PTaraturaBAR", SqlDbType.Decimal)
                .Add("@Sovrappressione", SqlDbType.SmallInt)
                .Add("@PScaricoBAR", SqlDbType.Decimal)
                .Add("@Scarto", SqlDbType.SmallInt)
                .Add("@PChiusuraBAR", SqlDbType.Decimal)
                .Add("@KEfflusso", SqlDbType.Decimal)
                .Add("@PortataScaricoKGH", SqlDbType.Decimal)
                .Add("@PotenzialitaKW", SqlDbType.Decimal)
                .Add("@TempMaxC", SqlDbType.Decimal)
                .Add("@TempMinC", SqlDbType.Decimal)
                .Add("@AltezzaMM", SqlDbType.SmallInt)
                .Add("@PesoKG", SqlDbType.Decimal)
                .Add("@Documenti", SqlDbType.NText)

            End With
            DataAccess.AddCommandParametersDefault(command)
            Return command
        End Function

        Public Shared Function GetValvola(ByVal nomeDB As String, ByVal idValvola As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.SelectByID(idValvola)
        End Function

        Public Shared Function GetValvoleRicerca(ByVal nomeDB As String, ByVal ricerca As String, ByVal ordine As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder
            sb.Append("SELECT v.*, p.RagioneSociale as Produttore ")
            sb.Append(String.Format("FROM {0} AS v LEFT JOIN Produttore AS p on v.IDProduttore = p.IDProduttore ", TABLE_NAME))
            ' The search covers name and model only, not the maker name; single quotes are doubled
            ' so the text stays inside the LIKE literals.
            If Not String.IsNullOrEmpty(ricerca) Then
                sb.Append(
                    String.Format("WHERE v.Nome LIKE '%{0}%' OR v.Modello LIKE '%{0}%' ", ricerca.Replace("'", "''")))
            End If
            ' Only "entrata" and "taratura", in any letter case, add an ORDER BY, and each uses
            ' the other column as tie-breaker; any other value leaves the row order to the
            ' database.
            If Not String.IsNullOrEmpty(ordine) Then
                If ordine.ToLower.Equals("entrata") Then sb.Append("ORDER BY v.EntrataPOLLICI, v.PTaraturaBAR")
                If ordine.ToLower.Equals("taratura") Then sb.Append("ORDER BY v.PTaraturaBAR, v.EntrataPOLLICI")
            End If
            Return da.SelectQuery(sb.ToString)
        End Function

        ''' <summary>
        ''' Restituisce un elenco dei produttori utilizzati per le valvole.
        ''' </summary>
        ''' <param name="nomeDB"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetProduttori(ByVal nomeDB As String) As List(Of String)
            Dim lst As New List(Of String)
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The INNER JOIN lists only makers that at least one valve references, and Distinct
            ' collapses a maker with several valves into a single entry.
            Dim sql As String = String.Format("SELECT Distinct p.RagioneSociale FROM {0} AS v INNER JOIN Produttore AS p on v.IDProduttore = p.IDProduttore", TABLE_NAME)
            Dim dt As DataTable = da.SelectQuery(sql)
            ' A null or empty result gives an empty list, never Nothing.
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    lst.Add(CStr(row("RagioneSociale")))
                Next
            End If
            Return lst
        End Function

        Public Shared Function InsertNew(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Integer
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Insert(command)
        End Function
        Public Shared Function Update(ByVal nomeDB As String, ByVal command As SqlCeCommand) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.Update(command)
        End Function
        Public Shared Function Delete(ByVal nomeDB As String, ByVal idValvola As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Deletes by key, so only the valve with that id is removed.
            Dim sWhere As String = String.Format("{0} = {1}", PRIMARY_KEY, idValvola)
            Return da.Delete(sWhere)
        End Function
    End Class
End Namespace

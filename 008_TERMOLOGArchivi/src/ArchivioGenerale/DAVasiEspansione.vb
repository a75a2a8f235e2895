' Reads and writes expansion vessel records in the VasiEspansione table, storing the
' VasoEspansione.TipoVasoEspansione enum as an integer in the Tipo column. Each method opens its
' own DataAccess on the given database, table and key. GetVasiPerMarcaTipoCapacita first resolves
' the maker name through DAProduttore.GetProduttore, then selects by that maker's id. Searches
' join Produttore to get the maker name. Saving works as in the other archives: build the command
' with GetCommandParameters, fill it in, then call InsertNew or Update.
Imports System.Data.SqlServerCe
Imports System.Text
Imports TERMOLOG.Archivi.Elementi

Namespace ArchivioGenerale
    ''' <summary>
    ''' Data Access Layer per gestione VasiEspansione.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DAVasiEspansione
        Private Const TABLE_NAME As String = "VasiEspansione"
        Private Const PRIMARY_KEY As String = "IDVaso"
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
            ' The key parameter comes first, then one per vessel column;
            ' DataAccess.AddCommandParametersDefault is applied to the finished command.
            command.Parameters.Add("@" & PRIMARY_KEY, SqlDbType.Int, 4)
            With command.Parameters
                .Add("@IDProduttore", SqlDbType.Int, 4)
                .Add("@Nome", SqlDbType.NVarChar, 50)
                .Add("@Modello", SqlDbType.NVarChar, 50)
                .Add("@Codice", SqlDbType.NVarChar, 50)
                .Add("@Tipo", SqlDbType.Int, 4)
                .Add("@CapacitaLT", SqlDbType.Decimal)
                .Add("@VolAcquaInitLT", SqlDbType.Decimal)
                .Add("@PressioneMaxBAR", SqlDbType.Decimal)
                .Add("@RaccordoPOLLICI", SqlDbType.Int, 4)
                .Add("@RaccordoMaschio", SqlDbType.Bit)
                .Add("@DimensioniMM", SqlDbType.NVarChar, 30)
                .Add("@PesoKG", SqlDbType.Decimal)
                .Add("@PressionePrecaricaBAR", SqlDbType.Decimal)
                .Add("@TempMaxC", SqlDbType.Decimal)
                .Add("@TempMinC", SqlDbType.Decimal)
                .Add("@Documenti", SqlDbType.NText)
                .Add("@Disegni", SqlDbType.NText)
            End With
            DataAccess.AddCommandParametersDefault(command)
            Return command
        End Function

        Public Shared Function GetVaso(ByVal nomeDB As String, ByVal idVaso As Integer) As DataRow
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Return da.SelectByID(idVaso)
        End Function
        Public Shared Function GetVasiPerMarcaTipoCapacita(ByVal nomeDB As String, ByVal marca As String, ByVal tipo As VasoEspansione.TipoVasoEspansione, ByVal capacitaMin As Double) As DataTable
            ' An unknown maker name returns Nothing rather than an empty table, so callers must
            ' test for both outcomes.
            Dim rMarca As DataRow = DAProduttore.GetProduttore(nomeDB, marca)
            If rMarca Is Nothing Then Return Nothing
            ' The fixed en-US culture gives the minimum capacity a dot as decimal separator: e.g.
            ' 12.5 becomes "12.5" rather than "12,5" under an Italian culture, which the SQL text
            ' would misread.
            Dim c As New System.Globalization.CultureInfo("en-US")
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The enum is written as its integer value to match the Tipo column; the result keeps
            ' vessels with at least the given capacity, sorted on CapacitaLT.
            Dim sWhere As String = String.Format("Tipo = {0} AND CapacitaLT >= {1} AND IDProduttore = {2} ", CInt(tipo), capacitaMin.ToString(c), rMarca("IDProduttore"))
            Return da.SelectWhereAndOrder(sWhere, "CapacitaLT")
        End Function
        Public Shared Function GetVasiRicercaPerTipo(ByVal nomeDB As String, ByVal tipo As VasoEspansione.TipoVasoEspansione, ByVal ricerca As String, ByVal ordine As String) As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder
            sb.Append("SELECT v.*, p.RagioneSociale as Produttore ")
            sb.Append(String.Format("FROM {0} AS v LEFT JOIN Produttore AS p on v.IDProduttore = p.IDProduttore ", TABLE_NAME))
            ' The type filter always applies, and any search text is appended to it with AND.
            sb.Append(String.Format("WHERE v.Tipo = {0} ", CInt(tipo)))
            If Not String.IsNullOrEmpty(ricerca) Then
                ' The parentheses keep the OR inside the type filter; without them, a model match
                ' of any type would also be returned.
                sb.Append(
                    String.Format("AND (v.Nome LIKE '%{0}%' OR v.Modello LIKE '%{0}%') ", ricerca.Replace("'", "''")))
            End If
            ' Only "capacita" or "raccordo", in any letter case, add a sort; any other value
            ' leaves the order unspecified.
            If Not String.IsNullOrEmpty(ordine) Then
                If ordine.ToLower.Equals("capacita") Then sb.Append("ORDER BY v.CapacitaLT")
                If ordine.ToLower.Equals("raccordo") Then sb.Append("ORDER BY v.RaccordoPOLLICI")
            End If
            Return da.SelectQuery(sb.ToString)
        End Function


        Public Shared Function GetTipiVasiRicerca(ByVal nomeDB As String, Optional ByVal ricerca As String = "") As DataTable
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            Dim sb As New StringBuilder
            ' Returns each type code present once, optionally limited to vessels whose name or
            ' model contains the text; the default empty search returns all types.
            sb.Append("SELECT Distinct Tipo ")
            sb.Append(String.Format("FROM {0} ", TABLE_NAME))
            If Not String.IsNullOrEmpty(ricerca) Then
                sb.Append(
                    String.Format("WHERE Nome LIKE '%{0}%' OR Modello LIKE '%{0}%' ", ricerca.Replace("'", "''")))
            End If
            sb.Append("ORDER BY Tipo")
            Return da.SelectQuery(sb.ToString)
        End Function

        ''' <summary>
        ''' Restituisce un elenco dei produttori utilizzati per i vasi.
        ''' </summary>
        ''' <param name="nomeDB"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetProduttori(ByVal nomeDB As String) As List(Of String)
            Dim lst As New List(Of String)
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' The INNER JOIN lists only makers used by at least one vessel, and Distinct leaves
            ' one entry per maker.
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
        Public Shared Function Delete(ByVal nomeDB As String, ByVal idVaso As Integer) As Boolean
            Dim da As New DataAccess(nomeDB, TABLE_NAME, PRIMARY_KEY)
            ' Deletes by key, so only the vessel with that id is removed.
            Dim sWhere As String = String.Format("{0} = {1}", PRIMARY_KEY, idVaso)
            Return da.Delete(sWhere)
        End Function
    End Class
End Namespace

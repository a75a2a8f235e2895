' Loads photovoltaic panel records from a SQL Server Compact table into a typed list, and offers
' shared helpers that use that list to build name lists, fill a combo box, import elements under
' unique names, look up a GUID and copy rows between databases. Each reading method takes a
' connection by reference: when none is passed it obtains one from clHelperDBSqlCE and closes it
' at the end, while a caller's connection is left open. The four Ordina flags must be set before
' readFromDB runs, because they decide its ORDER BY clause. Rows are appended to whatever the list
' already holds, so reading twice without clearing gives duplicates.
Imports System.Data.SqlServerCe
Imports System.Text
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti

Namespace Elementi
''' <summary>
''' collezione di Pannelli Fotovoltaici
''' </summary>
Partial Public Class clCollezione_PannelliFotovoltaici
    Inherits List(Of TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico)
    ''' <summary>
    ''' Ordering flags read by readFromDB; when more than one is set, the one tested last wins, so
    ''' OrdinaData takes precedence over the other three.
    ''' </summary>
    Public Property OrdinaMarcaModello As Boolean
    Public Property OrdinaMarcaSupEsterna As Boolean
    Public Property OrdinaMarcaGradoRendimento As Boolean
    Public Property OrdinaData As Boolean

    ''' <summary>
    ''' fornisce l'ultimo record creato in ordine di data
    ''' </summary>
    Public ReadOnly Property lastCreatedID As Integer
        Get
            ' Scans for the largest DataModifica above the 1/1/1990 threshold and returns its
            ' idDB; on an empty list, or when no date passes the threshold, idRif keeps its
            ' default and 0 is returned.
            On Error Resume Next
            Dim dataRif As DateTime
            Dim idRif As Integer
            dataRif = "1/1/1990"
            For i As Integer = 0 To Count - 1
                If Me.Item(i).DataModifica > dataRif Then
                    dataRif = Me.Item(i).DataModifica
                    idRif = Me.Item(i).idDB
                End If
            Next
            lastCreatedID = idRif
        End Get
    End Property
    ''' <summary>
    ''' permette di richiamare il singolo PannelloFotovoltaico basandosi su ID univoco
    ''' </summary>
    ''' <param name="id"></param>
    Public Shared Function RetrieveFromDB(ByVal id As Integer) As clPannelloFotovoltaico
        ' Errors are swallowed here, so a failed read still returns the new, partly filled object
        ' instead of throwing.
        On Error Resume Next
        Dim R As New clPannelloFotovoltaico
        R.readFromDB(id, Nothing)
        RetrieveFromDB = R
    End Function


    ''' <summary>
    ''' permette di richiamare tutte le tipologie di PannelloFotovoltaico dal database
    ''' </summary>
    Public Sub readFromDB(ByRef connection As SqlCeConnection, ByVal _trova As String, ByVal _preferito As Boolean, ByVal _filtro As Boolean, _valoreFiltroSup As Single, _valoreFiltroEff As Single, Optional ordine As String = " ASC")
        ' Set only when this method created the connection, so that it alone is closed in the
        ' Finally block.
        Dim iDaChiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            iDaChiudere = True
        End If

        ' An empty connection string is replaced with a fresh connection, but iDaChiudere is not
        ' set in this branch.
        If connection.ConnectionString = "" Then
            connection = clHelperDBSqlCE.getConnection
        End If

        ' The query runs only when the connection is neither Closed nor Broken; otherwise the
        ' method returns and the list stays as it was.
        If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
            Using comando1 As SqlCeCommand = connection.CreateCommand
                Try
                    Dim SQLstring As New StringBuilder
                    Dim reader As SqlCeDataReader
                    SQLstring.Append("SELECT * FROM PannelliFotovoltaici ")

                    ' With the preferred flag the search text is joined with AND; without it the
                    ' search text opens the WHERE clause on its own.
                    If _preferito Then
                        SQLstring.Append("WHERE preferita<>0 ")
                        If _trova.Trim <> "" Then
                            SQLstring.Append("AND (Marca LIKE @trova1 OR modello LIKE @trova2) ")
                        End If
                    Else
                        If _trova.Trim <> "" Then
                            SQLstring.Append("WHERE (Marca LIKE @trova1 OR modello LIKE @trova2) ")
                        End If
                    End If
                    'controlla se usare il filtro
                    If _filtro Then
                        ' The preferred or search branch always leaves " WHERE " in the text,
                        ' because the FROM clause ends with a space; that decides between AND and
                        ' a new WHERE.
                        If SQLstring.ToString.Contains(" WHERE ") Then
                            SQLstring.Append(" AND ")
                        Else
                            SQLstring.Append(" WHERE ")
                        End If
                        ' Str always writes a period as the decimal separator and puts a leading
                        ' space before positive numbers, which Trim removes: 0.5 becomes ".5", so
                        ' the SQL stays valid whatever the culture.
                        SQLstring.Append(" SupAssorbente< " & Str(_valoreFiltroSup).Trim)
                        SQLstring.Append(" AND gradorendimento< " & Str(_valoreFiltroEff).Trim)
                    End If
                    Dim ordinamento As String = ""
                    If Me.OrdinaMarcaModello Then ordinamento = "marca {0},tipo,modello {0}"
                    If Me.OrdinaMarcaSupEsterna Then ordinamento = "marca {0},tipo, SupAssorbente {0}"
                    If Me.OrdinaMarcaGradoRendimento Then ordinamento = "marca {0},tipo, GradoRendimento {0}"
                    If Me.OrdinaData Then ordinamento = "tipo, dataultimamodifica {0}"

                    If ordinamento <> "" Then
                        ' The direction replaces both {0} placeholders; with the default " ASC"
                        ' the result is "marca  ASC,tipo,modello  ASC".
                        ordinamento = String.Format(ordinamento, ordine)
                        SQLstring.Append(" ORDER BY " & ordinamento)
                    Else
                        SQLstring.Append(" ORDER BY tipo")
                    End If

                    comando1.CommandText = SQLstring.ToString
                    ' Parameters are added only when the search text is non-blank, which is
                    ' exactly when the SQL contains @trova1 and @trova2; "abc" becomes "%abc%" for
                    ' a contains match on both Marca and modello.
                    If _trova.Trim <> "" Then
                        comando1.Parameters.Add(New SqlCeParameter("@trova1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                        comando1.Parameters.Add(New SqlCeParameter("@trova2", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If
                    reader = comando1.ExecuteReader

                    ' Each row becomes a new element filled by readDataFromRecord and is appended
                    ' to the existing contents.
                    While reader.Read
                        Dim el As New clPannelloFotovoltaico
                        el.readDataFromRecord(reader)
                        Me.Add(el)
                    End While
                    reader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If iDaChiudere Then
                        connection.Close()
                    End If
                End Try
            End Using
        End If

    End Sub
    ''' <summary>
    ''' leggo alcuni dettagli dal database per gli elementi modificati a partire dalla data indicata
    ''' </summary>
    ''' <param name="connection"></param>
    ''' <param name="data"></param>
    Public Sub readFromDBFastLite(ByRef connection As SqlCeConnection, ByVal data As DateTime)
        Dim iDaChiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            iDaChiudere = True
        End If

        If connection.ConnectionString = "" Then
            connection = clHelperDBSqlCE.getConnection
        End If

        If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
            Using comando1 As SqlCeCommand = connection.CreateCommand
                Try
                    Dim SQLstring As New StringBuilder
                    Dim reader As SqlCeDataReader
                    ' Reads only the identifying columns of rows changed on or after the given
                    ' date; the bound is inclusive because of >=.
                    SQLstring.Append("SELECT ID,[guid],marca,modello,tipo,dataultimamodifica FROM PannelliFotovoltaici WHERE dataultimamodifica>=@data")
                    Dim filtro As String = ""

                    comando1.CommandText = SQLstring.ToString
                    comando1.Parameters.Add(New SqlCeParameter("@data", SqlDbType.DateTime)).Value = data

                    reader = comando1.ExecuteReader
                    While reader.Read
                        Dim el As New clPannelloFotovoltaico

                        ' Columns are read by position, so these indexes must follow the order of
                        ' the SELECT list.
                        el.idDB = reader.GetInt32(0)
                        el.GUID = reader.GetString(1)
                        el.Marca = reader.GetString(2)
                        el.Modello = reader.GetString(3)
                        el.Tipo = reader.GetInt32(4)
                        el.DataModifica = reader.GetDateTime(5)
                        Me.Add(el)
                    End While
                    reader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If iDaChiudere Then connection.Close()
                End Try
            End Using
        End If

    End Sub
    ''' <summary>
    ''' restituisce un elenco contenente marca + modello
    ''' </summary>
    Public Shared Function GetListaNomi(Optional ToLow As Boolean = False) As List(Of String)
        ' Built before On Error Resume Next, so a failing read returns the entries collected so
        ' far, or an empty list.
        Dim Ris As New List(Of String)
        On Error Resume Next
        Dim T As New clCollezione_PannelliFotovoltaici
        T.OrdinaMarcaModello = True
        ' No connection, no search text and no filter: every row is read, ordered by marca and
        ' then modello.
        T.readFromDB(Nothing, "", False, False, 0, 0)
        For Each el As clPannelloFotovoltaico In T
            Ris.Add(String.Format("{0} {1}", el.Marca, el.Modello))
        Next
        Return Ris
    End Function

    Public Shared Function IniettaElemento(elemento As Object,
                                           overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String) As Boolean
        ' elemento is late bound, so Marca, Modello, idDB, GUID, Cloud and writeOnDB are resolved
        ' at run time, and any error is skipped silently.
        On Error Resume Next
        If elemento Is Nothing Then
            NuovoID = 0
            Return False
        End If
        Dim Ris As Boolean
        Dim Manuale As Boolean
        If Not overWrite Then
            'imposto nome nuovo in caso sia un elemento da import 
            Dim s As String, q As List(Of String)
            Dim Contatore As Integer = 0
            q = GetListaNomi(False)
cicloNomi:
            ' Builds the lowercase candidate name "marca modello", with " (n)" appended once the
            ' counter is above zero.
            s = elemento.Marca + " " + elemento.Modello + IIf(Contatore > 0, " (" & Contatore.ToString & ")", "")
            s = s.ToLower
            If q IsNot Nothing Then
                For i As Integer = 0 To q.Count - 1
                    ' On a case-insensitive match the counter rises and the whole comparison
                    ' restarts. For example, if "acme x" and "acme x (1)" both exist, the counter
                    ' ends at 2 and Modello becomes "X (2)".
                    If s = q.Item(i).ToLower Then
                        Contatore += 1
                        ' After 300 collisions the jump skips the Modello suffix and goes straight
                        ' to issuing a new identity.
                        If Contatore > 300 Then GoTo nuovoGuid
                        GoTo cicloNomi
                    End If
                Next
            End If

            elemento.Modello = elemento.Modello + IIf(Contatore > 0, " (" & Contatore.ToString & ")", "")
nuovoGuid:
            ' Clearing idDB and assigning a fresh GUID detaches the imported element from the
            ' identity it came with.
            elemento.idDB = 0
            elemento.GUID = System.Guid.NewGuid.ToString()
        Else

            Manuale = True
        End If

        elemento.Cloud = True
        elemento.idDB = elemento.writeOnDB(Nothing, Manuale)

        NuovoID = elemento.idDB
        ' Success means writeOnDB returned a positive ID; NomeElemento carries the final name,
        ' including any suffix.
        Ris = NuovoID > 0
        NomeElemento = elemento.Marca + " " + elemento.Modello

        Return Ris

    End Function

    Public Shared Function EsisteGUID(ByRef connection As SqlCeConnection, ByVal guid As String, ByRef Nome As String, ByRef datalocale As Date, tabella As String) As Boolean
        Dim Ok As Boolean = False
        Dim iDaChiudere As Boolean
        ' Nome is cleared up front, but datalocale is left untouched when no row is found.
        Nome = ""
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            iDaChiudere = True
        End If

        ' An empty GUID returns False without running a query.
        If guid <> "" AndAlso connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
            Using comando1 As SqlCeCommand = connection.CreateCommand
                Try
                    Dim reader As SqlCeDataReader
                    Dim stmp As String = "dataultimamodifica"
                    ' The table name is put directly into the SQL so one method can serve several
                    ' tables; tables whose name starts with "batterie" store their date in
                    ' datamodifica instead.
                    If tabella.ToLower.StartsWith("batterie") Then stmp = "datamodifica"

                    comando1.CommandText = String.Format("SELECT marca,modello,{0} FROM {1} WHERE [GUID]=@_c1", stmp, tabella)
                    comando1.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = guid

                    reader = comando1.ExecuteReader
                    ' Only the first matching row is used; it supplies the display name and the
                    ' local modification date.
                    If reader.Read Then
                        Ok = True
                        Nome = reader.GetString(0) & " " & reader.GetString(1)
                        datalocale = reader.GetDateTime(2)
                    End If
                    reader.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If iDaChiudere Then
                        connection.Close()
                    End If
                End Try
            End Using
        End If
        Return Ok
    End Function

    Public Shared Sub CollettoriPhv_Archivio(cmbDaRiempire As ComboBoxEx, Optional PiuDati As Boolean = False)
        On Error Resume Next
        Dim c As New clCollezione_PannelliFotovoltaici
        c.OrdinaMarcaModello = True
        ' Fills the combo with every panel ordered by marca and modello; items are appended, and
        ' the combo is not cleared first.
        c.readFromDB(Nothing, "", False, False, 0, 0)
        For Each el As clPannelloFotovoltaico In c
            Dim elem As New clElementoCombo
            If PiuDati Then
                ' Index 4 supplies the " ▪ " separator; SupAssorbente is shown with three decimals
                ' and KpvMq with none, using the current culture's number format.
                elem.Text = String.Format("{0} - {1}{4}Asol = {2} m²- P = {3} W/m²", el.Marca, el.Modello,
                                  el.SupAssorbente.ToString("N3"),
                                  el.KpvMq.ToString("N0"), " ▪ ")
            Else
                elem.Text = String.Format("{0} - {1}", el.Marca, el.Modello)
            End If

            ' The Campo fields keep the panel's numeric and name data on the combo item, so a
            ' selection can be used without reading the database again.
            elem.Id = el.idDB
            elem.Campo1 = el.SupAssorbente
            elem.Campo2 = el.kpv
            elem.Campo3 = el.Marca
            elem.Campo4 = el.Modello
            elem.Campo5 = el.Base
            elem.Campo6 = el.Altezza
            elem.GUID = el.GUID
            cmbDaRiempire.Items.Add(elem)
        Next
    End Sub

    ''' <summary>
    ''' copia un singolo record da un database all'altro
    ''' </summary>
    ''' <param name="rsA"></param>
    ''' <param name="CmdR"></param> 
    Public Shared Sub copiaSingoloRecord(ByVal rsA As SqlCeDataReader,
                                         ByRef cmdR As SqlCeCommand, Optional skipID As Boolean = False)
        ' rsA must already be positioned on a row, because each column value is read from its
        ' current record.
        Dim sbField As New StringBuilder
        Dim sbValue As New StringBuilder
        Dim Param As SqlCeParameterCollection = cmdR.Parameters
        Try
            cmdR.Parameters.Clear()
            sbField.Clear()
            sbValue.Clear()
            sbField.Append("INSERT INTO PannelliFotovoltaici")

            sbField.Append(" (")
            For i As Integer = 0 To rsA.FieldCount - 1
                Dim Nome As String = rsA.GetName(i)
                ' With skipID, the id column is left out, whatever its case, so the target table
                ' can assign its own key.
                If skipID AndAlso (Nome.ToLower = "id") Then
                    Continue For
                End If


                sbField.Append(String.Format("[{0}]", Nome))
                ' Each column gets a parameter named "@_" plus the column name, and a trailing
                ' comma is appended after every field and value.
                sbValue.Append("@_" & Nome)
                sbField.Append(",")
                sbValue.Append(",")
                Param.Add("@_" & Nome, rsA.Item(Nome))
            Next
            sbField.Append(")" & " VALUES (")
            sbField.Append(sbValue.ToString)
            sbField.Append(")")

            ' Removes the last comma in both lists. For example, "([Marca],) VALUES (@_Marca,)"
            ' becomes "([Marca]) VALUES (@_Marca)".
            cmdR.CommandText = sbField.ToString.Replace(",)", ")")
            cmdR.ExecuteNonQuery()

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            ' The error is logged and passed on to the caller; the Finally block still clears the
            ' parameters so cmdR can be used again.
            Throw (ex)
        Finally
            cmdR.Parameters.Clear()
        End Try

    End Sub
    ''' <summary>
    ''' aggiunge un elemento alla lista
    ''' </summary>
    ''' <param name="item"></param>
    Public Overloads Sub Add(ByVal item As clPannelloFotovoltaico)

        MyBase.Add(item)

    End Sub
    Default Public Overloads Property Item(ByVal index As Integer) As clPannelloFotovoltaico
        Get

            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clPannelloFotovoltaico)

            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As clPannelloFotovoltaico) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Linear search returning the first element whose idDB equals Id, or Nothing when none
    ''' matches.
    ''' </summary>
    Public Overloads Function Find(ByVal Id As Integer) As clPannelloFotovoltaico
        Dim Ris As clPannelloFotovoltaico
        For i As Integer = 0 To Count - 1
            If Me.Item(i).idDB = Id Then
                Ris = Me.Item(i)
                Exit For
            End If
        Next
        Return Ris
    End Function
    ''' <summary>
    ''' Linear search on GUID by string equality, returning the first match or Nothing.
    ''' </summary>
    Public Overloads Function Find(ByVal guid As String) As clPannelloFotovoltaico
        Dim Ris As clPannelloFotovoltaico
        For i As Integer = 0 To Count - 1
            If Me.Item(i).GUID = guid Then
                Ris = Me.Item(i)
                Exit For
            End If
        Next
        Return Ris
    End Function

    Public Overloads Sub Remove(ByVal indice As Integer)
        ' Removes the first element equal to the one at indice; an out-of-range index raises an
        ' error that On Error Resume Next swallows, so nothing is removed.
        On Error Resume Next
        Remove(Me.Item(indice))

    End Sub

End Class
End Namespace

' Loads PonteTermico records from the PontiTermici table of a SQL Server CE database into this
' list, writes edits back to it, and looks after the .PntX files kept in the database's folder.
' Instance loaders clear the list and refill it one row at a time. Shared helpers open their own
' connection through clHelperDBSqlCE unless a caller passes one in, and they close only a
' connection they opened themselves. Depending on the method, rows are keyed by idponte or by id,
' chosen from the database path or from a LavoroSuArchivio flag. AllineaNomiEFile first makes
' descriptions unique and repairs the FEM file links, then hands over to EliminaPontiFEMNonusati,
' which deletes the .pntx files that no FEM row refers to.
Imports System.Xml
Imports TERMOLOG.Strumenti

Namespace Elementi
    ''' <summary>
    ''' A List(Of PonteTermico) that can be XML-serialized as a Ponti element. Instance members act
    ''' on the loaded items. Shared members work only on the database named by their argument and
    ''' never read or change a list instance.
    ''' </summary>
    <Serializable()> Public Class clCollezionePontiTermici
        Inherits List(Of PonteTermico)
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Fills the list with a light set of columns, with optional filters on modification date,
        ''' sync flag and FEM flag. For example, usaData and solosync together give "... WHERE
        ''' (((PontiTermici.[datamodifica])&gt;'...')) AND sync&lt;&gt;0 ORDER BY
        ''' Categoria,Descrizione". With soloFEM alone the query gets " WHERE FEM&lt;&gt;0". Rows
        ''' always come back sorted by category and then description.
        ''' </summary>
        Public Sub RetrieveFromDBFastLite_Generale(_nomeDb As String, usaData As Boolean, dataModifica As Date, solosync As Boolean, Optional soloFEM As Boolean = False)
            ' Under On Error Resume Next any failing statement is skipped and execution goes on,
            ' so this method never throws. A field that fails to convert keeps its default value
            ' and its row is still added.
            On Error Resume Next
            Me.Clear()
            Dim isDBGenerale As Boolean
            ' The suffix test ignores case, so both "ArchivioGenerale.sdf" and
            ' "archiviogenerale.sdf" select the idponte key column.
            If _nomeDb.ToLower.EndsWith("archiviogenerale.sdf") Then
                isDBGenerale = True
            Else
                isDBGenerale = False
            End If
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

            ' IIf chooses the key column name that is read back in the loop below, so the SELECT
            ' list and the reader lookups have to stay in step.
            Dim sql As String = "SELECT " & IIf(isDBGenerale, "idponte", "id") & ",descrizione,guid,datamodifica,fem_nomefile,psie,categoria" & _
               " FROM PontiTermici"
            If usaData Then
                ' The cut-off date goes into the SQL as a text literal in the MM/dd/yyyy HH:mm:ss
                ' pattern, and only rows modified strictly after it are kept.
                sql = sql & String.Format(" WHERE (((PontiTermici.[datamodifica])>'{0}'))", dataModifica.ToString("MM/dd/yyyy HH:mm:ss"))
            End If
            If solosync Then
                ' The {0} placeholder is filled just below with AND when the date filter has
                ' already opened a WHERE clause, and with WHERE otherwise.
                sql = sql & " {0} sync<>0"
            End If
            ' When solosync is False the text has no {0}, so either String.Format call leaves it
            ' unchanged.
            If usaData Then
                sql = String.Format(sql, "AND")
            Else
                sql = String.Format(sql, "WHERE")
            End If

            ' A WHERE clause already exists whenever the text contains " WHERE " or " AND ", so
            ' the FEM condition is joined with AND in both of those cases and opens the clause
            ' only when there is no filter yet.
            If soloFEM Then
                If sql.Contains(" AND ") Then
                    sql = sql & " AND FEM<>0"
                Else
                    If sql.Contains(" WHERE ") Then
                        sql = sql & " AND FEM<>0"
                    Else
                        sql = sql & " WHERE FEM<>0"
                    End If
                End If
            End If

            sql = sql & " ORDER BY Categoria,Descrizione"

            ' Each row is read by column name, and a new PonteTermico is built for it before being
            ' added to the list.
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                While r.Read
                    Dim elemento As New PonteTermico
                    If isDBGenerale Then
                        elemento.Id = r("idponte")
                    Else
                        elemento.Id = r("id")
                    End If
                    elemento.PsiE = r("psie")
                    elemento.Categoria = r("categoria")

                    elemento.Nome = r("descrizione")
                    elemento.GUID = r("guid")
                    elemento.dataModifica = r("datamodifica")
                    elemento.FEM_nomeFile = r("fem_nomefile")
                    Me.Add(elemento)
                    elemento = Nothing
                End While
                ' The reader is closed inside the Using block, and the connection is closed
                ' separately afterwards, because Using only disposes the command.
                r.Close()
            End Using
            connection.Close()
        End Sub

        ''' <summary>
        ''' Same loading path as RetrieveFromDBFast_Lite but with no filters, and it also reads the
        ''' image, the code and the dispersion direction of each row.
        ''' </summary>
        Public Sub RetrieveFromDBFast(_nomeDb As String)
            On Error Resume Next
            Me.Clear()
            Dim isDBGenerale As Boolean
            If _nomeDb.ToLower.EndsWith("archiviogenerale.sdf") Then
                isDBGenerale = True
            Else
                isDBGenerale = False
            End If
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

            ' dovedisperdo is aliased to disperdeverso so that the loop below reads it under the
            ' DisperdeVerso name.
            Dim sql As String = "SELECT " & IIf(isDBGenerale, "idponte", "id") & ",descrizione,guid,datamodifica,fem_nomefile,psie,categoria," &
                "immagine,codice,dovedisperdo as disperdeverso" & _
               " FROM PontiTermici"

            sql = sql & " ORDER BY Categoria,Descrizione"

            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                While r.Read
                    Dim elemento As New PonteTermico
                    If isDBGenerale Then
                        elemento.Id = r("idponte")
                    Else
                        elemento.Id = r("id")
                    End If
                    elemento.PsiE = r("psie")
                    elemento.Categoria = r("categoria")
                    elemento.Codice = r("codice")

                    elemento.Nome = r("descrizione")
                    elemento.GUID = r("guid")
                    elemento.Immagine = r("immagine")
                    elemento.dataModifica = r("datamodifica")
                    elemento.FEM_nomeFile = r("fem_nomefile")
                    ' Codice is assigned twice per row from the same column, so the second
                    ' assignment leaves the value the same.
                    elemento.DisperdeVerso = r("DisperdeVerso")
                    elemento.Codice = r("codice")
                    Me.Add(elemento)
                    elemento = Nothing
                End While
                r.Close()
            End Using
            connection.Close()
        End Sub
        '
        Public Enum E_ORDINA_PONTI
            ''' <summary>
            ''' The values are numbered 0 to 10 in declaration order, and ID_incr is set explicitly
            ''' to 11. RetrieveFromDB turns each value into an ORDER BY fragment.
            ''' </summary>
            Descrizione_asc
            Trasmittanza_asc
            id_asc
            data_asc
            Descrizione_desc
            Trasmittanza_desc
            id_desc
            data_desc
            naturale
            codice_asc
            codice_desc

            ' named by part 016 (IG)
            ID_incr = 11
        End Enum
        ''' <summary>
        ''' Fills the list with the visible rows, that is Visibile=1, in full detail by letting each
        ''' new PonteTermico read the current row through RecuperaDatiPonteTermico. Rows whose
        ''' RicavatoDa is 'UNI EN ISO 14683' are always left out. The optional filters are a
        ''' substring match on the description and the Preferita flag. Category is always the first
        ''' sort key, ahead of the chosen order.
        ''' </summary>
        Public Sub RetrieveFromDB(_nomeDb As String, Optional Ordine As E_ORDINA_PONTI = E_ORDINA_PONTI.Descrizione_asc, Optional testodacercare As String = "",
                                  Optional SoloPreferite As Boolean = False,
                                  Optional DoEve As Boolean = False, Optional LavoroSuArchivio As Boolean = False)
            ' Errors are skipped statement by statement, so a failure part-way through leaves
            ' whatever rows were already added.
            On Error Resume Next
            Me.Clear()

            Dim sOrdine As String
            Select Case Ordine
                Case E_ORDINA_PONTI.Trasmittanza_desc
                    sOrdine = "psie DESC"
                Case E_ORDINA_PONTI.Descrizione_desc
                    sOrdine = "descrizione DESC"
                Case E_ORDINA_PONTI.id_desc
                    ' The id-based orders use idPonte when the path contains archiviogenerale.sdf
                    ' anywhere, not only at its end as the Fast loaders require.
                    If InStr(_nomeDb.ToLower, "archiviogenerale.sdf") > 0 Then
                        sOrdine = "idPonte DESC"
                    Else
                        sOrdine = "id DESC"
                    End If
                Case E_ORDINA_PONTI.Trasmittanza_asc
                    sOrdine = "psie ASC"
                Case E_ORDINA_PONTI.Descrizione_asc
                    sOrdine = "descrizione ASC"
                Case E_ORDINA_PONTI.id_asc
                    If InStr(_nomeDb.ToLower, "archiviogenerale.sdf") > 0 Then
                        sOrdine = "idPonte ASC"
                    Else
                        sOrdine = "id ASC"
                    End If
                Case E_ORDINA_PONTI.naturale
                    ' The natural order sorts by the preferred flag, then the description, then
                    ' the dispersion direction.
                    sOrdine = "Preferita,Descrizione,DoveDisperdo"
                Case E_ORDINA_PONTI.codice_desc
                    sOrdine = "codice DESC"
                Case E_ORDINA_PONTI.codice_asc
                    sOrdine = "codice ASC"
                Case E_ORDINA_PONTI.data_desc
                    sOrdine = "datamodifica DESC"
                Case E_ORDINA_PONTI.data_asc
                    sOrdine = "datamodifica ASC"
            End Select


            ' Category is put in front of every order. For example, Trasmittanza_desc becomes
            ' "ORDER BY  categoria,psie DESC".
            sOrdine = String.Format(" categoria,{0}", sOrdine)

            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)

            Dim sql As String = "SELECT * FROM PontiTermici WHERE Visibile=1 "
            If testodacercare <> "" Then
                ' The search text is passed as a parameter wrapped in % on both sides, so "angolo"
                ' becomes "%angolo%" and matches it anywhere in the description.
                sql = sql & "AND descrizione LIKE @testo"
            End If
            If SoloPreferite Then
                sql = sql & " AND Preferita=1 "
            End If
            sql = sql & " AND RicavatoDa<>'UNI EN ISO 14683'"
            sql = sql & " ORDER BY " & sOrdine

            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                If testodacercare <> "" Then
                    cmd.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
                End If

                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()

                While r.Read
                    Dim elemento As New PonteTermico
                    ' NomeDB is set before the element reads its fields from the row, so that
                    ' value is already in place while RecuperaDatiPonteTermico runs.
                    elemento.NomeDB = _nomeDb
                    elemento.RecuperaDatiPonteTermico(r, LavoroSuArchivio)
                    Me.Add(elemento)
                    elemento = Nothing
                    ' When DoEve is True, DoEvents after each row lets the Windows message loop
                    ' run, so the UI can repaint during a long load.
                    If DoEve Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End While
                r.Close()
            End Using
            connection.Close()
        End Sub
        '
        Public Shared Function Elimina(nomedb As String, IDPonte As Integer, LavoroSuArchivio As Boolean, Optional connection As System.Data.SqlServerCe.SqlCeConnection = Nothing) As Boolean
            ' Deletes bridge rows. A negative IDPonte empties the whole PontiTermici table.
            ' Otherwise the one row is deleted, by IDPonte when LavoroSuArchivio is True and by ID
            ' when it is False. When LavoroSuArchivio is False, the window associations with
            ' TipoStruttura=4 for that id and the row's FEM file in the database folder are
            ' removed too. The result is True only if no error was raised after Err.Clear.
            On Error Resume Next
            Dim riTorno, closex As Boolean
            ' A write connection is opened only when the caller supplied none, and closex records
            ' that so that only that connection is closed at the end.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomedb)
                closex = True
            End If
            ' An unusable connection returns False at once, before any delete is tried.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            Else
                ' Clearing Err here makes the final Err.Number test count only the errors raised
                ' by the deletes below.
                Err.Clear()
                If IDPonte < 0 Then
                    Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                        cmd.CommandText = "DELETE FROM PontiTermici"
                        cmd.ExecuteNonQuery()
                    End Using
                Else
                    Dim f As String = ""
                    Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                        ' The FEM file name has to be read before the row is deleted, because
                        ' afterwards it can no longer be looked up.
                        If Not LavoroSuArchivio Then
                            cmd.CommandText = "SELECT FEM_nomefile FROM PontiTermici WHERE " & IIf(LavoroSuArchivio, "IDPonte", "ID") _
                        & "=" & IDPonte.ToString
                            f = cmd.ExecuteScalar
                        End If
                        cmd.CommandText = "DELETE FROM PontiTermici" _
                        & " WHERE " & IIf(LavoroSuArchivio, "IDPonte", "ID") _
                        & "=" & IDPonte.ToString
                        cmd.ExecuteNonQuery()
                    End Using

                    If Not LavoroSuArchivio Then
                        Dim sql As String = "DELETE FROM Finestre_Associazioni WHERE idstruttura={0} AND TipoStruttura=4"
                        sql = String.Format(sql, IDPonte.ToString)

                        Using Cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                            Cmd.CommandText = sql
                            Cmd.ExecuteNonQuery()
                        End Using

                        If f <> "" Then
                            ' The file is looked for by its bare name in the folder taken from
                            ' connection.Database, not at the path stored in the row.
                            Dim xx As String = IO.Path.GetDirectoryName(connection.Database)
                            f = IO.Path.GetFileName(f)
                            f = IO.Path.Combine(xx, f)
                            If IO.File.Exists(f) Then
                                IO.File.Delete(f)
                            End If
                        End If

                    End If
                End If
                ' Any error raised during the deletes leaves Err.Number non-zero, which makes the
                ' result False even though earlier statements may already have run.
                riTorno = (Err.Number = 0)
            End If
            If closex Then
                connection.Close()
            End If
            Return riTorno
        End Function
        ''' <summary>
        ''' Builds an autocomplete source from the Descrizione of every row in alphabetical order,
        ''' with no Visibile filter, so hidden rows and duplicate names are included.
        ''' </summary>
        Public Shared Function GetElencoStrutture(nomeDB As String) As AutoCompleteStringCollection
            On Error Resume Next
            Dim riTorno As New AutoCompleteStringCollection
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)

            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT Descrizione FROM PontiTermici ORDER BY Descrizione"
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                Do While r.Read
                    riTorno.Add(r.Item(0))
                Loop
                r.Close()
            End Using
            connection.Close()
            Return riTorno
        End Function
        ''' <summary>
        ''' Looks for a row whose Descrizione exactly equals NomePonte, with a null name searched as
        ''' "". On a match it returns True and sets idPonte from idponte or id, depending on
        ''' LavoroSuArchivio. When there is no match idPonte stays 0.
        ''' </summary>
        Public Shared Function Esiste(nomeDB As String, NomePonte As String, LavoroSuArchivio As Boolean, Optional ByRef idPonte As Integer = 0) As Boolean
            On Error Resume Next
            Dim riTorno As Boolean
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            riTorno = False
            idPonte = 0
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT * FROM PontiTermici WHERE Descrizione = @nome"
                cmd.Parameters.AddWithValue("@nome", If(NomePonte, ""))
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first matching row is read, so with duplicate descriptions the id
                ' returned is the one the engine yields first.
                If r.Read Then
                    riTorno = True
                    If LavoroSuArchivio Then
                        idPonte = r("idponte")
                    Else
                        idPonte = r("id")
                    End If
                End If
                r.Close()
            End Using
            connection.Close()
            Return riTorno
        End Function
        ''' <summary>
        ''' These overloads pass straight through to List(Of PonteTermico) and add no checks of
        ''' their own.
        ''' </summary>
        Public Overloads Sub Add(item As PonteTermico)
            MyBase.Add(item)
        End Sub
        Public Overloads Property Item(index As Integer) As PonteTermico

            Get
                Return MyBase.Item(index)
            End Get
            Set(value As PonteTermico)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Overloads Function Remove(item As PonteTermico) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' A linear scan that returns the first item with the given Id, or Nothing. With two items
        ''' of Id 5, the one at the lower index is returned.
        ''' </summary>
        Public Overloads Function Find(Id As Integer) As PonteTermico
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).Id = Id Then
                    Return MyBase.Item(i)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same scan as Find, but it compares GUID using VB string equality. It returns Nothing
        ''' when no item matches.
        ''' </summary>
        Public Overloads Function FindGUID(guid As String) As PonteTermico
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).GUID = guid Then
                    Return MyBase.Item(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' True as soon as any item has this Id, and False for an empty list.
        ''' </summary>
        Public Overloads Function Contains(Id As Integer) As Boolean
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).Id = Id Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Same test as the Id overload, but it uses the GUID string.
        ''' </summary>
        Public Overloads Function Contains(Guid As String) As Boolean
            For i As Integer = 0 To Me.Count - 1
                If MyBase.Item(i).GUID = Guid Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Removes the item found at the index by passing it to Remove(item), which takes out the
        ''' first element equal to it.
        ''' </summary>
        Public Overloads Sub Remove(indice As Integer)
            On Error Resume Next
            ' An index outside the list raises while this statement is evaluated, and On Error
            ' Resume Next then skips the whole statement, so nothing is removed.
            Me.Remove(MyBase.Item(indice))
        End Sub
        ''' <summary>
        ''' Each call builds a new list of the items whose VerificaMuffe is True. Adding to or
        ''' removing from that list does not change this collection.
        ''' </summary>
        Public ReadOnly Property VerificatiMuffe As Generic.List(Of PonteTermico)
            Get
                Return Me.Where(Function(x) x.VerificaMuffe).ToList
            End Get
        End Property
        ''' <summary>
        ''' The complement of VerificatiMuffe: a new list of the items whose VerificaMuffe is False.
        ''' </summary>
        Public ReadOnly Property NonVerificatiMuffe As Generic.List(Of PonteTermico)
            Get
                Return Me.Where(Function(x) Not x.VerificaMuffe).ToList
            End Get
        End Property
        '

        Public Shared Function getNextGUIDFromID(nomedb As String, IDStruttura As Integer, cnn As System.Data.SqlServerCe.SqlCeConnection, avanti As Boolean) As String
            ' Returns FEM_nomefile from the FEM row that follows IDStruttura in key order, or from
            ' the one that precedes it when avanti is False. When there is no such row it wraps
            ' around to the first FEM row, or to the last one. With FEM rows 3, 7 and 9, going
            ' forward from 9 finds nothing above it and wraps to 3, and going back from 3 wraps to
            ' 9. The connection used is the one passed in, otherwise the shared AccessoDB
            ' connection, otherwise a new one that is closed at the end.
            On Error Resume Next
            Dim closexx As Boolean
            If cnn Is Nothing Then
                If AccessoDataBase.AccessoDB.hoConnessioneShared Then
                    cnn = AccessoDataBase.AccessoDB.ConnShared
                Else
                    clHelperDBSqlCE.ApriConnessione(cnn, nomedb, False)
                    closexx = True
                End If
            End If


            Dim riTorno As String = ""
            Dim strID As String
            If nomedb.ToLower.EndsWith("archiviogenerale.sdf") Then
                strID = "idponte"
            Else
                strID = "id"
            End If
            ' strID has no placeholder to fill here, so sql holds only the FEM filter. It is
            ' reused as the base of the wrap-around query.
            Dim sql As String = String.Format("SELECT [FEM_nomefile] FROM PontiTermici WHERE FEM<>0 ", strID)

            Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmd.CommandText = String.Format(sql & "AND {0} ", strID)
                If avanti Then
                    cmd.CommandText &= ">"
                Else
                    cmd.CommandText &= "<"
                End If

                cmd.CommandText &= String.Format("{0}", IDStruttura.ToString)
                cmd.CommandText &= " ORDER BY " & strID

                If Not avanti Then
                    cmd.CommandText &= " DESC"
                End If
                ' ExecuteScalar returns the first column of the first row in key order, which is
                ' the nearest neighbour because of the ORDER BY and DESC chosen above.
                riTorno = cmd.ExecuteScalar
                ' When no row matched, riTorno is Nothing, and VB's = treats that as equal to "",
                ' so the same ordering is run again without the id bound.
                If riTorno = "" Then
                    cmd.CommandText = sql & "ORDER BY " & strID
                    If Not avanti Then
                        cmd.CommandText &= " DESC"
                    End If
                    riTorno = cmd.ExecuteScalar
                End If
            End Using
            If closexx Then
                clHelperDBSqlCE.ChiudiDB(cnn)
            End If
            Return riTorno
        End Function
        '

        Public Shared Sub AggionaBatch(nomeDB As String, idCodDesc As List(Of Tuple(Of Integer, String, String, String)))
            ' For each tuple of (id, codice, descrizione, percorso), updates the row found by id.
            ' When that row is FEM=1 and its file exists in the database folder, the file is
            ' copied to "<descrizione>.PntX" and the row is pointed at the copy. In all other
            ' cases the FEM flag is cleared. For example, id 12 with descrizione "Angolo" and the
            ' file "x.PntX" present copies it to "Angolo.PntX". The old file is left in place. The
            ' id column is used whatever the database is.
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
            Dim dir = IO.Path.GetDirectoryName(nomeDB)
            For Each itm In idCodDesc
                ' avanti is reset for each item. It stays True, which means clearing the FEM flag,
                ' unless an existing file is found below.
                Dim avanti As Boolean = True
                cmd.CommandText = "UPDATE PontiTermici SET codice=@codice,descrizione=@descrizione,percorso=@percorso WHERE id={0}"
                cmd.CommandText = String.Format(cmd.CommandText, itm.Item1.ToString)
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@codice", If(itm.Item2, ""))
                cmd.Parameters.AddWithValue("@descrizione", If(itm.Item3, ""))
                cmd.Parameters.AddWithValue("@percorso", If(itm.Item4, ""))
                Dim ris As Integer = cmd.ExecuteNonQuery
                cmd.Parameters.Clear()

                ' The row count is non-zero only when the id matched. An item with no matching row
                ' is skipped entirely.
                If ris Then
                    'SELEZIONA IL FEM SE SELEZIONATO
                    cmd.CommandText = String.Format("SELECT FEM_nomefile FROM PontiTermici WHERE FEM=1 AND id={0}", itm.Item1.ToString)
                    Dim s As String = cmd.ExecuteScalar

                    ' If the row is not FEM=1, ExecuteScalar returns Nothing, which compares equal
                    ' to "", so the FEM columns are cleared below, a harmless step for a non-FEM
                    ' row.
                    If s <> "" Then
                        s = IO.Path.GetFileName(s)
                        s = IO.Path.Combine(dir, s)
                        If IO.File.Exists(s) Then
                            avanti = False

                            Dim xx As String = IO.Path.Combine(dir, itm.Item3) & ".PntX"
                            ' The comparison ignores case, so a file that already carries the new
                            ' name is not copied onto itself.
                            If xx.ToLower <> s.ToLower Then
                                ' File.Copy without overwrite fails when the target exists, so an
                                ' older file with the target name is deleted first.
                                If IO.File.Exists(xx) Then IO.File.Delete(xx)
                                IO.File.Copy(s, xx)
                                cmd.CommandText = String.Format("UPDATE PontiTermici SET FEM_nomefile=@file WHERE id={0}", itm.Item1.ToString)
                                cmd.Parameters.AddWithValue("@file", xx)
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                            End If

                        End If
                    End If
                    If avanti Then
                        cmd.CommandText = "UPDATE PontiTermici SET FEM=0,FEM_nomefile='' WHERE id=" & itm.Item1.ToString
                        cmd.ExecuteNonQuery()
                    End If
                End If
            Next

            cnn.Close()
        End Sub
        '
        Public Shared Function isFEM(nomeDB As String, id As Integer) As Boolean
            ' Counts the FEM=1 rows for the given id, using the idponte column when nomeDB equals
            ' Programma.Nome_db ignoring case and id otherwise. A count above zero gives True.
            On Error Resume Next
            Dim riTorno As Boolean
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
            cmd.CommandText = "SELECT COUNT(*) FROM PontiTermici WHERE FEM=1 AND "
            If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                cmd.CommandText &= "idponte=" & id.ToString
            Else
                cmd.CommandText &= "id=" & id.ToString
            End If
            If cmd.ExecuteScalar > 0 Then
                riTorno = True
            Else
                riTorno = False
            End If
            cnn.Close()
            Return riTorno
        End Function

        ''' <summary>
        ''' Renames a bridge. For the database named by Programma.Nome_db, only Descrizione is
        ''' changed, by idponte. For other databases the row is updated by id. If it has a FEM file,
        ''' that file is moved to "&lt;nome&gt;.PntX" beside the database, the row is pointed at it,
        ''' and the name stored inside the archive's pontefem.xml is rewritten to match.
        ''' </summary>
        Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim f As String
            If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Descrizione=@nome WHERE idponte={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@nome", If(nome, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Else
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Descrizione=@nome WHERE id={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@nome", If(nome, ""))
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    cmd.CommandText = String.Format("SELECT [FEM_nomefile] FROM [PontiTermici] WHERE id={0}", id.ToString)
                    f = cmd.ExecuteScalar

                    If f <> "" Then
                        f = IO.Path.GetFileName(f)
                        f = IO.Path.Combine(IO.Path.GetDirectoryName(nomeDB), f)
                        Dim f2 As String = IO.Path.Combine(IO.Path.GetDirectoryName(nomeDB), nome & ".PntX")
                        ' Skipped when the target is the same file, ignoring case; otherwise the
                        ' copy would be followed by deleting the only file.
                        If f2.ToLower <> f.ToLower Then
                            If IO.File.Exists(f2) Then
                                IO.File.Delete(f2)
                            End If
                            IO.File.Copy(f, f2)
                            ' The original is deleted only after the copy is confirmed to exist,
                            ' so a failed copy leaves the old file and the old reference in place.
                            If IO.File.Exists(f2) Then
                                IO.File.Delete(f)

                                cmd.CommandText = "UPDATE PontiTermici SET FEM_nomefile=@file WHERE id=" & id.ToString
                                cmd.Parameters.AddWithValue("@file", f2)
                                cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()

                                'cerca di sistemare il nome al suo interno..----------------------------------
                                Dim dirDeco As String = IO.Path.Combine(IO.Path.GetDirectoryName(nomeDB), nome)
                                ' The working folder is named after the new name and sits beside
                                ' the database. It is wiped first so that no stale files get
                                ' packed back into the archive.
                                If IO.Directory.Exists(dirDeco) Then
                                    IO.Directory.Delete(dirDeco, True)
                                End If
                                IO.Directory.CreateDirectory(dirDeco)

                                ' The archive is unpacked into dirDeco, its pontefem.xml is loaded
                                ' into a PonteTermicoFEM, renamed and saved, and then the folder
                                ' is packed back into the same f2 path.
                                Strumenti.Zip.Decomprimi(dirDeco, ".zip", f2, False, False, Nothing)
                                Dim fpnt As String = IO.Path.Combine(dirDeco, "pontefem.xml")

                                Dim ponte As New PontiTermici.PonteTermicoFEM
                                ponte.Carica(fpnt)
                                ponte.Nome = nome
                                ponte.Salva(fpnt)
                                Strumenti.Zip.Comprimi(dirDeco, "*.*", f2, True, "", Nothing, False)
                                ' The temporary folder is removed after packing, so that only the
                                ' .PntX file remains.
                                If IO.Directory.Exists(dirDeco) Then
                                    IO.Directory.Delete(dirDeco, True)
                                End If
                            End If
                        End If
                    End If
                End Using


            End If
            cnn.Close()


        End Sub

        ''' <summary>
        ''' Brings descriptions and FEM files into a consistent state in several passes over one
        ''' write connection. First it renames descriptions that repeat, ignoring case. Then it
        ''' clears FEM on rows whose file is missing. Then it gives a private copy to each row that
        ''' shares a file with another. Then it copies each file to "&lt;descrizione&gt;.PntX".
        ''' Finally EliminaPontiFEMNonusati deletes the files that are no longer referenced, which
        ''' includes the old names left behind by that last copy pass.
        ''' </summary>
        Public Shared Sub AllineaNomiEFile(nomeDB As String)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
            Dim dir = IO.Path.GetDirectoryName(nomeDB)

            Dim nPont As String
            Dim strFile As String

            cmd.CommandText = "SELECT descrizione FROM PontiTermici"
            Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
            Dim elenco As New List(Of String)
            Dim amod As Boolean
            ' This first pass only detects duplicates. elenco ends up holding every description
            ' once, in lower case, and is later used to avoid suffix collisions.
            Do While r.Read
                If elenco.Contains(r("descrizione").ToString.ToLower) Then
                    amod = True
                Else
                    elenco.Add(r("descrizione").ToString.ToLower)
                End If
            Loop
            r.Close()

            If amod Then
                cmd.CommandText = "SELECT descrizione,id FROM PontiTermici"
                r = cmd.ExecuteReader()
                Dim elenco2 As New List(Of String)
                Do While r.Read
                    If elenco2.Contains(r("descrizione").ToString.ToLower) Then
                        ' A later duplicate gets the first " (n)" suffix, n from 1 to 1000, that
                        ' is not among the descriptions already in use. Example: "Angolo" then "angolo"
                        ' turns the second into "angolo (1)".
                        For i As Integer = 1 To 1000
                            nPont = r("descrizione").ToString & String.Format(" ({0})", i.ToString)
                            If Not elenco.Contains(nPont.ToLower) Then
                                Exit For
                            End If
                        Next
                        ' Adding the new name to elenco means a third copy gets the next suffix.
                        ' With "Angolo", "angolo" and "ANGOLO", the third becomes "ANGOLO (2)".
                        elenco.Add(nPont.ToLower)
                        cmd.CommandText = String.Format("UPDATE PontiTermici SET descrizione=@descrizione WHERE id={0}", r("id").ToString)
                        cmd.Parameters.AddWithValue("@descrizione", nPont)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    Else
                        elenco2.Add(r("descrizione").ToString.ToLower)
                    End If
                Loop
                r.Close()
            End If

            Dim cancella As Boolean

            'CONTROLLO DEI PONTI TERMICI----------------------------------------------------
            cmd.CommandText = "SELECT id,fem_nomefile FROM PontiTermici WHERE Fem=1"
            r = cmd.ExecuteReader
            Do While r.Read
                ' cancella starts as True, so both an empty file name and a file missing from the
                ' database folder clear the FEM flag.
                cancella = True
                strFile = r("fem_nomefile")
                If strFile <> "" Then
                    strFile = IO.Path.GetFileName(strFile)
                    strFile = IO.Path.Combine(dir, strFile)
                    If IO.File.Exists(strFile) Then
                        cancella = False
                    Else
                    End If
                Else
                End If
                If cancella Then
                    cmd.CommandText = "UPDATE PontiTermici SET FEM=0,FEM_nomefile='' WHERE id=" & r("id").ToString
                    cmd.ExecuteNonQuery()
                End If
            Loop
            r.Close()

            ' elenco is reused to collect the resolved file paths. A later row that points at a
            ' path already seen gets its own copy under a new GUID name. With rows 4 and 9 both on
            ' a.PntX, row 9 gets "<new guid>.PntX".
            elenco = New List(Of String)
            cmd.CommandText = "SELECT id,fem_nomefile FROM PontiTermici WHERE Fem=1"
            r = cmd.ExecuteReader
            Do While r.Read
                strFile = r("fem_nomefile")
                If strFile <> "" Then
                    strFile = IO.Path.GetFileName(strFile)
                    strFile = IO.Path.Combine(dir, strFile)
                    If IO.File.Exists(strFile) Then
                        If elenco.Contains(strFile.ToLower) Then
                            nPont = IO.Path.Combine(dir, Guid.NewGuid.ToString & ".PntX")
                            IO.File.Copy(strFile, nPont)
                            cmd.CommandText = String.Format("UPDATE PontiTermici SET FEM_nomefile=@file WHERE id={0}", r("id").ToString)
                            cmd.Parameters.AddWithValue("@file", nPont)
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                        Else
                            elenco.Add(strFile.ToLower)
                        End If
                    End If
                End If
            Loop
            r.Close()
            cmd.CommandText = "SELECT id,descrizione,fem_nomefile FROM PontiTermici WHERE Fem=1"
            r = cmd.ExecuteReader
            Do While r.Read
                strFile = r("fem_nomefile")
                If strFile <> "" Then
                    strFile = IO.Path.GetFileName(strFile)
                    strFile = IO.Path.Combine(dir, strFile)
                    If IO.File.Exists(strFile) Then
                        ' After the rename pass, descriptions differ even ignoring case, so each
                        ' FEM row gets a distinct target file name here.
                        Dim fnuovo As String = IO.Path.Combine(dir, r("descrizione") & ".PntX")
                        If fnuovo.ToLower = strFile.ToLower Then
                            ' A file that already carries its description's name, ignoring case,
                            ' is left untouched.
                            Continue Do
                        End If
                        ' Any existing file with the target name is deleted first because
                        ' File.Copy does not overwrite.
                        If IO.File.Exists(fnuovo) Then IO.File.Delete(fnuovo)
                        IO.File.Copy(strFile, fnuovo)
                        cmd.CommandText = String.Format("UPDATE PontiTermici SET FEM_nomefile=@file WHERE id={0}", r("id").ToString)
                        cmd.Parameters.AddWithValue("@file", fnuovo)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End If
                End If
            Loop
            r.Close()
            '
            cnn.Close()
            ' Runs after this connection is closed and opens its own. It removes the files that
            ' the copy passes above stopped referencing.
            EliminaPontiFEMNonusati(nomeDB)
        End Sub
        ''' <summary>
        ''' Builds the set of lower-cased full paths of existing files referenced by FEM=1 rows,
        ''' then deletes every .pntx file in the database's folder that is not in that set. With
        ''' a.PntX and b.PntX in the folder and only a.PntX referenced, b.PntX is deleted. A file
        ''' referenced only by a FEM=0 row is deleted too.
        ''' </summary>
        Public Shared Sub EliminaPontiFEMNonusati(nomeDB As String)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
            Dim dir = IO.Path.GetDirectoryName(nomeDB)
            Dim f As String
            cmd.CommandText = "SELECT fem_nomefile FROM PontiTermici WHERE Fem=1"
            Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
            Dim ls As New List(Of String)
            Do While r.Read
                f = r("fem_nomefile")
                If f <> "" Then
                    f = IO.Path.GetFileName(f)
                    f = IO.Path.Combine(dir, f)
                    If IO.File.Exists(f) Then
                        ls.Add(f.ToLower)
                    End If
                End If
            Loop
            r.Close()
            '
            'TOGLIAMO LE COSE CHE NON SONO NEL DB..
            Dim fp As String
            ' Only the top folder is scanned, so .pntx files in subfolders are left untouched.
            Dim lstfileEsistente() As String = IO.Directory.GetFiles(dir, "*.pntx", IO.SearchOption.TopDirectoryOnly)
            Dim dapulire As New List(Of String)
            For Each fileEsistente As String In lstfileEsistente
                fp = fileEsistente.ToLower
                ' Both sides are lower-cased, so a difference only in the case of the path does
                ' not cause a deletion.
                If ls.Contains(fp) = False Then
                    dapulire.Add(fileEsistente)
                End If
            Next
            If dapulire.Count > 0 Then
                For Each fileDaPulire As String In dapulire
                    IO.File.Delete(fileDaPulire)
                Next
            End If
            'TOGLIAMO I NON ESISTENTI NEL DB
            'CONTROLLO DEI PONTI TERMICI----------------------------------------------------

            r = cmd.ExecuteReader
            Do While r.Read
                f = r("fem_nomefile")
                If f <> "" Then
                    f = IO.Path.GetFileName(f)
                    f = IO.Path.Combine(dir, f)
                    If Not IO.File.Exists(f) Then
                        ls.Add(f.ToLower)
                    End If
                End If
            Loop
            r.Close()
            cnn.Close()
        End Sub

        ''' <summary>
        ''' Sets Codice on one row, by idponte when nomeDB equals Programma.Nome_db and by id
        ''' otherwise. A null code is stored as "".
        ''' </summary>
        Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Codice=@codice WHERE idponte={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@codice", If(codice, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Else
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Codice=@codice WHERE id={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@codice", If(codice, ""))
                    cmd.ExecuteNonQuery()
                End Using
            End If
            cnn.Close()
        End Sub
        ''' <summary>
        ''' Creates a PonteTermico and asks it to load the given id from Programma.Nome_db. The
        ''' element object is returned whatever RetrieveFromId finds.
        ''' </summary>
        Public Shared Function RetrieveElemento(id As Integer) As PonteTermico
            On Error Resume Next
            Dim elemento As New PonteTermico
            elemento.RetrieveFromId(Strumenti.Programma.Nome_db, id, False, Nothing)
            Return elemento
        End Function

        ''' <summary>
        ''' Returns the Codice of the first row with the given GUID, or Nothing when no row matches.
        ''' </summary>
        Public Shared Function DammiCodice(nomeDB As String, guid As String) As String
            On Error Resume Next
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Dim riTorno As String
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT Codice FROM PontiTermici WHERE GUID = @guid"
                cmd.Parameters.AddWithValue("@guid", If(guid, ""))
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                If r.Read Then
                    riTorno = r(0)
                End If
                r.Close()
            End Using
            connection.Close()
            Return riTorno
        End Function
        ''' <summary>
        ''' Sets OggettoIntervento=1 on every row of the table. Errors are logged rather than
        ''' raised, and the connection is closed in Finally.
        ''' </summary>
        Public Shared Sub SettaOggettoIntervento(nomedb As String)
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try

                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = "UPDATE PontiTermici SET OggettoIntervento=1"
                    cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                cnn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Writes each item's StrutturaOggettoIntervento and VerificaDetrazioni back as 1 or 0, one
        ''' UPDATE per item, keyed by idponte for Programma.Nome_db and by id otherwise. For
        ''' example, Id 7 with True and False becomes "... SET OggettoIntervento=1,
        ''' VerificaDetrazioni=0 WHERE id = 7". An exception stops the loop and is logged, and the
        ''' updates already run are kept.
        ''' </summary>
        Public Sub WriteOnDB_OpzioniVerifiche(nomeDB As String, Optional cnn As System.Data.SqlServerCe.SqlCeConnection = Nothing)
            ' closeX is taken before cnn is replaced, so a connection supplied by the caller is
            ' never closed here.
            Dim closeX As Boolean = (cnn Is Nothing)
            Dim cmd As String
            Try
                If cnn Is Nothing Then
                    cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                End If


                If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                    cmd = "UPDATE PontiTermici SET OggettoIntervento={1}, VerificaDetrazioni={2} WHERE idponte = {0}"

                Else
                    cmd = "UPDATE PontiTermici SET OggettoIntervento={1}, VerificaDetrazioni={2} WHERE id = {0}"
                End If
                For Each rp In Me
                    Using Cmd2 As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                        Cmd2.CommandText = String.Format(cmd, rp.Id, IIf(rp.StrutturaOggettoIntervento, "1", "0"), IIf(rp.VerificaDetrazioni, "1", "0"))
                        Cmd2.ExecuteNonQuery()
                    End Using
                Next
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeX Then
                    cnn.Close()
                    cnn = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Returns every row, or only the FEM=1 rows when soloFEM is set, as a dictionary keyed by
        ''' Id, each fully read by RecuperaDatiPonteTermico. A second row with the same Id makes
        ''' Dictionary.Add raise. That statement is skipped, so the first row is kept. An unusable
        ''' connection gives an empty dictionary.
        ''' </summary>
        Public Shared Function ElencoElementi(nomedb As String, Optional connection As System.Data.SqlServerCe.SqlCeConnection = Nothing, Optional soloFEM As Boolean = False) As Generic.Dictionary(Of Integer, PonteTermico)
            On Error Resume Next
            Dim riTorno As New Generic.Dictionary(Of Integer, PonteTermico)
            Dim closex As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomedb)
                closex = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return riTorno
            End If
            Dim sql As String = "SELECT * FROM PontiTermici"

            If soloFEM Then
                sql = sql & " WHERE FEM=1"
            End If
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                While r.Read
                    Dim elemento As New PonteTermico
                    ' NomeDB is taken from the connection's DataSource, so it also works when the
                    ' caller supplied the connection.
                    elemento.NomeDB = connection.DataSource

                    elemento.RecuperaDatiPonteTermico(r, False)
                    riTorno.Add(elemento.Id, elemento)
                End While
                r.Close()
            End Using
            If closex Then
                connection.Close()
            End If
            Return riTorno
        End Function
        ''' <summary>
        ''' Decides whether bridge IDPonte counts as used. It scans Dispersioni rows of type PONTE
        ''' for this bridge in zones that DispersioneInclusa accepts for the given certification and
        ''' GUID. For each one it finds the non-bridge structures linked through
        ''' GUIDStrutturaAssociata. When checks apply, the answer is True as soon as one linked
        ''' structure passes Verifica_U (in a requalification) or Verifica_Ht (otherwise). When
        ''' checks don't apply, any included dispersion with an underscore in its GUID is enough.
        ''' </summary>
        Public Shared Function PonteUtilizzato(IDPonte As Integer, _CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE, _GUID As String, strutturaOggettoIntervento As Boolean, nomedb As String, Optional connection As System.Data.SqlServerCe.SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim riTorno As Boolean = False

            Dim closex As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomedb)
                closex = True
            End If
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If

            ' Checks are skipped when RICHIEDE_VERIFICA_Legge90_HprimoT holds and the project's
            ' intervention is not NN_Ristrutturazione_importante_di_secondo_livello, or when
            ' strutturaOggettoIntervento is False.
            Dim NON_VERIFICATO_HPRIMOT As Boolean = RICHIEDE_VERIFICA_Legge90_HprimoT AndAlso ClGlobal.prog.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
            Dim daVerificareUS As Dictionary(Of clProprietaProgetto.E_TIPO_STRUTTURA, List(Of Integer)) = Nothing
            ' daVerificareUS records, for each structure type, the ids that have already failed
            ' their check, so that each linked structure is verified at most once per call.
            If strutturaOggettoIntervento AndAlso Not NON_VERIFICATO_HPRIMOT Then

                daVerificareUS = New Dictionary(Of clProprietaProgetto.E_TIPO_STRUTTURA, List(Of Integer))
                daVerificareUS.Add(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, New List(Of Integer))
                daVerificareUS.Add(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, New List(Of Integer))
                daVerificareUS.Add(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, New List(Of Integer))
                daVerificareUS.Add(clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, New List(Of Integer))
                daVerificareUS.Add(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, New List(Of Integer))
            End If
            Dim isRiqualificazione As Boolean = (ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro)
            Dim cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            cmd.CommandText = "SELECT * FROM Dispersioni WHERE TipoStru=" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND idstruttura=" & IDPonte
            Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
            ' The scan stops at the first dispersion that makes the result True.
            While r.Read AndAlso Not riTorno
                If ElencoStrutturePerVerifica.DispersioneInclusa(r("IDZona"), _CosaCertificazione, _GUID) Then
                    Dim guid As String = r("GUIDStrutturaAssociata")
                    ' Only associated GUIDs that contain "_" are examined, so other dispersions
                    ' can never make the result True.
                    If guid.Contains("_") Then
                        ' For a GUID such as "a_b_c", padre is the third part, "c", indiceGUID
                        ' drops "_c" from the end to give "a_b", and the LIKE pattern becomes
                        ' "a_b%c%".
                        Dim padre As String = guid.Split(New Char() {"_"})(2)
                        Dim indiceGUID As String = guid.Remove(guid.Length - padre.Length - 1)
                        cmd.CommandText = "SELECT * FROM Dispersioni WHERE GUIDStrutturaAssociata LIKE @guidassociata" &
                            " AND tipostru <> " & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@guidassociata", indiceGUID & "%" & padre & "%")
                        Dim r2 As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                        ' With checks on, each linked structure is tested with the verification
                        ' that matches its type and the intervention kind. With checks off, a
                        ' match counts as soon as the linked query has been opened.
                        If strutturaOggettoIntervento AndAlso Not NON_VERIFICATO_HPRIMOT Then
                            While r2.Read
                                Dim idStrut As Integer = r2("idstruttura")
                                Dim TipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA = r2("tipostru")
                                If Not daVerificareUS(TipoStruttura).Contains(idStrut) Then
                                    Select Case TipoStruttura
                                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                            If isRiqualificazione Then
                                                If Opaca.Verifica_U(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            Else
                                                If Opaca.Verifica_Ht(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            End If
                                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                            If isRiqualificazione Then
                                                If Precalcolata.Verifica_U(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            Else
                                                If Precalcolata.Verifica_Ht(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            End If
                                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                                            If isRiqualificazione Then
                                                If Pavimento.Verifica_U(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            Else
                                                If Pavimento.Verifica_Ht(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            End If
                                        Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                                            If isRiqualificazione Then
                                                If Finestra.Verifica_U(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            Else
                                                If Finestra.Verifica_Ht(idStrut, nomedb, connection) Then
                                                    riTorno = True
                                                End If
                                            End If
                                        Case Else

                                    End Select
                                    ' A structure that did not pass is remembered, so that another
                                    ' dispersion linking to it does not verify it again.
                                    If Not riTorno Then
                                        daVerificareUS(TipoStruttura).Add(idStrut)
                                    End If
                                End If
                                If riTorno Then Exit While
                            End While
                        Else
                            riTorno = True
                        End If
                        r2.Close()
                    End If

                End If
            End While
            r.Close()
            cmd.Dispose()
            If closex Then
                connection.Close()
            End If
            Return riTorno
        End Function
        '

        Public Shared Function GetListaNomi(nomeDB As String, Optional ToLow As Boolean = False, Optional connection As System.Data.SqlServerCe.SqlCeConnection = Nothing, Optional ByRef listaCodici As List(Of String) = Nothing) As List(Of String)
            ' Returns every Descrizione, and through listaCodici every codice, as two parallel
            ' lists in the same row order, with no sorting. ToLow lower-cases both lists. When the
            ' connection is unusable, an empty list is returned and listaCodici is left as the
            ' caller passed it.
            On Error Resume Next
            Dim riTorno As New List(Of String)
            Dim closex As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closex = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return riTorno
            End If
            listaCodici = New List(Of String)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT codice,Descrizione FROM PontiTermici"
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                While r.Read
                    listaCodici.Add(r(0).ToString)
                    riTorno.Add(r(1).ToString)
                End While
                r.Close()
            End Using
            If ToLow Then
                riTorno = riTorno.ConvertAll(Function(p) p.ToLower)
                listaCodici = listaCodici.ConvertAll(Function(p) p.ToLower)
            End If
            If closex Then
                connection.Close()
            End If
            Return riTorno
        End Function
        ''' <summary>
        ''' Inserts an element into nomedb. Unless overWrite is set, the element gets a new name, a
        ''' new GUID, Codice "PONT_" plus that GUID, and Id 0. The new name is the first free one
        ''' among "Nome", "Nome (1)", "Nome (2)" and so on, compared ignoring case with all existing
        ''' descriptions. Protected elements are not written. The method returns True with NuovoID
        ''' and NomeElemento taken from the element.
        ''' </summary>
        Public Shared Function IniettaElemento(elemento As PonteTermico, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String) As Boolean
            On Error Resume Next
            If elemento Is Nothing Then NuovoID = 0 : Return False
            Dim questoCode As String
            If Not overWrite Then
                Dim numDup As Integer = 0
                Dim listanomi As List(Of String) = GetListaNomi(nomedb)
' Each collision jumps back here with the next suffix and rescans the whole list. With "muro" and
' "muro (1)" present, "Muro" ends up as "Muro (2)".
nextname:
                questoCode = elemento.Nome & IIf(numDup > 0, " (" & numDup.ToString & ")", "")
                questoCode = questoCode.ToLower
                If Not listanomi Is Nothing Then
                    For i As Integer = 0 To listanomi.Count - 1
                        If questoCode = listanomi(i).ToLower Then
                            numDup += 1
                            If numDup > 300 Then
                                ' After 300 collisions the search gives up. The name is kept as it
                                ' was, and only the id, GUID and code are reset at nomeImpostato.
                                GoTo nomeImpostato
                            End If
                            GoTo nextname
                        End If
                    Next
                End If
                elemento.Nome = elemento.Nome & IIf(numDup > 0, " (" & numDup.ToString & ")", "")
' Both the normal path and the give-up path arrive here, so every element written without
' overWrite gets a fresh identity.
nomeImpostato:
                elemento.Id = 0
                elemento.GUID = Guid.NewGuid.ToString
                elemento.Codice = "PONT_" & elemento.GUID
            End If

            ' writeOnDB is called with Cloud set to True. A protected element keeps its id, and
            ' NuovoID reports that id.
            If Not elemento.Protetto Then
                elemento.Cloud = True
                elemento.writeOnDB(nomedb, overWrite, 0, True, Nothing)
            End If
            NuovoID = elemento.Id
            NomeElemento = elemento.Nome
            Return True
        End Function
        '

        '
        Public Shared Function IniettaElementoLocale(elemento As PonteTermico, nomedb As String, ByRef NuovoID As Integer) As Boolean
            ' Copies an element into a local database. A name taken exactly by an existing
            ' description gets the first free " (n)" suffix, compared ignoring case. After more
            ' than 30 collisions the method returns False without writing. The element is then
            ' unprotected and written as new, with Id reset to 0 and its IdPonte kept unless a row
            ' already uses that idponte.
            On Error Resume Next
            If elemento Is Nothing Then NuovoID = 0 : Return False

            Dim codiceAzienda As String = (TERMOLOG.Strumenti.Abilitazione.CodiceCliente)
            Dim IDesistente As Integer
            If EsisteElemento(nomedb, elemento.Nome, IDesistente) Then
                Dim numDup As Integer = 0
                Dim listanomi As List(Of String) = GetListaNomi(nomedb)
                Dim questoCode As String
nextname:
                questoCode = elemento.Nome & IIf(numDup > 0, " (" & numDup.ToString & ")", "")
                questoCode = questoCode.ToLower
                If Not listanomi Is Nothing Then
                    For i As Integer = 0 To listanomi.Count - 1
                        If questoCode = listanomi(i).ToLower Then
                            numDup += 1
                            If numDup > 30 Then
                                Return False
                            End If
                            GoTo nextname
                        End If
                    Next
                End If
                elemento.Nome = elemento.Nome & IIf(numDup > 0, " (" & numDup.ToString & ")", "")
            End If

            elemento.Protetto = False
            elemento.Id = 0
            ' An IdPonte that is already used by a row is reset to 0 before writing, so the
            ' existing row's key is not reused.
            If EsisteID(nomedb, elemento.IdPonte, "") Then
                elemento.IdPonte = 0
            End If
            elemento.writeOnDB(nomedb, False, elemento.IdPonte, False, Nothing)
            NuovoID = elemento.Id
            Return True
        End Function
        ''' <summary>
        ''' Looks up a row by exact description and returns the idponte of the first match through
        ''' id. The result is held in the function-name variable, so a failure along the way leaves
        ''' it False and id 0.
        ''' </summary>
        Public Shared Function EsisteElemento(_nomeDb As String, descrizione As String, ByRef id As Integer) As Boolean
            On Error Resume Next
            EsisteElemento = False
            id = 0
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idponte FROM PontiTermici WHERE descrizione=@descrizione"
                cmd.Parameters.AddWithValue("@descrizione", If(descrizione, ""))
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                If r.Read Then
                    EsisteElemento = True
                    id = r(0)
                End If
                r.Close()
            End Using
            connection.Close()
            Return EsisteElemento
        End Function
        '
        Public Shared Function EsisteGUID(_nomeDb As String, guid As String, ByRef Nome As String, ByRef dataModifica As Date) As Boolean
            ' Looks up a row by GUID and returns its description and modification date. When
            ' nothing matches, Nome is "" and dataModifica keeps the value the caller passed.
            On Error Resume Next
            EsisteGUID = False
            Nome = ""
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT descrizione,dataModifica FROM PontiTermici WHERE GUID=@guid"
                cmd.Parameters.AddWithValue("@guid", If(guid, ""))
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                EsisteGUID = r.Read
                If EsisteGUID Then
                    Nome = r(0)
                    dataModifica = r(1)
                End If
                r.Close()
            End Using
            connection.Close()
            Return EsisteGUID
        End Function
        ''' <summary>
        ''' Looks up the row with this idponte, always using that column whatever the database is,
        ''' and returns its description through Nome.
        ''' </summary>
        Public Shared Function EsisteID(_nomeDb As String, id As Integer, ByRef Nome As String) As Boolean
            On Error Resume Next
            Nome = ""
            EsisteID = False
            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format("SELECT * FROM PontiTermici WHERE idponte={0}", id.ToString)
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                If r.Read Then
                    Nome = r("descrizione")
                    EsisteID = True
                End If
                r.Close()
            End Using
            connection.Close()
            Return EsisteID
        End Function

        ''' <summary>
        ''' Returns the distinct non-empty Percorso values, lower-cased when ToLow is set.
        ''' </summary>
        Public Shared Function GetPercorsi(nomeDB As String, Optional ToLow As Boolean = False) As List(Of String)
            On Error Resume Next
            Dim riTorno As New List(Of String)

            Dim connection As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT DISTINCT Percorso FROM PontiTermici"
                Dim r As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                Do While r.Read
                    ' AndAlso keeps the text comparison from running on a DBNull value.
                    If r(0) IsNot System.DBNull.Value AndAlso r(0) <> "" Then
                        riTorno.Add(r(0).ToString)
                    End If
                Loop
                r.Close()
                If riTorno.Count > 0 AndAlso ToLow Then
                    riTorno = riTorno.ConvertAll(Function(p) p.ToLower)
                End If
            End Using
            connection.Close()
            Return riTorno
        End Function

        ''' <summary>
        ''' Sets Percorso on one row, by idponte for Programma.Nome_db and by id otherwise. A null
        ''' path is stored as "".
        ''' </summary>
        Public Shared Sub SetPercorso(nomeDB As String, id As Integer, percorso As String)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Percorso=@percorso WHERE idponte={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@percorso", If(percorso, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Else
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET Percorso=@percorso WHERE id={0}", id.ToString)
                    cmd.Parameters.AddWithValue("@percorso", If(percorso, ""))
                    cmd.ExecuteNonQuery()
                End Using
            End If
            cnn.Close()
        End Sub

        ''' <summary>
        ''' Sets ColoreFill on one row, with the integer written directly into the SQL and the same
        ''' choice of key column as SetPercorso.
        ''' </summary>
        Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer)
            On Error Resume Next
            Dim cnn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            If nomeDB.ToLower = Strumenti.Programma.Nome_db.ToLower Then
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET ColoreFill={0} WHERE idponte={1}", colore.ToString, id.ToString)
                    cmd.ExecuteNonQuery()
                End Using
            Else
                Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = String.Format("UPDATE PontiTermici SET ColoreFill={0} WHERE id={1}", colore.ToString, id.ToString)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            cnn.Close()
        End Sub

        ''' <summary>
        ''' Expects a Ponti start element followed by PonteTermico children and rebuilds the list
        ''' from them. The loop relies on PonteTermico.ReadXml moving the reader past its own
        ''' element; otherwise the loop would not end. After the Ponti end tag, one further end tag
        ''' is also consumed if the reader is positioned on one.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            Me.Clear()
            reader.ReadStartElement("Ponti")
            While reader.Name = "PonteTermico"
                Dim f As New PonteTermico
                f.ReadXml(reader)
                Me.Add(f)
            End While
            If reader.Name = "Ponti" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
            If reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' Writes a Ponti element that contains each item's own XML in list order, which is the
        ''' layout ReadXml expects.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("Ponti")
            For Each p In Me
                p.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' No schema is supplied, which IXmlSerializable allows.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

    End Class
End Namespace

' Keeps an in-memory list of Finestra items and provides shared routines that read and update the
' Finestre and Finestre_Associazioni tables of a SQL Server Compact database. The instance loaders
' clear the list and refill it from a query. The Easy, Fast and FastLite loaders read only a few
' columns, while RetrieveFromDB builds each item through RecuperaDatiFinestra. WriteOnDB and
' WriteOnDB_OpzioniVerifiche write the list back. Most shared helpers open a connection through
' clHelperDBSqlCE when none is passed, and close only a connection they opened themselves.
' SetCassonetto, SetParete and SetPonti first read the item's geometry through GetFinestra and
' then insert association rows. The XML methods read and write the whole list inside a Serramenti
' element.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ArchivioBase
Imports System.Xml
Imports System.Xml.Schema

Namespace Elementi
    ''' <summary>
    ''' The list itself is the collection. foldertemp is the only extra state, and RetrieveFromDB
    ''' passes it to every Finestra it builds.
    ''' </summary>
    Public Class clCollezioneFinestre
        Inherits List(Of Finestra)
        Implements IXmlSerializable

        ''' <summary>
        ''' RetrieveFromDB turns these values into an ORDER BY clause. ID_incr and Nome have no Case
        ''' there, so they leave the query without an ORDER BY.
        ''' </summary>
        Enum E_ORDINA
            Descrizione_asc = 0
            Trasmittanza_asc = 1
            id_asc = 2
            data_asc = 3
            Descrizione_desc = 4
            Trasmittanza_desc = 5
            id_desc = 6
            data_desc = 7
            spessore_asc = 8
            spessore_desc = 9
            naturale = 10
            codice_asc = 11
            codice_desc = 12
            ' named by part 016 (IG)
            ID_incr = 13
            ' named by the gbXML importer (016)
            Nome = 14
        End Enum

        ''' <summary>
        ''' Set only by the constructors. It is handed to the Finestra constructor in
        ''' RetrieveFromDB, while the shared Elenco functions pass an empty folder instead.
        ''' </summary>
        Private foldertemp As String

        Sub New(folder As String)
            foldertemp = folder
        End Sub
        ''' <summary>
        ''' Clear runs on the list that the chained New has just created, so afterwards the
        ''' collection holds exactly the given items, in the same order.
        ''' </summary>
        Sub New(folder As String, finestre As List(Of Finestra))
            Me.New(folder)
            Me.Clear()
            Me.AddRange(finestre)
        End Sub

        ''' <summary>
        ''' These members are declared Shadows, so they hide the List members only when called
        ''' through a clCollezioneFinestre reference. Through a List(Of Finestra) reference, the
        ''' base versions run.
        ''' </summary>
        Public Shadows Sub Add(item As Finestra)
            MyBase.Add(item)
        End Sub
        Default Public Shadows Property Item(ByVal index As Integer) As Finestra
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As Finestra)
                MyBase.Item(index) = value
            End Set
        End Property
        Public Shadows Function Remove(item As Finestra) As Boolean
            Return MyBase.Remove(item)
        End Function
        ''' <summary>
        ''' Linear scan that returns the first item with a matching Id, or Nothing when no item
        ''' matches. It is an overload beside List.Find(Predicate).
        ''' </summary>
        Public Overloads Function Find(Id As Integer) As Finestra
            For i = 0 To Me.Count - 1
                If Me(i).Id = Id Then Return Me(i)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same scan as the Id overload, using string equality on GUID. A Nothing GUID compares
        ''' equal to an empty one under VB string comparison.
        ''' </summary>
        Public Overloads Function Find(GUID As String) As Finestra
            For i = 0 To Me.Count - 1
                If Me(i).GUID = GUID Then Return Me(i)
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' An out-of-range index makes Item throw. On Error Resume Next skips that error, so
        ''' nothing is removed. The removal goes through the Finestra overload, which removes the
        ''' first occurrence of the fetched item.
        ''' </summary>
        Public Shadows Sub Remove(indice As Integer)
            On Error Resume Next
            Me.Remove(Me.Item(indice))
        End Sub
        ''' <summary>
        ''' Same linear scan as Find(Id), returning only whether a match exists.
        ''' </summary>
        Public Overloads Function Contains(Id As Integer) As Boolean
            For i = 0 To Me.Count - 1
                If Me(i).Id = Id Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' Same linear scan as Find(GUID), returning only whether a match exists.
        ''' </summary>
        Public Overloads Function Contains(Guid As String) As Boolean
            For i = 0 To Me.Count - 1
                If Me(i).GUID = Guid Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Each tuple holds (id, codice, description, percorso) for one row. One command is reused,
        ''' with its parameters cleared per row. Under On Error Resume Next, a failing row is
        ''' skipped and the loop moves on to the next tuple.
        ''' </summary>
        Public Shared Sub AggionaBatch(nomeDB As String, idCodDesc As List(Of Tuple(Of Integer, String, String, String)))
            On Error Resume Next
            Dim cnn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            For Each tupla In idCodDesc
                cmd.CommandText = "UPDATE Finestre SET codice=@codice,descrizioneS=@descrizione,percorso=@percorso WHERE IdFinestra=@id"
                cmd.Parameters.Clear()
                ' Appending an empty string turns a Nothing text into "", so the parameter always
                ' carries a string value and never Nothing.
                cmd.Parameters.AddWithValue("@codice", tupla.Item2 & "")
                cmd.Parameters.AddWithValue("@descrizione", tupla.Item3 & "")
                cmd.Parameters.AddWithValue("@percorso", tupla.Item4 & "")
                cmd.Parameters.AddWithValue("@id", tupla.Item1)
                cmd.ExecuteNonQuery()
            Next
            cnn.Close()
        End Sub

        ''' <summary>
        ''' Loads from the database named by Programma.Nome_db, passing no connection. A new
        ''' Finestra is returned even when the load raises an error, because On Error Resume Next
        ''' lets the Return run; in that case the element may keep its default values.
        ''' </summary>
        Public Shared Function RetrieveElemento(id As Integer) As Archivi.Elementi.Finestra
            On Error Resume Next
            Dim el As New Archivi.Elementi.Finestra
            el.RetrieveFromId(Strumenti.Programma.Nome_db, id, Nothing)
            Return el
        End Function
        ''' <summary>
        ''' Light list load that adds size, Uw and dispersion side to the Fast columns, sorted by
        ''' description. A DBNull in a column makes its cast throw. That single assignment is
        ''' skipped, and the field keeps the default set by the Finestra constructor.
        ''' </summary>
        Public Sub RetrieveFromDBEasy(_nomeDb As String)
            On Error Resume Next
            Me.Clear()
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Dim sql As String
            sql = "SELECT IDFinestra as id,descrizioneS as descrizione,guid,datamodifica,larghezza1,altezza1,Uw,dovedisperdo as disperdeverso,codice " &
                "FROM Finestre ORDER BY DescrizioneS"
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim el As New Finestra()
                    el.Id = CInt(reader("id"))
                    el.Nome = CType(reader("descrizione"), String)
                    el.GUID = CType(reader("guid"), String)
                    el.DataModifica = CDate(reader("datamodifica"))
                    ' The Uw column is stored into U as a Single.
                    el.U = CSng(reader("Uw"))
                    el.primoGeometria.Larghezza = CDbl(reader("larghezza1"))
                    el.primoGeometria.Altezza = CDbl(reader("altezza1"))

                    el.DisperdeVerso = CStr(reader("DisperdeVerso"))
                    el.Codice = CType(reader("codice"), String)
                    el.GUID = CType(reader("guid"), String)
                    Me.Add(el)
                End While
                reader.Close()
            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Fastest load: only id, name, GUID and modification date for each row, sorted by
        ''' description.
        ''' </summary>
        Public Sub RetrieveFromDBFast(_nomeDb As String)
            On Error Resume Next
            Me.Clear()
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Dim sql As String
            sql = "SELECT IDFinestra as id,descrizioneS as descrizione,guid,datamodifica " &
                "FROM Finestre ORDER BY DescrizioneS"
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim el As New Finestra()
                    el.Id = CInt(reader("id"))
                    el.Nome = CType(reader("descrizione"), String)
                    el.GUID = CType(reader("guid"), String)
                    el.DataModifica = CDate(reader("datamodifica"))
                    Me.Add(el)
                End While
                reader.Close()
            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Same columns as RetrieveFromDBFast, with optional filters on modification date and on
        ''' the sync flag.
        ''' </summary>
        Public Sub RetrieveFromDBFastLite(_nomeDb As String, usaData As Boolean, dataModifica As Date, solosync As Boolean)
            On Error Resume Next
            Me.Clear()
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Dim sql As String
            sql = "SELECT IDFinestra as id,descrizioneS as descrizione,guid,datamodifica " &
                "FROM Finestre"

            ' The date is written as a literal using the MM/dd/yyyy HH:mm:ss pattern. The
            ' comparison is strictly greater, so rows stamped exactly at dataModifica are left
            ' out.
            If usaData Then sql &= String.Format(" WHERE (((Finestre.[datamodifica])>'{0}'))", dataModifica.ToString("MM/dd/yyyy HH:mm:ss"))
            ' The {0} placeholder is filled just below. With usaData True it becomes "... > 'date'
            ' AND sync<>0"; with usaData False it becomes " WHERE sync<>0". When solosync is
            ' False, the text has no placeholder and String.Format leaves it unchanged.
            If solosync Then sql &= " {0} sync<>0"
            If usaData Then
                sql = String.Format(sql, "AND")
            Else
                sql = String.Format(sql, "WHERE")
            End If
            sql &= " ORDER BY DescrizioneS"

            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim el As New Finestra()
                    el.Id = CInt(reader("id"))
                    el.Nome = CType(reader("descrizione"), String)
                    el.GUID = CType(reader("guid"), String)
                    el.DataModifica = CDate(reader("datamodifica"))
                    Me.Add(el)
                End While
                reader.Close()
            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Convenience overload that opens a read connection, delegates to the overload below, and
        ''' closes the connection afterwards.
        ''' </summary>
        Public Sub RetrieveFromDB(_nomeDb As String, _progettoCorrente As clProgetto, Optional ordina As E_ORDINA = E_ORDINA.id_asc, Optional TrovaTesto As String = "", Optional SoloPreferite As Boolean = False, Optional DoEve As Boolean = False)
            On Error Resume Next
            Me.Clear()
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            RetrieveFromDB(_nomeDb, connection, _progettoCorrente, ordina, TrovaTesto, SoloPreferite, DoEve)
            connection.Close()
        End Sub
        ''' <summary>
        ''' Full load: it selects only rows with Visibile=1, optionally filtered and ordered, and
        ''' rebuilds every item through RecuperaDatiFinestra. This overload leaves the connection
        ''' open, so the caller keeps ownership of it.
        ''' </summary>
        Public Sub RetrieveFromDB(_nomeDb As String, connection As SqlCeConnection, _progettoCorrente As clProgetto, Optional ordina As E_ORDINA = E_ORDINA.id_asc, Optional TrovaTesto As String = "", Optional SoloPreferite As Boolean = False, Optional DoEve As Boolean = False)
            On Error Resume Next
            Me.Clear()

            ' An empty Ordinamento means no ORDER BY is added, and the row order is then whatever
            ' the engine returns.
            Dim Ordinamento As String = String.Empty
            Select Case ordina
                Case E_ORDINA.Trasmittanza_asc
                    Ordinamento = "ttot ASC"
                Case E_ORDINA.spessore_asc
                    Ordinamento = "ag1 DESC"
                Case E_ORDINA.Descrizione_desc
                    Ordinamento = "descriziones DESC"
                Case E_ORDINA.id_desc
                    Ordinamento = "idFinestra DESC"
                Case E_ORDINA.Trasmittanza_desc
                    Ordinamento = "ttot DESC"
                Case E_ORDINA.spessore_desc
                    Ordinamento = "ag1 ASC"
                Case E_ORDINA.Descrizione_asc
                    Ordinamento = "descriziones ASC"
                Case E_ORDINA.id_asc
                    Ordinamento = "idFinestra ASC"
                Case E_ORDINA.codice_asc
                    Ordinamento = "codice ASC"
                Case E_ORDINA.codice_desc
                    Ordinamento = "codice DESC"
                Case E_ORDINA.data_asc
                    Ordinamento = "datamodifica ASC"
                Case E_ORDINA.data_desc
                    Ordinamento = "datamodifica DESC"
                ' naturale sorts by three columns in turn: Preferita, then description, then
                ' DoveDisperdo.
                Case E_ORDINA.naturale
                    Ordinamento = "Preferita,DescrizioneS,DoveDisperdo"
            End Select

            ' The trailing space separates the next clause. For example, TrovaTesto "abc",
            ' SoloPreferite True and Descrizione_asc give "... Visibile=1 AND descriziones LIKE
            ' @trova AND Preferita=1 ORDER BY descriziones ASC".
            Dim sql As String = "SELECT * FROM Finestre WHERE Visibile=1 "
            If TrovaTesto <> "" Then sql &= "AND descriziones LIKE @trova"
            If SoloPreferite Then sql &= " AND Preferita=1"
            If Not String.IsNullOrEmpty(Ordinamento) Then sql &= " ORDER BY " & Ordinamento
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                ' The percent signs on both sides make LIKE match the text anywhere in the
                ' description. For example, "abc" becomes "%abc%".
                If TrovaTesto <> "" Then cmd.Parameters.AddWithValue("@trova", "%" & TrovaTesto & "%")

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    ' Each Finestra receives the database name, the project and the folder. It
                    ' then reads its own fields from the current reader row, using the same
                    ' connection for any further reads while the reader is still open.
                    Dim el As New Finestra(_nomeDb, _progettoCorrente, Me.foldertemp)
                    el.RecuperaDatiFinestra(connection, reader)
                    Me.Add(el)
                    el = Nothing
                End While
                reader.Close()
            End Using

        End Sub
        ''' <summary>
        ''' With no connection passed, it opens a write connection and closes it at the end. It
        ''' returns False only when the connection is missing, closed or broken. Errors raised while
        ''' writing single items are skipped, and the result is still True.
        ''' </summary>
        Public Function WriteOnDB(connection As SqlCeConnection, nomeDB As String) As Boolean
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
                destroy = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return False
            For Each el In Me
                ' Every item is written through the shared connection, with the three flags passed
                ' as False.
                el.writeOnDB(nomeDB, False, False, False, connection)
            Next
            If destroy Then connection.Close()
            Return True
        End Function
        ''' <summary>
        ''' Updates four check-related columns for every item in the list, one UPDATE per item. The
        ''' first exception stops the loop for the remaining items and is logged. Finally closes the
        ''' connection only if this method opened it.
        ''' </summary>
        Public Sub WriteOnDB_OpzioniVerifiche(nomeDB As String, Optional cnn As SqlCeConnection = Nothing)
            Dim destroy As Boolean = cnn Is Nothing
            Try
                If cnn Is Nothing Then cnn = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
                Dim sql As String = "UPDATE Finestre SET OggettoIntervento={1}, sitrasm={2}, sitrasmVetro={3}, Uprima={4} WHERE IdFinestra = {0}"
                For Each el In Me
                    Using cmd As SqlCeCommand = cnn.CreateCommand
                        ' Booleans become the literals 1 and 0. Str always uses a period as the
                        ' decimal separator, so UPrima stays valid SQL under any regional setting;
                        ' for example, 1.5 gives " 1.5".
                        cmd.CommandText = String.Format(sql, CInt(el.Id),
                                                        IIf(el.StrutturaOggettoIntervento, "1", "0"),
                                                        IIf(el.siTrasm, "1", "0"),
                                                        IIf(el.siTrasmVetro, "1", "0"),
                                                        Str(el.UPrima))
                        cmd.ExecuteNonQuery()
                    End Using
                Next

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If destroy Then
                    cnn.Close()
                    cnn = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' A negative id deletes every row from both tables. Any other id deletes that row and its
        ''' association rows. The result is True only when no error was raised after Err.Clear,
        ''' because the statements run under On Error Resume Next.
        ''' </summary>
        Public Shared Function Elimina(pathDBSuCuiLavorare As String, id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim Destroy As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
                Destroy = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return False

            Err.Clear()
            ' The two placeholders are either both empty or hold the column and the id. For
            ' example, id 7 gives "DELETE FROM Finestre WHERE IdFinestra=7", and id -1 gives
            ' "DELETE FROM Finestre".
            Dim sql As String = "DELETE FROM Finestre{0}{1}"
            Dim sqlAss As String = "DELETE FROM Finestre_Associazioni{0}{1}"
            If id < 0 Then
                sql = String.Format(sql, "", "")
            Else
                sql = String.Format(sql, " WHERE IdFinestra=", id.ToString)
            End If

            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()

                If id < 0 Then
                    sqlAss = String.Format(sqlAss, "", "")
                Else
                    sqlAss = String.Format(sqlAss, " WHERE IdFinestra=", id.ToString)
                End If
                ' Association rows are deleted after the Finestre rows, on the same command and
                ' with the same id filter.
                command.CommandText = sqlAss
                command.ExecuteNonQuery()
            End Using

            Dim desc As String = Err.Description
            If Destroy Then connection.Close()
            Return desc = ""
        End Function
        ''' <summary>
        ''' Returns the largest H for Posizione 1 as Item1, and the largest H for any other position
        ''' as Item2, ignoring rows of type 4. For example, rows (0.3, 1), (0.2, 1) and (0.25, 0)
        ''' give (0.3, 0.25); with no rows the result is (0, 0).
        ''' </summary>
        Public Shared Function GetHCassonettoSottoFinestra(pathDBSuCuiLavorare As String) As Tuple(Of Double, Double)
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Dim sql As String = "SELECT H,Posizione FROM Finestre_Associazioni WHERE H>0 AND TipoStruttura<>4" ' ESCLUDO I PONTI TERMICI

            Dim maxcass As Double = 0
            Dim maxpar As Double = 0
            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = sql
                Dim reader As SqlCeDataReader = command.ExecuteReader
                While reader.Read
                    ' Any Posizione other than 1, such as 0, counts toward Item2.
                    If reader(1) = 1 Then
                        maxcass = Math.Max(maxcass, CDbl(reader(0)))
                    Else
                        maxpar = Math.Max(maxpar, CDbl(reader(0)))
                    End If
                End While
                reader.Close()
            End Using
            connection.Close()
            Return New Tuple(Of Double, Double)(maxcass, maxpar)
        End Function
        ''' <summary>
        ''' Moves every association that points to structure idPrima of type TipoPrima so that it
        ''' points to idDopo of type TipoDopo, across all Finestra rows. The format indices are not
        ''' in argument order: {0}=idDopo, {1}=idPrima, {2}=TipoPrima, {3}=TipoDopo.
        ''' </summary>
        Public Shared Sub AggiornaAssociazione(pathDBSuCuiLavorare As String, connection As SqlCeConnection, idPrima As Integer, idDopo As Integer, TipoPrima As Integer, TipoDopo As Integer)
            On Error Resume Next
            Dim daChiudere As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
                daChiudere = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Exit Sub

            Dim sql As String = "UPDATE Finestre_Associazioni SET IDStruttura={0},tipostruttura={3} WHERE IDStruttura={1} AND tipostruttura={2}"
            ' For example, idPrima 5, TipoPrima 1, idDopo 9 and TipoDopo 5 give "SET
            ' IDStruttura=9,tipostruttura=5 WHERE IDStruttura=5 AND tipostruttura=1".
            sql = String.Format(sql, idDopo.ToString, idPrima.ToString, TipoPrima.ToString, TipoDopo.ToString)

            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()
            End Using

            If daChiudere Then connection.Close()
        End Sub
        ''' <summary>
        ''' Re-points one association row, chosen by its own id, to another structure, and leaves
        ''' its type unchanged.
        ''' </summary>
        Public Shared Sub AggiornaAssociazione(pathDBSuCuiLavorare As String, connection As SqlCeConnection, idRecord As Integer, idStruttura As Integer)
            On Error Resume Next
            Dim daChiudere As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
                daChiudere = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Exit Sub

            Dim sql As String = "UPDATE Finestre_Associazioni SET IDStruttura={0} WHERE id={1}"
            sql = String.Format(sql, idStruttura.ToString, idRecord.ToString)

            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()
            End Using

            If daChiudere Then connection.Close()
        End Sub
        Public Shared Sub AggiornaNidiata(pathDBSuCuiLavorare As String, guidNidiata As String, listaid As List(Of Integer))
            On Error Resume Next

            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
            Dim sql As String = "UPDATE Finestre SET GUID_Nidiata=@guid WHERE idfinestra={0}"
            Using command As SqlCeCommand = connection.CreateCommand
                Dim sqlTOT As String
                command.Parameters.AddWithValue("@guid", guidNidiata & "")
                For i = 0 To listaid.Count - 1
                    sqlTOT = String.Format(sql, listaid(i).ToString)
                    command.CommandText = sqlTOT
                    command.ExecuteNonQuery()
                Next
            End Using

            connection.Close()
        End Sub
        ''' <summary>
        ''' Writes the same percorso text to the listed rows of one of several tables. The table
        ''' name is matched to its key column without regard to case, but it is inserted into the
        ''' SQL as given.
        ''' </summary>
        Public Shared Sub SetTags(nomedb As String, tabella As String, tags As String, ids As List(Of Integer))
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Dim cmd As SqlCeCommand = connection.CreateCommand
            Dim nomeID As String
            Select Case tabella.ToLower
                Case "struttura"
                    nomeID = "idstruttura"
                Case "finestre"
                    nomeID = "idfinestra"
                Case "pontitermici"
                    nomeID = "id"
                Case "pavimenti"
                    nomeID = "idpavimento"
                Case "precalcolate"
                    nomeID = "id"
                ' For any other table name, nomeID stays Nothing and the WHERE clause has no
                ' column before the equals sign. Each update then fails, and On Error Resume Next
                ' skips it.
                Case Else

            End Select
            For Each id In ids
                cmd.CommandText = String.Format("UPDATE {0} SET percorso=@tags WHERE {1}={2}", tabella, nomeID, id.ToString)
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@tags", tags & "")
                cmd.ExecuteNonQuery()
            Next
            connection.Close()
        End Sub
        ''' <summary>
        ''' Gives each row whose idfinestra repeats an earlier row's id a fresh id above the current
        ''' maximum, and locates that row by its GUID. For example, ids 3, 5, 5 with maximum 5 leave
        ''' the first 5 in place and set the second row to 6.
        ''' </summary>
        Public Shared Sub EliminaDoppioni(nomedb As String)
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idfinestra FROM Finestre ORDER BY idfinestra DESC"
                ' The DESC order makes the scalar the highest id. On an empty table, ExecuteScalar
                ' returns Nothing, CInt gives 0, and new ids start at 1.
                Dim nuovoId As Integer = CInt(cmd.ExecuteScalar)
                nuovoId += 1

                cmd.CommandText = "SELECT idfinestra,[GUID] FROM Finestre"
                Dim Reader As SqlCeDataReader = cmd.ExecuteReader
                Dim lista As New List(Of Integer)
                Dim cmdneg As New List(Of Tuple(Of Integer, String))
                While Reader.Read
                    If Not lista.Contains(CInt(Reader(0))) Then
                        lista.Add(CInt(Reader(0)))
                    Else
                        cmdneg.Add(New Tuple(Of Integer, String)(nuovoId, Reader(1).ToString))
                        nuovoId += 1
                    End If
                End While
                ' The reader is closed before the same command object is reused for the updates.
                Reader.Close()
                For Each riga In cmdneg
                    cmd.CommandText = "UPDATE Finestre SET idfinestra=@id WHERE [GUID]=@guid"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@id", riga.Item1)
                    cmd.Parameters.AddWithValue("@guid", riga.Item2)
                    cmd.ExecuteNonQuery()
                Next
            End Using

            connection.Close()
        End Sub
        ''' <summary>
        ''' If the name changed, it renames the glass in both NomeVetro and NomeVetro2. It then
        ''' recalculates U for every row that uses the new name in either column; the recalculation
        ''' runs even when the two names are equal. The caller owns cnn, which stays open.
        ''' </summary>
        Public Shared Sub AggiornaVetriERicalcola(nomeDB As String, cnn As SqlCeConnection, vecchioNome As String, nuovoNome As String, LavoroSuArchivioGenerale As Boolean)
            On Error Resume Next
            Dim cmd As SqlCeCommand = cnn.CreateCommand
            If vecchioNome <> nuovoNome Then
                Dim str As String = "UPDATE Finestre SET NomeVetro = @nuovo WHERE NomeVetro = @vecchio"
                cmd.CommandText = str
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@nuovo", nuovoNome & "")
                cmd.Parameters.AddWithValue("@vecchio", vecchioNome & "")
                cmd.ExecuteNonQuery()
                str = "UPDATE Finestre SET NomeVetro2 = @nuovo WHERE NomeVetro2 = @vecchio"
                cmd.CommandText = str
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@nuovo", nuovoNome & "")
                cmd.Parameters.AddWithValue("@vecchio", vecchioNome & "")
                cmd.ExecuteNonQuery()
            End If
            Dim sql As String = "SELECT * FROM Finestre WHERE NomeVetro = @nome1 OR  NomeVetro2 = @nome2"
            Dim dr As SqlCeDataReader
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@nome1", nuovoNome & "")
            cmd.Parameters.AddWithValue("@nome2", nuovoNome & "")
            dr = cmd.ExecuteReader
            While dr.Read
                ' Each recalculation runs on cnn while this reader is still open on the same
                ' connection.
                Finestra.RicalcolaUFinestra_modificatoVetro(nomeDB, CInt(dr("IDFinestra")), LavoroSuArchivioGenerale, cnn)
            End While
            dr.Close()
        End Sub
        ''' <summary>
        ''' Replaces the position-1 association of one Finestra, keeping type-4 rows. A negative
        ''' Item1 selects a Precalcolata with that absolute id (type 5), and a positive one selects
        ''' an Opaca (type 1). Item2 is the height h.
        ''' </summary>
        Public Shared Sub SetCassonetto(nomedb As String, idFinestra As Integer, Cassonetto As Tuple(Of Integer, Double))
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Dim sqlDelete As String = "DELETE FROM Finestre_associazioni WHERE idFinestra={0} AND TipoStruttura<>{1} AND posizione=1" 'cerco solo cassonetti
            Dim sql As String

            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format(sqlDelete, idFinestra.ToString, "4") ' 4 = ponti termici
                cmd.ExecuteNonQuery()
            End Using

            Dim L As Double
            Dim deltaH As Double
            Dim larghezza As Double
            ' Fills the perimeter, the half-height and the width, already scaled, from the saved
            ' geometry.
            GetFinestra(nomedb, connection, idFinestra, L, deltaH, larghezza)

            Dim tipostruttura As Integer
            Dim struttura As String
            Dim U As Double
            Dim id As Integer
            If Cassonetto.Item1 < 0 Then
                tipostruttura = 5
                Dim ponte As New Precalcolata
                ponte.RetrieveFromId(nomedb, Math.Abs(Cassonetto.Item1), connection)
                struttura = ponte.Nome
                U = ponte.U
                id = ponte.Id
            Else
                tipostruttura = 1
                Dim strutturaOpaca As New Opaca
                strutturaOpaca.RetrieveFromId(nomedb, Math.Abs(Cassonetto.Item1), False, connection)
                struttura = strutturaOpaca.Nome
                U = strutturaOpaca.U
                id = strutturaOpaca.Id
            End If
            ' The row is inserted only when the loaded element's Id equals the requested id,
            ' meaning the lookup found it.
            If id = Math.Abs(Cassonetto.Item1) Then
                sql = "INSERT INTO Finestre_associazioni (idfinestra,L,idstruttura,posizione,deltah,deltahbar,h,tipostruttura) VALUES "
                ' Placeholder {3}, the type, is written last. For example, Altezza 140, Larghezza
                ' 120 and Item2 0.3 give deltaH 0.7, so deltahbar is 0.85, h is 0.3 and L is 1.2.
                sql &= String.Format("({0},{1},{2},1,0,{4},{5},{3})",
                                     idFinestra.ToString,
                                     Str(larghezza),
                                     id.ToString,
                                     tipostruttura.ToString,
                                     Str(deltaH + Cassonetto.Item2 / 2),
                                     Str(Cassonetto.Item2))
                Using cmd As SqlCeCommand = connection.CreateCommand
                    cmd.CommandText = sql
                    cmd.ExecuteNonQuery()
                End Using
            End If
            connection.Close()
        End Sub
        ''' <summary>
        ''' Same flow as SetCassonetto, but for position 0. Here deltahbar is written with a minus
        ''' sign in front of the value.
        ''' </summary>
        Public Shared Sub SetParete(nomedb As String, idFinestra As Integer, Parete As Tuple(Of Integer, Double))
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Dim sqlDelete As String = "DELETE FROM Finestre_associazioni WHERE idFinestra={0} AND TipoStruttura<>{1} AND posizione=0"
            Dim sql As String

            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format(sqlDelete, idFinestra.ToString, "4") ' 4 = ponti termici
                cmd.ExecuteNonQuery()
            End Using

            Dim L As Double
            Dim deltaH As Double
            Dim larghezza As Double
            GetFinestra(nomedb, connection, idFinestra, L, deltaH, larghezza)

            Dim tipostruttura As Integer
            Dim struttura As String
            Dim U As Double
            Dim id As Integer
            If Parete.Item1 < 0 Then
                tipostruttura = 5
                Dim ponte As New Precalcolata
                ponte.RetrieveFromId(nomedb, Math.Abs(Parete.Item1), connection)
                struttura = ponte.Nome
                U = ponte.U
                id = ponte.Id
            Else
                tipostruttura = 1
                Dim strutturaOpaca As New Opaca
                strutturaOpaca.RetrieveFromId(nomedb, Math.Abs(Parete.Item1), False, connection)
                struttura = strutturaOpaca.Nome
                U = strutturaOpaca.U
                id = strutturaOpaca.Id
            End If
            If id = Math.Abs(Parete.Item1) Then
                sql = "INSERT INTO Finestre_associazioni (idfinestra,L,idstruttura,posizione,deltah,deltahbar,h,tipostruttura) VALUES "
                ' Str puts a leading space before non-negative numbers, so "-{4}" becomes a minus
                ' sign, a space and the value, which SQL still reads as a negative number.
                sql &= String.Format("({0},{1},{2},0,0,-{4},{5},{3})",
                                     idFinestra.ToString,
                                     Str(larghezza),
                                     id.ToString,
                                     tipostruttura.ToString,
                                     Str(deltaH + Parete.Item2 / 2),
                                     Str(Parete.Item2))
                Using cmd As SqlCeCommand = connection.CreateCommand
                    cmd.CommandText = sql
                    cmd.ExecuteNonQuery()
                End Using
            End If

            connection.Close()
        End Sub
        ''' <summary>
        ''' Inserts one type-4 association per listed id, all at position 1. The Finestra perimeter
        ''' is split equally among them. When CancellaTutto is True, the existing type-4 rows are
        ''' deleted first.
        ''' </summary>
        Public Shared Sub SetPonti(nomeDB As String, idFinestra As Integer, pontiTermici As List(Of Integer), CancellaTutto As Boolean)
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim sql As String
            If CancellaTutto Then
                sql = "DELETE FROM Finestre_associazioni WHERE idFinestra={0} AND TipoStruttura={1}"
                Using command As SqlCeCommand = connection.CreateCommand
                    command.CommandText = String.Format(sql, idFinestra.ToString, "4")
                    command.ExecuteNonQuery()
                End Using
            End If


            Dim L As Double
            Dim deltaH As Double = 0.0
            Dim larghezza As Double = 0.0
            GetFinestra(nomeDB, connection, idFinestra, L, deltaH, larghezza)

            sql = "INSERT INTO Finestre_associazioni (idfinestra,L,idstruttura,posizione,deltah,deltahbar,h,tipostruttura) VALUES "

            Dim sqltot As String

            ' For example, a perimeter of 480 gives L 4.8, and with three ids each row gets 1.6.
            ' With an empty list, the Double division yields Infinity or NaN without an error, and
            ' the loop then inserts nothing.
            L /= pontiTermici.Count
            Using command As SqlCeCommand = connection.CreateCommand
                For Each ponte In pontiTermici
                    sqltot = sql
                    ' Math.Abs is applied to each id before insertion, so a negative id in the
                    ' list is inserted as its absolute value.
                    sqltot &= String.Format("({0},{1},{2},1,0,0,0,4)", idFinestra.ToString, Str(L), Math.Abs(ponte).ToString)
                    command.CommandText = sqltot
                    command.ExecuteNonQuery()
                Next
            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Loads one Finestra, recomputes its geometry, and returns the scaled values through its
        ''' ByRef outputs. For example, Perimetro 480, Altezza 140 and Larghezza 100 give 4.8, 0.7
        ''' and 1.0. The height is divided by 200, so deltah is half of the scaled height.
        ''' </summary>
        Private Shared Sub GetFinestra(nomedb As String, connection As SqlCeConnection, idFinestra As Integer, ByRef ltemp As Double, ByRef deltah As Double, ByRef larghezza As Double)
            On Error Resume Next
            Dim f As New Finestra()
            f.RetrieveFromId(nomedb, idFinestra, connection)
            f.Calcola_Geometria(True)
            ltemp = f.primoGeometria.PerimetroEsterno / 100 'serve ml
            deltah = f.primoGeometria.Altezza / 200
            larghezza = f.primoGeometria.Larghezza / 100
            f = Nothing
        End Sub

        ''' <summary>
        ''' Returns the highest idfinestra, reading a single row with DESC order. It returns 0 when
        ''' the table is empty or the connection cannot be used.
        ''' </summary>
        Public Shared Function LastID(nomeDB As String, Optional connection As SqlCeConnection = Nothing) As Integer
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return 0
            Dim ultimoId As Integer
            Using cmd As SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = "SELECT idfinestra as Id FROM Finestre ORDER BY idfinestra DESC"
                Dim r As SqlCeDataReader = cmd.ExecuteReader(Data.CommandBehavior.SingleRow)
                If r.Read Then ultimoId = CInt(r(0))
                r.Close()
            End Using
            If destroy Then connection.Close()
            Return ultimoId
        End Function

        ''' <summary>
        ''' SetColore, SetCodice and SetNome all delegate to clCollezioneGenerica, tagged as
        ''' E_TIPO.FINESTRA.
        ''' </summary>
        Public Shared Sub SetColore(nomeDB As String, id As Integer, colore As Integer)
            clCollezioneGenerica.SetColore(nomeDB, id, colore, clCollezioneGenerica.E_TIPO.FINESTRA)
        End Sub
        Public Shared Sub SetCodice(nomeDB As String, id As Integer, codice As String)
            clCollezioneGenerica.SetCodice(nomeDB, id, codice, clCollezioneGenerica.E_TIPO.FINESTRA)
        End Sub
        Public Shared Sub SetNome(nomeDB As String, id As Integer, nome As String)
            clCollezioneGenerica.SetNome(nomeDB, id, nome, clCollezioneGenerica.E_TIPO.FINESTRA)
        End Sub


        ''' <summary>
        ''' Shortcut that sets OggettoIntervento to 1 on every row.
        ''' </summary>
        Public Shared Sub SettaOggettoIntervento(nomedb As String)
            SettaOggettoIntervento(nomedb, True, Nothing)
        End Sub
        ''' <summary>
        ''' With ids Nothing or empty, every row is updated. One id uses "=", and more than one uses
        ''' IN. For example, ids {4, 9} with verifica True give "... SET OggettoIntervento=1 WHERE
        ''' idfinestra IN (4,9)".
        ''' </summary>
        Public Shared Sub SettaOggettoIntervento(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)
            Dim cnn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Try
                    Dim sql As String = "UPDATE Finestre SET OggettoIntervento={0}"
                    sql = String.Format(sql, IIf(verifica, "1", "0"))
                    If Not ids Is Nothing AndAlso ids.Count > 0 Then
                        If ids.Count = 1 Then
                            sql &= String.Format(" WHERE idfinestra = {0}", ids(0))
                        Else
                            sql &= String.Format(" WHERE idfinestra IN ({0})", String.Join(",", ids))
                        End If
                    End If

                    Using cmd As SqlCeCommand = cnn.CreateCommand
                        cmd.CommandText = sql

                        cmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' The inner Try only logs an error. The outer Finally still closes the
                    ' connection that this method always opens.
                    LogWriter.Log.WriteException(ex)
                End Try

            Finally
                cnn.Close()
            End Try

        End Sub
        ''' <summary>
        ''' The single {0} placeholder fills sitrasm, sitrasmVetro and siDisCAM, plus
        ''' OggettoIntervento when ancheHprimoT is True, all with the same 1 or 0. The ids filter
        ''' works as in SettaOggettoIntervento.
        ''' </summary>
        Public Shared Sub SettaVerifiche(nomedb As String, verifica As Boolean, ancheHprimoT As Boolean, Optional ids As List(Of Integer) = Nothing)
            Dim cnn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Try
                    Dim sql As String = "UPDATE Finestre SET sitrasm={0},sitrasmVetro={0},siDisCAM={0}"
                    If ancheHprimoT Then sql &= ",OggettoIntervento={0}"
                    sql = String.Format(sql, IIf(verifica, "1", "0"))
                    If Not ids Is Nothing AndAlso ids.Count > 0 Then
                        If ids.Count = 1 Then
                            sql &= String.Format(" WHERE idfinestra = {0}", ids(0))
                        Else
                            sql &= String.Format(" WHERE idfinestra IN ({0})", String.Join(",", ids))
                        End If
                    End If
                    Using cmd As SqlCeCommand = cnn.CreateCommand
                        cmd.CommandText = sql
                        cmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                End Try

            Finally
                cnn.Close()
            End Try

        End Sub
        ''' <summary>
        ''' Same pattern as SettaVerifiche, limited to the sitrasmVetro column.
        ''' </summary>
        Public Shared Sub SettaVerificaGgl(nomedb As String, verifica As Boolean, Optional ids As List(Of Integer) = Nothing)
            Dim cnn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
            Try
                Try
                    Dim sql As String = "UPDATE Finestre SET sitrasmVetro={0}"
                    sql = String.Format(sql, IIf(verifica, "1", "0"))
                    If Not ids Is Nothing AndAlso ids.Count > 0 Then
                        If ids.Count = 1 Then
                            sql &= String.Format(" WHERE idfinestra = {0}", ids(0))
                        Else
                            sql &= String.Format(" WHERE idfinestra IN ({0})", String.Join(",", ids))
                        End If
                    End If

                    Using cmd As SqlCeCommand = cnn.CreateCommand
                        cmd.CommandText = sql

                        cmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                End Try

            Finally
                cnn.Close()
            End Try
        End Sub
        ''' <summary>
        ''' Writes the cost values for one row. The category is stored as its integer value and the
        ''' amounts through Str, which uses a period as the decimal separator. The connection is
        ''' closed only if this method opened it.
        ''' </summary>
        Public Shared Sub SettaCategoriaMiTE(nomeDB As String, id As Integer, costo As Certificazione.clCostoIntervento, schermature As Single, Optional cnn As SqlCeConnection = Nothing)
            Dim destroy As Boolean = cnn Is Nothing
            Try
                If cnn Is Nothing Then cnn = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
                Dim sql As String = "UPDATE Finestre SET CatMiTE={1}, CostoMiTE={2}, CostoNonMiTE={3}, IVA={4}, CostoSchermaturaMiTE={5} WHERE idfinestra = {0}"
                sql = String.Format(sql, id, CInt(costo.CategoriaMiTE), Str(costo.CostoMiTE), Str(costo.CostoNonMiTE), Str(costo.IVA), Str(schermature))
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = sql
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If destroy Then
                    cnn.Close()
                    cnn = Nothing
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Returns True only when at least one glass name is set and every set name exists as a
        ''' Struttura description. The second glass counts only when Doppio is True. If the first
        ''' glass is named but missing, the second is never checked.
        ''' </summary>
        Public Shared Function EsisteVetro(idFinestra As Integer, pathDBSuCuiLavorare As String) As Boolean
            On Error Resume Next
            Dim esiste As Boolean = False
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = "SELECT * FROM Finestre WHERE idFinestra=" & idFinestra.ToString
                Dim reader As SqlCeDataReader = command.ExecuteReader
                Dim ok As Boolean
                If reader.Read Then
                    If Not reader("nomeVetro") Is DBNull.Value AndAlso reader("nomeVetro") <> "" Then
                        command.CommandText = "SELECT COUNT(*) as num FROM Struttura WHERE descrizione=@nomeVetro"
                        command.Parameters.AddWithValue("@nomeVetro", reader("nomeVetro"))
                        Dim c As Integer = CInt(command.ExecuteScalar)
                        esiste = c > 0
                        ok = True
                    End If
                    ' The second lookup is skipped only when the first lookup ran and found
                    ' nothing. When it does run, its result replaces the result of the first
                    ' check.
                    If Not (ok And Not esiste) Then
                        If Not reader("nomeVetro2") Is DBNull.Value AndAlso reader("nomeVetro2") <> "" AndAlso reader("Doppio") = True Then
                            command.Parameters.Clear()
                            command.CommandText = "SELECT COUNT(*) FROM Struttura WHERE descrizione=@nomeVetro"
                            command.Parameters.AddWithValue("@nomeVetro", reader("nomeVetro2"))
                            Dim c2 As Integer = CInt(command.ExecuteScalar)
                            esiste = c2 > 0
                            ok = True
                        End If
                    End If
                    reader.Close()
                End If
            End Using
            connection.Close()
            Return esiste
        End Function
        ''' <summary>
        ''' True as soon as one row names the glass in either glass column.
        ''' </summary>
        Public Shared Function EsisteFinestraCheUsaVetro(nomevetro As String, pathDBSuCuiLavorare As String) As Boolean
            On Error Resume Next
            Dim esiste As Boolean = False
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = "SELECT * FROM Finestre WHERE NomeVetro=@vetro1 OR NomeVetro2=@vetro2"
                command.Parameters.AddWithValue("@vetro1", nomevetro & "")
                command.Parameters.AddWithValue("@vetro2", nomevetro & "")
                Dim reader As SqlCeDataReader = command.ExecuteReader
                If reader.Read Then
                    esiste = True
                End If
                reader.Close()
            End Using
            connection.Close()
            Return esiste
        End Function
        ''' <summary>
        ''' Builds each matching row with no project and an empty folder, keyed by Id.
        ''' Dictionary.Add throws on a repeated Id, and that row is skipped, so the first row with
        ''' that Id wins.
        ''' </summary>
        Public Shared Function ElencoFinestreCheUsaVetro(nomevetro As String, pathDBSuCuiLavorare As String) As Dictionary(Of Integer, Finestra)
            On Error Resume Next
            Dim Finestre As New Dictionary(Of Integer, Finestra)

            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = "SELECT * FROM Finestre WHERE NomeVetro=@vetro1 OR NomeVetro2=@vetro2"
                command.Parameters.AddWithValue("@vetro1", nomevetro & "")
                command.Parameters.AddWithValue("@vetro2", nomevetro & "")
                Dim reader As SqlCeDataReader = command.ExecuteReader
                While reader.Read
                    Dim fin As New Finestra(pathDBSuCuiLavorare, Nothing, "")
                    fin.RecuperaDatiFinestra(connection, reader)
                    Finestre.Add(fin.Id, fin)
                End While
                reader.Close()
            End Using

            connection.Close()
            Return Finestre
        End Function

        ''' <summary>
        ''' Loads every row with idFinestra greater than 0, in ascending id order, into a dictionary
        ''' keyed by Id. A repeated Id keeps the first row.
        ''' </summary>
        Public Shared Function ElencoElementi(pathDBSuCuiLavorare As String, skipIdZero As Boolean) As Dictionary(Of Integer, Finestra)
            On Error Resume Next
            Dim Finestre As New Dictionary(Of Integer, Finestra)

            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = "SELECT * FROM Finestre WHERE idFinestra>0 ORDER BY idFinestra"
                Dim reader As SqlCeDataReader = command.ExecuteReader
                While reader.Read
                    Dim fin As New Finestra(pathDBSuCuiLavorare, Nothing, "")
                    fin.RecuperaDatiFinestra(connection, reader)
                    Finestre.Add(fin.Id, fin)
                End While
                reader.Close()
            End Using

            connection.Close()
            Return Finestre
        End Function
        ''' <summary>
        ''' The [L] and [H] tokens are replaced by the sizes, formatted with N0. If the result
        ''' already exists (compared in lower case), it retries with the original text plus " (i)".
        ''' For example, "F [L]x[H]" with L 120 and H 140 becomes "F 120x140", and if that is taken,
        ''' "F 120x140 (1)".
        ''' </summary>
        Public Shared Function GetNomeUnivoco(nomeDB As String, nomeIniziale As String, L As Double, H As Double) As String
            On Error Resume Next
            Dim indice As Integer
            Dim nuovoNome As String = nomeIniziale
            Dim listaCodici As List(Of String) = Nothing
            Dim listaNomi As List(Of String) = GetListaNomi(nomeDB, True, Nothing, listaCodici)
            For indice = 1 To 200
                nuovoNome = nuovoNome.Replace("[L]", L.ToString("N0"))
                nuovoNome = nuovoNome.Replace("[H]", H.ToString("N0"))
                If listaNomi.Contains(nuovoNome.ToLower) Then
                    ' The retry starts again from nomeIniziale, so the tokens are replaced again
                    ' on the next pass. The returned name keeps its original case.
                    nuovoNome = nomeIniziale
                    nuovoNome &= " ("
                    nuovoNome &= indice.ToString
                    nuovoNome &= ")"
                Else
                    Exit For
                End If
            Next
            Return nuovoNome
        End Function
        ''' <summary>
        ''' Returns the names and, through listaCodici, the codes, in the same row order, so index i
        ''' in both lists refers to the same row. listaCodici is replaced only when the connection
        ''' is usable. ToLow converts both lists to lower case.
        ''' </summary>
        Public Shared Function GetListaNomi(nomeDB As String, Optional ToLow As Boolean = False, Optional connection As SqlCeConnection = Nothing, Optional ByRef listaCodici As List(Of String) = Nothing) As List(Of String)
            On Error Resume Next
            Dim listaNomi As New List(Of String)
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = Archivi.clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            If (connection Is Nothing OrElse connection.State = ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return listaNomi
            listaCodici = New List(Of String)
            Using cmd As SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = "SELECT codice,DescrizioneS FROM Finestre"
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    listaCodici.Add(r(0).ToString)
                    listaNomi.Add(r(1).ToString)
                End While
                r.Close()
            End Using
            If ToLow Then
                listaNomi = listaNomi.ConvertAll(Function(p As String) p.ToLower)
                listaCodici = listaCodici.ConvertAll(Function(p As String) p.ToLower)
            End If
            If destroy Then connection.Close()
            Return listaNomi
        End Function

        ''' <summary>
        ''' Writes an element received from outside. A Nothing element gives NuovoID 0 and False.
        ''' Otherwise it returns True even if the write raised an error, because errors are skipped.
        ''' </summary>
        Public Shared Function IniettaElemento(elemento As Finestra, nomedb As String, overWrite As Boolean, ByRef NuovoID As Integer, ByRef NomeElemento As String) As Boolean
            On Error Resume Next
            Dim giarileggiNome As Boolean

            If elemento Is Nothing Then
                NuovoID = 0
                Return False
            End If
            If Not overWrite Then
                Dim nome As String
                Dim i As Integer = 0
                Dim nameList As List(Of String) = GetListaNomi(nomedb)
' Each collision increases i and restarts the scan from the first name. For example, with "a" and
' "a (1)" present, "A" ends as "A (2)".
SKIP_SE_NOME_GIA_ESISTE:
                nome = elemento.Nome & IIf(i > 0, " (" & i.ToString & ")", "")
                nome = nome.ToLower
                If Not nameList Is Nothing Then
                    For ci As Integer = 0 To nameList.Count - 1
                        If nome = nameList(ci).ToLower Then
                            i += 1
                            ' After 300 collisions the rename is skipped: the name stays
                            ' unchanged, but the identity is still reset below.
                            If i > 300 Then
                                GoTo AZZERA_ID
                            Else
                                GoTo SKIP_SE_NOME_GIA_ESISTE
                            End If
                        End If
                    Next
                End If
                elemento.Nome = elemento.Nome & IIf(i > 0, " (" & i.ToString & ")", "")
AZZERA_ID:
                ' In non-overwrite mode the element becomes a new record, with Id 0, a fresh GUID
                ' and a code made from "SERR_" plus that GUID. In overwrite mode, Id, GUID and
                ' code are kept.
                elemento.Id = 0
                elemento.GUID = Guid.NewGuid.ToString
                elemento.Codice = "SERR_" & elemento.GUID
            Else
                giarileggiNome = True
            End If
            elemento.Cloud = True
            elemento.writeOnDB(nomedb, giarileggiNome, True, False, Nothing)

            NuovoID = elemento.Id
            NomeElemento = elemento.Nome
            Return True
        End Function
        ''' <summary>
        ''' Has no declared return type, so it returns an Object. It returns True after a write,
        ''' False for a Nothing element, and Nothing when it jumps to ESCI after more than 30 name
        ''' collisions without writing.
        ''' </summary>
        Public Shared Function IniettaElementoLocale(elemento As Finestra, nomedb As String, ByRef NuovoID As Integer, Optional connection As SqlCeConnection = Nothing)
            On Error Resume Next
            Dim idEsistente As Integer
            Dim destroy As Boolean

            If elemento Is Nothing Then
                NuovoID = 0
                Return False
            End If
            Dim CodiceCliente As String = Abilitazione.CodiceCliente
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomedb)
                destroy = True
            End If
            ' The name is passed through controlloStringaDaRegistrare before the existence check.
            ' The suffix search below compares against the lower-case name list.
            Dim newName As String = ControlliStringhe.controlloStringaDaRegistrare(elemento.Nome, False)

            If EsisteElemento(nomedb, newName, idEsistente, connection) Then
                Dim t As String
                Dim i As Integer = 0
                Dim nameList As List(Of String) = GetListaNomi(nomedb, True, connection)
SKIP_SE_NOME_GIA_ESISTE:
                t = newName & IIf(i > 0, " (" & i.ToString & ")", "")
                t = t.ToLower
                If Not nameList Is Nothing Then
                    For ci As Integer = 0 To nameList.Count - 1
                        If t = nameList(ci) Then
                            i += 1
                            If i > 30 Then
                                GoTo ESCI
                            Else
                                GoTo SKIP_SE_NOME_GIA_ESISTE
                            End If
                        End If
                    Next
                End If
                elemento.Nome = newName & IIf(i > 0, " (" & i.ToString & ")", "")
            End If

            ' Every local insert is stored unprotected and with Id 0 before writeOnDB runs.
            ' NuovoID then reads elemento.Id after the write.
            elemento.Protetto = False
            elemento.Id = 0
            elemento.writeOnDB(nomedb, False, False, False, connection)
            NuovoID = elemento.Id
            IniettaElementoLocale = True
ESCI:
            If destroy Then connection.Close()
        End Function
        ''' <summary>
        ''' Compares the description after the same cleaning by controlloStringaDaRegistrare. id is
        ''' set to 0 first and, on a match, to the first matching row's id.
        ''' </summary>
        Public Shared Function EsisteElemento(_nomeDb As String, descrizione As String, ByRef id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim esiste As Boolean = False
            id = 0
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(_nomeDb)
                destroy = True
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idfinestra FROM Finestre WHERE descriziones=@descrizione"
                cmd.Parameters.AddWithValue("@descrizione", ControlliStringhe.controlloStringaDaRegistrare(descrizione, False) & "")
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                If reader.Read Then
                    esiste = True
                    id = CInt(reader(0))
                End If
                reader.Close()
            End Using
            If destroy Then connection.Close()
            Return esiste
        End Function
        ''' <summary>
        ''' Distinct, non-empty percorso values. Rows where percorso is NULL are also left out,
        ''' because the comparison with '' does not hold for NULL.
        ''' </summary>
        Public Shared Function GetPercorsi(_nomeDb As String) As List(Of String)
            On Error Resume Next
            Dim Percorsi As New List(Of String)
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT distinct(percorso) FROM Finestre WHERE percorso<>''"
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Percorsi.Add(CStr(reader(0)))
                End While
                reader.Close()
            End Using
            connection.Close()
            Return Percorsi
        End Function

        ''' <summary>
        ''' A numeric argument is matched as an id written into the SQL, and any other text as a
        ''' parameterized description. The result is True when the first matching row has one or
        ''' more association rows.
        ''' </summary>
        Public Shared Function haStruttureAssociate(_nomeDb As String, descrizioneOid As String) As Boolean
            On Error Resume Next
            Dim c As Boolean = False
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idfinestra FROM Finestre WHERE "
                If IsNumeric(descrizioneOid) Then
                    cmd.CommandText &= "idfinestra =" & descrizioneOid
                Else
                    cmd.CommandText &= "descriziones =@descrizione"
                    cmd.Parameters.AddWithValue("@descrizione", descrizioneOid & "")
                End If

                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                If reader.Read Then
                    Dim tmpId As Integer = CInt(reader(0))
                    cmd.Parameters.Clear()
                    ' The count query runs on the same command while the first reader is still
                    ' open. Its parameters are cleared first because the new text has no
                    ' placeholder.
                    cmd.CommandText = "SELECT count(id) FROM Finestre_Associazioni WHERE idFinestra=" & tmpId.ToString
                    c = Not (cmd.ExecuteScalar = 0)
                End If
                reader.Close()
            End Using
            connection.Close()
            Return c
        End Function

        ''' <summary>
        ''' On a miss, Nome becomes "" and dataModifica keeps the value the caller passed in.
        ''' </summary>
        Public Shared Function EsisteGUID(_nomeDb As String, guid As String, ByRef Nome As String, ByRef dataModifica As Date) As Boolean
            On Error Resume Next
            Dim esitste As Boolean = False
            Nome = ""
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT descriziones,dataModifica FROM Finestre WHERE GUID=@guid"
                cmd.Parameters.AddWithValue("@guid", guid & "")
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                esitste = reader.Read
                If esitste Then
                    Nome = CStr(reader(0))
                    dataModifica = CDate(reader(1))
                End If
                reader.Close()
            End Using

            connection.Close()
            Return esitste
        End Function

        ''' <summary>
        ''' On a miss, Nome becomes "". On a hit, Nome holds that row's description.
        ''' </summary>
        Public Shared Function EsisteID(_nomeDb As String, id As Integer, ByRef Nome As String) As Boolean
            On Error Resume Next
            Dim esitste As Boolean = False
            Nome = ""
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT descriziones FROM Finestre WHERE idfinestra=" & id.ToString
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                esitste = reader.Read
                If esitste Then
                    Nome = CStr(reader(0))
                End If
                reader.Close()
            End Using
            connection.Close()
            Return esitste
        End Function


        ''' <summary>
        ''' Cleans the association table in three steps. The deletes run before the H reset, so the
        ''' reset only touches surviving rows. An id greater than 0 limits all three steps to that
        ''' Finestra; for example, 7 gives "WHERE IdFinestra=7 AND  (IDFinestra=0 OR
        ''' IDStruttura=0)".
        ''' </summary>
        Public Shared Sub Normalizza(nomeDB As String, Optional id As Integer = 0)
            On Error Resume Next
            Dim cnn As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim filtro As String = ""
            If id > 0 Then
                filtro = String.Format("IdFinestra={0} AND ", id.ToString)
            End If

            Dim sqlArray As New List(Of String)
            sqlArray.Add("DELETE FROM Finestre_Associazioni WHERE " & filtro & " (IDFinestra=0 OR IDStruttura=0)")
            ' Rows are removed when their target is missing from the table that matches their type
            ' (1 Struttura, 4 PontiTermici, 5 Precalcolate), or when their Finestra no longer
            ' exists. Other type values are checked only against Finestre.
            sqlArray.Add("DELETE FROM Finestre_Associazioni WHERE " & filtro & " ((TipoStruttura=1 AND IDStruttura NOT IN (SELECT idStruttura FROM Struttura )) OR (TipoStruttura=4 AND IDStruttura NOT IN (SELECT id FROM PontiTermici )) OR " &
                         "(TipoStruttura=5 AND IDStruttura NOT IN (SELECT id FROM Precalcolate )) OR (IDFinestra NOT IN (SELECT IDFinestra FROM Finestre)))")
            sqlArray.Add("UPDATE Finestre_Associazioni SET H=0 WHERE " & filtro & " TipoStruttura=4 AND H <> 0")

            Using cmd As SqlCeCommand = cnn.CreateCommand
                For Each riga In sqlArray
                    cmd.CommandText = riga
                    cmd.ExecuteNonQuery()
                Next
            End Using

            cnn.Close()
        End Sub
        ''' <summary>
        ''' The four lists run in parallel by index: listaH goes to uso_ore, listaP to
        ''' uso_perc_area, listaA to uso_h_apribile, and listaid selects the row. The loop count
        ''' comes from listaA, so the other lists need at least as many entries.
        ''' </summary>
        Public Shared Sub AggiornaUSO(nomeDB As String, listaid As List(Of Integer), listaA As List(Of Double), listaP As List(Of Double), listaH As List(Of Double))
            On Error Resume Next
            Dim connection As SqlCeConnection = Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim sql As String = ""
            Using cmd = connection.CreateCommand
                For i = 0 To listaA.Count - 1
                    sql = String.Format("UPDATE Finestre SET uso_ore={0},uso_perc_area={1},uso_h_apribile={2} WHERE IdFinestra={3}",
                                        Str(listaH(i)),
                                        Str(listaP(i)),
                                        Str(listaA(i)),
                                        listaid(i).ToString
                                        )
                    cmd.CommandText = sql

                    cmd.ExecuteNonQuery()

                Next
            End Using

            connection.Close()
        End Sub

        ''' <summary>
        ''' Expects a Serramenti element holding a run of Serramento elements. Each Finestra.ReadXml
        ''' has to move the reader past its own element, or the loop would not advance.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            Me.Clear()

            reader.ReadStartElement("Serramenti")
            While reader.Name = "Serramento"
                Dim el As New Finestra
                el.ReadXml(reader)
                Me.Add(el)
            End While
            ' After the Serramenti end tag is consumed, one more end tag is consumed if the reader
            ' is positioned on one.
            If reader.Name = "Serramenti" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

        End Sub

        ''' <summary>
        ''' Writes the wrapper element that ReadXml expects. Each item writes its own child element
        ''' inside it.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("Serramenti")
            For Each el In Me
                el.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' No schema is provided for this type.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class
End Namespace

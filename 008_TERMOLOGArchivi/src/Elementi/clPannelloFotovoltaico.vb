' Represents one photovoltaic panel model stored in a local SQL Server Compact archive, and moves
' it between database rows in the PannelliFotovoltaici table, XML through IXmlSerializable, and
' combo-box entries. readFromDB opens or reuses a connection and passes the current row to
' readDataFromRecord. writeOnDB builds an UPDATE or INSERT whose @_c1 to @_c38 placeholders are
' all bound by saveDataOnRecord. idDB and GUID are the shared identity state: idDB above zero
' selects an update by id, a matching GUID can select an update by GUID, and writeOnDB writes the
' resulting id back into idDB. Shared helpers query the same table for autocomplete lists, the
' power range and existence by brand and model, and each closes only a connection it opened
' itself.
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti

Namespace Elementi

    Public Class clPannelloFotovoltaico
        Implements Xml.Serialization.IXmlSerializable, ICloneable

        ''' <summary>
        ''' Joins brand and model with one space and does not trim, so an empty Marca gives a
        ''' leading space, for example " X200". ToString trims this same text.
        ''' </summary>
        Public ReadOnly Property TestoRicerca As String
            Get
                Return Marca & " " & Modello
            End Get
        End Property

        ''' <summary>
        ''' Stored in the sync column. In XML the sync attribute is written only when this is True,
        ''' and it is read as False when the attribute is absent.
        ''' </summary>
        Public Property Sync As Boolean
        Public Property Cloud As Boolean

        Public Property Autore As String

        Public Property Codice As String
        Public Property Protetto As Boolean
        Public Property Capitolato As String
        Public Property Percorso As String

        Public Property Visibile As Boolean

        Public Property Bloccato As Boolean

        Public Property Programma As String
        Public Property RicavatoDa As String

        ''' <summary>
        ''' The constructor sets this to a fresh Guid. writeOnDB with CercaConGUID matches rows on
        ''' this value, and Clone copies it, so a clone and its source address the same row by GUID.
        ''' </summary>
        Public Property GUID As String

        Public Property Immagine As String

        ''' <summary>
        ''' Potenza nominale
        ''' </summary>
        Public Property kpv As Single

        ''' <summary>
        ''' Power per unit of absorbing area: kpv 300 with SupAssorbente 1.6 gives 187.5. A zero or
        ''' negative area returns kpv itself instead of dividing, so a zero area never produces an
        ''' infinite result.
        ''' </summary>
        Public ReadOnly Property KpvMq As Single
            Get
                If SupAssorbente <= 0 Then Return kpv

                Return (kpv / SupAssorbente)
            End Get
        End Property

        Public Property Certificazione As String
        Public Property Altezza As Single
        Public Property Base As Single
        Public Property Peso As Single
        ''' <summary>
        ''' On read, this is filled from both the dataultimamodifica and DataModifica columns, and
        ''' the latter wins when it is not NULL. On save it is written to both columns, either as
        ''' this value or as Now, depending on NonAggiornareData in writeOnDB.
        ''' </summary>
        Public Property DataModifica As DateTime
        Public Property InclMax As Single
        Public Property InclMin As Single
        Public Property GradoAssorbimento As Single
        Public Property SupAssorbente As Single
        Public Property SupEsterna As Single
        Public Property SupApertura As Single
        Public Property K1 As Single
        Public Property NOCT As Single
        Public Property GradoRendimento As Single
        Public Property Marca As String
        Public Property Modello As String
        Public Property Tipo As Integer
        Public Property Costo As Single

        Public Property Sitoweb As String
        Public Property Note As String
        Public Property Depliant As String
        Public Property Preferito As Boolean
        ''' <summary>
        ''' Row id in PannelliFotovoltaici, where 0 means not yet stored. readFromDB clears it
        ''' before reading, so a missing row leaves it at 0. writeOnDB sets it to the id it saved
        ''' and chooses UPDATE by id when it is above 0.
        ''' </summary>
        Public Property idDB As Long

        ''' <summary>
        ''' Same text as ToString (trimmed brand and model). aggiungiPannelloLocale uses it for the
        ''' combo label.
        ''' </summary>
        Public ReadOnly Property Nome As String
            Get
                Return ToString()
            End Get
        End Property

        ''' <summary>
        ''' Collects the distinct, non-NULL Modello values of the given table, sorted, for textbox
        ''' autocompletion. tabella is formatted into the SQL text as is, so it must name a table
        ''' that has a Modello column. With no connection passed, one is taken from clHelperDBSqlCE
        ''' and closed at the end; a passed connection is left open. A missing, closed or broken
        ''' connection gives an empty collection. A query error is logged, and the values collected
        ''' up to that point are returned.
        ''' </summary>
        Public Shared Function RiempiAutoComplete(connection As SqlCeConnection, tabella As String) As System.Windows.Forms.AutoCompleteStringCollection

            Dim listaAutoComplete As New System.Windows.Forms.AutoCompleteStringCollection

            Dim createconne As Boolean
            If IsNothing(connection) Then
                connection = clHelperDBSqlCE.getConnection
                createconne = True
            End If

            ' The helper may return Nothing, or a connection that is not open; in both cases
            ' nothing is queried and nothing is closed.
            If connection Is Nothing Then Return listaAutoComplete
            If connection.State = ConnectionState.Closed Or connection.State = ConnectionState.Broken Then Return listaAutoComplete


            Using cmd As SqlCeCommand = connection.CreateCommand

                Try

                    cmd.CommandText = String.Format("SELECT DISTINCT Modello FROM {0} ORDER BY Modello", tabella)

                    Using tabellaizata As SqlCeDataReader = cmd.ExecuteReader()


                        Do While tabellaizata.Read
                            ' The value is checked against DBNull before calling GetString,
                            ' because GetString throws on a NULL value.
                            If Not tabellaizata.GetValue(0) Is System.DBNull.Value Then listaAutoComplete.Add(tabellaizata.GetString(0))
                        Loop
                    End Using

                Catch ex As System.Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    ' Only a connection opened in this method is closed; a caller's connection
                    ' keeps its state.
                    If createconne Then connection.Close()
                End Try

            End Using
            RiempiAutoComplete = listaAutoComplete
        End Function

        ''' <summary>
        ''' Reads the largest and smallest PotenzaNominale in PannelliFotovoltaici into massimo and
        ''' minimo. The returned collection is always empty, so results come only through the ByRef
        ''' arguments. If no connection is usable, the arguments are left untouched. On an empty
        ''' table MAX and MIN return NULL, and converting DBNull to Double throws. That exception is
        ''' logged, and massimo and minimo keep their previous values.
        ''' </summary>
        Public Shared Function GetMinMax(connection As SqlCeConnection, ByRef massimo As Double, ByRef minimo As Double) As System.Windows.Forms.AutoCompleteStringCollection

            Dim listaAutoComplete As New System.Windows.Forms.AutoCompleteStringCollection

            Dim createconne As Boolean
            If IsNothing(connection) Then
                connection = clHelperDBSqlCE.getConnection
                createconne = True
            End If

            If connection Is Nothing Then Return listaAutoComplete
            If connection.State = ConnectionState.Closed Or connection.State = ConnectionState.Broken Then Return listaAutoComplete


            Using cmd As SqlCeCommand = connection.CreateCommand

                Try

                    cmd.CommandText = "SELECT Max(PotenzaNominale) as Massimo, Min(PotenzaNominale) as Minimo FROM PannelliFotovoltaici"

                    Using tabellaizata As SqlCeDataReader = cmd.ExecuteReader()


                        ' An aggregate query without GROUP BY returns exactly one row, so this
                        ' loop runs once.
                        Do While tabellaizata.Read
                            massimo = tabellaizata.GetValue(0)
                            minimo = tabellaizata.GetValue(1)
                        Loop
                    End Using

                Catch ex As System.Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If createconne Then connection.Close()
                End Try

            End Using
            GetMinMax = listaAutoComplete
        End Function

        ''' <summary>
        ''' Returns the id of a row whose marca and modello equal the arguments. It returns 0 when
        ''' no row matches, the connection is unusable or the query fails. A Nothing argument is
        ''' searched as an empty string through If(x, ""). With several matches the loop keeps
        ''' overwriting idpannello, so the id of the last row read is returned.
        ''' </summary>
        Public Shared Function EsistePannello(connection As SqlCeConnection, marca As String, modello As String) As Integer

            Dim listaAutoComplete As New System.Windows.Forms.AutoCompleteStringCollection
            Dim createconne As Boolean
            If IsNothing(connection) Then
                connection = clHelperDBSqlCE.getConnection
                createconne = True
            End If

            If connection Is Nothing Then Return 0
            If connection.State = ConnectionState.Closed Or connection.State = ConnectionState.Broken Then Return 0

            Dim idpannello As Integer
            Using cmd As SqlCeCommand = connection.CreateCommand

                Try

                    cmd.CommandText = "SELECT * FROM PannelliFotovoltaici WHERE marca=@_c1 AND modello=@_c2"
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = If(marca, "")
                    cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = If(modello, "")

                    Using dr As SqlCeDataReader = cmd.ExecuteReader()

                        Do While dr.Read
                            idpannello = dr("id")
                        Loop
                    End Using
                Catch ex As System.Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If createconne Then connection.Close()
                End Try

            End Using
            Return idpannello
        End Function

        ''' <summary>
        ''' Narrows the Long id with CInt, which throws OverflowException for values outside the
        ''' Integer range before any query runs. In that case the caller receives the exception
        ''' instead of 0.
        ''' </summary>
        Public Function readFromDB(_id As Long, Optional connection As SqlCeConnection = Nothing) As Integer
            Return readFromDB(CInt(_id), connection)
        End Function

        ''' <summary>
        ''' Legge tutto il recordset
        ''' </summary>
        ''' <param name="_id"></param>
        ''' <param name="connection"></param>
        ''' <returns>Id, 0 in caso di errore</returns>
        Public Function readFromDB(_id As Integer, Optional connection As SqlCeConnection = Nothing) As Integer

            ' idDB is cleared first, so the return value is 0 whenever no row is copied. Other
            ' properties keep their current values in that case.
            idDB = Nothing

            ' For an Integer, Nothing is 0, so an id of 0 returns 0 without opening a connection.
            If _id = Nothing Then Return Nothing

            Dim createconne As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                createconne = True
            End If
            If connection Is Nothing Then Return Nothing
            If (connection.State = ConnectionState.Closed) Or (connection.State = ConnectionState.Broken) Then Return Nothing

            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    cmd.CommandText = "SELECT * FROM [PannelliFotovoltaici] WHERE [id]=@_c1"
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id

                    Dim tabella As SqlCeDataReader = cmd.ExecuteReader()
                    ' Only the first row returned is copied into this instance.
                    If tabella.Read Then
                        readDataFromRecord(tabella)
                    End If
                    tabella.Close()
                Catch ex As System.Exception
                    Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    If createconne Then connection.Close()
                End Try

            End Using
            ' Returns the id copied from the row, or 0 if no row matched or the read failed before
            ' id was copied.
            Return idDB
        End Function

        ''' <summary>
        ''' Legge tutto il recordset
        ''' </summary>
        ''' <param name="_guid"></param>
        ''' <param name="connection"></param>
        ''' <returns>Id, 0 in caso di errore</returns>
        Public Function readFromDB(_guid As String, Optional connection As SqlCeConnection = Nothing) As Integer

            ' Same flow as the Integer overload, keyed on the GUID column instead of id.
            idDB = Nothing

            ' In VB a Nothing string compares equal to "", so both an empty and a Nothing GUID
            ' return 0 immediately.
            If _guid = "" Then Return Nothing

            Dim createconne As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection
                createconne = True
            End If
            If connection Is Nothing Then Return Nothing
            If (connection.State = ConnectionState.Closed) Or (connection.State = ConnectionState.Broken) Then Return Nothing

            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    ' If several rows share a GUID, only the first one returned is loaded.
                    cmd.CommandText = "SELECT * FROM [PannelliFotovoltaici] WHERE [GUID]=@_c1"
                    cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = _guid

                    Dim tabella As SqlCeDataReader = cmd.ExecuteReader()
                    If tabella.Read Then
                        readDataFromRecord(tabella)
                    End If
                    tabella.Close()
                Catch ex As System.Exception
                    Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    If createconne Then connection.Close()
                End Try

            End Using
            Return idDB
        End Function

        ''' <summary>
        ''' Legge tutto il recordset
        ''' </summary>
        ''' <param name="tabella"></param>
        ''' <remarks></remarks>
        Public Sub readDataFromRecord(tabella As SqlCeDataReader)

            ' Each column is copied only when it is not NULL, so a NULL leaves the property at its
            ' current value, such as the constructor's empty strings and fresh GUID. Every column
            ' named here must exist in the reader's result, or the indexer throws. The k and
            ' angolok columns are not read.
            If Not tabella("id") Is System.DBNull.Value Then idDB = CLng(tabella("id"))
            If Not tabella("Marca") Is System.DBNull.Value Then Me.Marca = CStr(tabella("Marca"))
            If Not tabella("Modello") Is System.DBNull.Value Then Me.Modello = CStr(tabella("Modello"))
            If Not tabella("Costo") Is System.DBNull.Value Then Me.Costo = CSng(tabella("Costo"))
            If Not tabella("Sitoweb") Is System.DBNull.Value Then Me.Sitoweb = CStr(tabella("Sitoweb"))
            If Not tabella("Depliant") Is System.DBNull.Value Then Me.Depliant = CStr(tabella("Depliant"))

            If Not tabella("SupEsterna") Is System.DBNull.Value Then Me.SupEsterna = CSng(tabella("SupEsterna"))

            If Not tabella("SupApertura") Is System.DBNull.Value Then Me.SupApertura = CSng(tabella("SupApertura"))
            If Not tabella("SupAssorbente") Is System.DBNull.Value Then Me.SupAssorbente = CSng(tabella("SupAssorbente"))

            If Not tabella("inclmax") Is System.DBNull.Value Then Me.InclMax = CSng(tabella("inclmax"))
            If Not tabella("inclmin") Is System.DBNull.Value Then Me.InclMin = CSng(tabella("inclmin"))


            If Not tabella("tipo") Is System.DBNull.Value Then Me.Tipo = CInt(tabella("tipo"))
            If Not tabella("Peso") Is System.DBNull.Value Then Me.Peso = CSng(tabella("Peso"))
            If Not tabella("GradoRendimento") Is System.DBNull.Value Then Me.GradoRendimento = CSng(tabella("GradoRendimento"))
            If Not tabella("K1") Is System.DBNull.Value Then Me.K1 = CSng(tabella("K1"))
            If Not tabella("NOCT") Is System.DBNull.Value Then Me.NOCT = CSng(tabella("NOCT"))

            If Not tabella("preferita") Is System.DBNull.Value Then Me.Preferito = CBool(tabella("preferita"))


            ' DataModifica is set here and again from the DataModifica column below. When both
            ' columns are non-NULL, the later one wins.
            If Not tabella("dataultimamodifica") Is System.DBNull.Value Then Me.DataModifica = CDate(tabella("dataultimamodifica"))
            If Not tabella("Immagine") Is System.DBNull.Value Then Me.Immagine = CStr(tabella("Immagine"))

            If Not tabella("Note") Is System.DBNull.Value Then Me.Note = CStr(tabella("Note"))

            ' A NULL guid column keeps the GUID the constructor generated for this instance.
            If Not tabella("guid") Is System.DBNull.Value Then Me.GUID = CStr(tabella("guid"))

            If Not tabella("Base") Is System.DBNull.Value Then Me.Base = CSng(tabella("Base"))
            If Not tabella("Altezza") Is System.DBNull.Value Then Me.Altezza = CSng(tabella("Altezza"))
            If Not tabella("Certificazione") Is System.DBNull.Value Then Me.Certificazione = CStr(tabella("Certificazione"))
            ' The PotenzaNominale column maps to kpv.
            If Not tabella("PotenzaNominale") Is System.DBNull.Value Then Me.kpv = CSng(tabella("PotenzaNominale"))

            If Not tabella("Codice") Is System.DBNull.Value Then Me.Codice = CStr(tabella("Codice"))
            If Not tabella("Autore") Is System.DBNull.Value Then Me.Autore = CStr(tabella("Autore"))

            If Not tabella("Bloccato") Is System.DBNull.Value Then Me.Bloccato = CBool(tabella("Bloccato"))
            If Not tabella("Visibile") Is System.DBNull.Value Then Me.Visibile = CBool(tabella("Visibile"))

            If Not tabella("Programma") Is System.DBNull.Value Then Me.Programma = CStr(tabella("Programma"))
            If Not tabella("RicavatoDa") Is System.DBNull.Value Then Me.RicavatoDa = CStr(tabella("RicavatoDa"))

            If Not tabella("Cloud") Is System.DBNull.Value Then Me.Cloud = CBool(tabella("Cloud"))


            If Not tabella("Protetto") Is System.DBNull.Value Then Me.Protetto = CBool(tabella("Protetto"))
            If Not tabella("Percorso") Is System.DBNull.Value Then Me.Percorso = CStr(tabella("Percorso"))
            If Not tabella("DataModifica") Is System.DBNull.Value Then Me.DataModifica = CDate(tabella("DataModifica"))
            If Not tabella("Capitolato") Is System.DBNull.Value Then Me.Capitolato = CStr(tabella("Capitolato"))

            If Not tabella("sync") Is System.DBNull.Value Then Me.Sync = CBool(tabella("sync"))
        End Sub

        ''' <summary>
        ''' Saves the panel and returns its row id, or 0 when the connection is unusable or an error
        ''' occurs. The statement is chosen in this order: UPDATE by GUID when CercaConGUID is set
        ''' and a row with this GUID exists; otherwise UPDATE by id when idDB is above 0; otherwise
        ''' INSERT. NonAggiornareData True keeps DataModifica in both date columns instead of
        ''' writing Now. Without a passed connection, one is taken from getConnectionWrite and
        ''' closed at the end.
        ''' </summary>
        Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False, Optional NonAggiornareData As Boolean = False) As Integer
            Dim newID As Integer
            Dim createconne As Boolean
            If IsNothing(connection) Then
                connection = clHelperDBSqlCE.getConnectionWrite
                createconne = True
            End If


            ' Return Nothing in an Integer function returns 0.
            If connection Is Nothing Then Return Nothing
            If connection.State = ConnectionState.Closed Or connection.State = ConnectionState.Broken Then Return Nothing


            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    Dim sb As New Text.StringBuilder


                    If CercaConGUID Then
                        ' This count decides whether the GUID match can be used; with no matching
                        ' row, CercaConGUID is turned off. Example: CercaConGUID True, idDB 0 and
                        ' no row with this GUID leads to an INSERT.
                        cmd.CommandText = "SELECT COUNT([GUID]) FROM PannelliFotovoltaici WHERE [Guid]=@_c0"
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = If(Me.GUID, "")
                        If cmd.ExecuteScalar = 0 Then CercaConGUID = False
                        ' The parameters are cleared so that @_c0 can be added again below without
                        ' a duplicate name.
                        cmd.Parameters.Clear()
                    End If

                    ' The UPDATE text lists the same 38 columns with the same placeholder numbers
                    ' as the INSERT, so saveDataOnRecord binds both forms identically.
                    If Me.idDB > 0 Or CercaConGUID Then
                        sb.Append("UPDATE [PannelliFotovoltaici] SET ")
                        sb.Append("Marca=@_c1,")
                        sb.Append("Modello=@_c2,")
                        sb.Append("Costo=@_c3,")
                        sb.Append("Sitoweb=@_c4,")
                        sb.Append("Depliant=@_c5,")
                        sb.Append("SupEsterna=@_c6,")
                        sb.Append("SupApertura=@_c7,")
                        sb.Append("SupAssorbente=@_c8,")

                        sb.Append("inclmax=@_c9,")
                        sb.Append("inclmin=@_c10,")
                        ' The k and angolok columns receive @_c11 and @_c12, which
                        ' saveDataOnRecord always sets to 0.
                        sb.Append("k=@_c11,")
                        sb.Append("angolok=@_c12,")
                        sb.Append("tipo=@_c13,")
                        sb.Append("Peso=@_c14,")
                        sb.Append("GradoRendimento=@_c15,")
                        sb.Append("K1=@_c16,")
                        sb.Append("NOCT=@_c17,")


                        sb.Append("preferita=@_c18,")


                        sb.Append("dataultimamodifica=@_c19,")
                        sb.Append("Immagine=@_c20,")
                        sb.Append("Note=@_c21,")

                        sb.Append("guid=@_c22,")

                        sb.Append("Base=@_c23,")
                        sb.Append("Altezza=@_c24,")
                        sb.Append("Certificazione=@_c25,")
                        sb.Append("PotenzaNominale=@_c26,")
                        sb.Append("Codice=@_c27,")
                        sb.Append("Autore=@_c28,")

                        sb.Append("Bloccato=@_c29,")
                        sb.Append("Visibile=@_c30,")
                        sb.Append("Programma=@_c31,")
                        sb.Append("RicavatoDa=@_c32,")
                        sb.Append("Cloud=@_c33,")

                        sb.Append("Protetto=@_c34,")
                        sb.Append("Percorso=@_c35,")
                        sb.Append("DataModifica=@_c36,")
                        sb.Append("Capitolato=@_c37,")
                        sb.Append("sync=@_c38")
                        sb.Append(" WHERE ")

                        ' When a GUID match exists and idDB is also above 0, the GUID is used,
                        ' because CercaConGUID is tested first.
                        If CercaConGUID Then
                            sb.Append("[GUID]=@_c0")
                            cmd.CommandText = sb.ToString
                            cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                        Else
                            sb.Append("[id]=@_c0")
                            cmd.CommandText = sb.ToString
                            cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.idDB
                        End If

                    Else
                        sb.Append("INSERT INTO [PannelliFotovoltaici] (")
                        sb.Append("Marca,")
                        sb.Append("Modello,")
                        sb.Append("Costo,")
                        sb.Append("Sitoweb,")
                        sb.Append("Depliant,")
                        sb.Append("SupEsterna,")
                        sb.Append("SupApertura,")
                        sb.Append("SupAssorbente,")

                        sb.Append("inclmax,")
                        sb.Append("inclmin,")
                        sb.Append("k,")
                        sb.Append("angolok,")
                        sb.Append("tipo,")
                        sb.Append("Peso,")
                        sb.Append("GradoRendimento,")
                        sb.Append("K1,")
                        sb.Append("NOCT,")


                        sb.Append("preferita,")

                        sb.Append("dataultimamodifica,")
                        sb.Append("Immagine,")
                        sb.Append("Note,")

                        sb.Append("[guid],")

                        sb.Append("Base,")
                        sb.Append("Altezza,")
                        sb.Append("Certificazione,")
                        sb.Append("PotenzaNominale,")
                        sb.Append("Codice,")
                        sb.Append("Autore,")

                        sb.Append("Bloccato,")
                        sb.Append("Visibile,")
                        sb.Append("Programma,")
                        sb.Append("RicavatoDa,")
                        sb.Append("Cloud,")

                        sb.Append("Protetto,")
                        sb.Append("Percorso,")
                        sb.Append("DataModifica,")
                        sb.Append("Capitolato,")
                        sb.Append("sync")

                        sb.Append(") VALUES (")

                        sb.Append("@_c1,")
                        sb.Append("@_c2,")
                        sb.Append("@_c3,")
                        sb.Append("@_c4,")
                        sb.Append("@_c5,")
                        sb.Append("@_c6,")
                        sb.Append("@_c7,")
                        sb.Append("@_c8,")
                        sb.Append("@_c9,")
                        sb.Append("@_c10,")
                        sb.Append("@_c11,")
                        sb.Append("@_c12,")
                        sb.Append("@_c13,")
                        sb.Append("@_c14,")
                        sb.Append("@_c15,")
                        sb.Append("@_c16,")
                        sb.Append("@_c17,")
                        sb.Append("@_c18,")
                        sb.Append("@_c19,")
                        sb.Append("@_c20,")
                        sb.Append("@_c21,")
                        sb.Append("@_c22,")
                        sb.Append("@_c23,")
                        sb.Append("@_c24,")
                        sb.Append("@_c25,")
                        sb.Append("@_c26,")
                        sb.Append("@_c27,")
                        sb.Append("@_c28,")
                        sb.Append("@_c29,")
                        sb.Append("@_c30,")
                        sb.Append("@_c31,")
                        sb.Append("@_c32,")
                        sb.Append("@_c33,")
                        sb.Append("@_c34,")
                        sb.Append("@_c35,")
                        sb.Append("@_c36,")
                        sb.Append("@_c37,")
                        sb.Append("@_c38)")

                        cmd.CommandText = sb.ToString
                    End If

                    ' Any @_c0 was added before this call. An update therefore carries @_c0 plus
                    ' @_c1 to @_c38, and an insert carries only @_c1 to @_c38.
                    saveDataOnRecord(cmd, Not NonAggiornareData)

                    cmd.ExecuteNonQuery()

                    ' The returned id is chosen as follows. After a GUID update it is read back by
                    ' GUID. After an id update, idDB is kept. After an insert, SELECT @@IDENTITY
                    ' on the same connection gives the identity just generated.
                    If CercaConGUID Then
                        cmd.CommandText = "SELECT [id] FROM PannelliFotovoltaici WHERE [GUID]=@_c0"
                        ' Clearing removes the 38 save parameters before @_c0 is re-added for the
                        ' lookup.
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                        newID = cmd.ExecuteScalar()
                    ElseIf Me.idDB > 0 Then
                        newID = idDB
                    Else
                        cmd.CommandText = "SELECT @@IDENTITY"
                        Dim result As Object = cmd.ExecuteScalar()
                        ' A DBNull identity result yields 0.
                        If Not result Is System.DBNull.Value Then
                            newID = result
                        Else
                            newID = Nothing
                        End If
                    End If
                    ' idDB is updated only when every statement has succeeded. An exception skips
                    ' this line, so idDB keeps its old value and 0 is returned.
                    idDB = newID
                Catch ex As System.Exception
                    Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    If createconne Then connection.Close()
                End Try
                ' Returning inside Using still disposes the command.
                Return newID
            End Using

        End Function

        Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, aggiornadata As Boolean)
            On Error Resume Next
            cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = Me.Costo
            cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Sitoweb, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Depliant, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.SupEsterna
            cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Me.SupApertura
            cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Me.SupAssorbente

            cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Me.InclMax
            cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = Me.InclMin
            ' k and angolok are always stored as 0, because no property holds them.
            cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Int)).Value = Me.Tipo
            cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Me.Peso
            cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Decimal)).Value = Me.GradoRendimento
            cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Me.K1
            cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Me.NOCT


            cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Me.Preferito

            ' aggiornadata is Not NonAggiornareData. True stamps the row with the current local
            ' time; False keeps the instance's DataModifica.
            If aggiornadata Then
                cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.DateTime)).Value = Now
            Else
                cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.DateTime)).Value = Me.DataModifica
            End If

            cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
            ' Unlike the other strings, GUID is bound without controlloStringaDaRegistrare, so it
            ' is stored exactly as held.
            cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = Me.GUID

            cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = Me.Base
            cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Decimal)).Value = Me.Altezza
            cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Certificazione, False)
            ' kpv is written to the PotenzaNominale column.
            cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = Me.kpv
            cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)

            cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Bit)).Value = Me.Bloccato
            cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Bit)).Value = Me.Visibile
            cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Bit)).Value = Me.Cloud
            cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Bit)).Value = Me.Protetto
            cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
            ' DataModifica follows aggiornadata in the same way as dataultimamodifica in @_c19.
            cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.DateTime)).Value = If(aggiornadata, Now, Me.DataModifica)
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato, False)

            cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Bit)).Value = Me.Sync
        End Sub

        ''' <summary>
        ''' Starts every String property at "", so a new instance passes no Nothing strings to the
        ''' database, XML or concatenation. It also sets DataModifica to Now and gives the panel a
        ''' new GUID, which replaces the earlier empty GUID.
        ''' </summary>
        Public Sub New()
            Me.Autore = ""
            Me.Codice = ""
            Me.Capitolato = ""
            Me.Percorso = ""
            Me.Programma = ""
            Me.RicavatoDa = ""
            Me.GUID = ""
            Me.Immagine = ""
            Me.Certificazione = ""

            Me.Marca = ""
            Me.Modello = ""
            Me.Sitoweb = ""
            Me.Note = ""
            Me.Depliant = ""

            DataModifica = Now
            Me.GUID = System.Guid.NewGuid.ToString

        End Sub

        ''' <summary>
        ''' Refills cmb from clServizio.CollettoriPhv_Standard and then
        ''' clCollezione_PannelliFotovoltaici.CollettoriPhv_Archivio. It tries to keep the previous
        ''' selection by setting Text to the old item's text, and selects the first item when
        ''' nothing was selected before. On Error Resume Next skips any failing step, for example
        ''' SelectedIndex 0 on an empty list, or an old item that is not a clElementoCombo.
        ''' </summary>
        Public Shared Sub RiempiComboCollettori(cmb As ComboBoxEx, Optional ricco As Boolean = False)
            On Error Resume Next
            Dim el As Object
            ' The selected item is captured before refilling so that its text can be restored
            ' afterwards.
            If cmb.SelectedItem IsNot Nothing Then el = cmb.SelectedItem

            clServizio.CollettoriPhv_Standard(cmb)
            clCollezione_PannelliFotovoltaici.CollettoriPhv_Archivio(cmb, ricco)

            If el IsNot Nothing Then
                cmb.Text = CType(el, clElementoCombo).Text
            Else
                cmb.SelectedIndex = 0
            End If

        End Sub

        ''' <summary>
        ''' Adds the panel held by a clSolarePhv instance as an extra combo entry, labelled as a
        ''' non-editable copy, and selects it. Id is set to -99 rather than a row id, and GUID
        ''' carries the panel's GUID. Campo1 takes the absorbing area from the instance's SupAss,
        ''' not from the panel's SupAssorbente. Nothing is added when the instance has no
        ''' pannelloFv.
        ''' </summary>
        Public Shared Sub aggiungiPannelloLocale(istanzaPhv As clSolarePhv, cmbCollettore As ComboBoxEx)
            On Error Resume Next
            If Not IsNothing(istanzaPhv.pannelloFv) Then
                Dim var As New clElementoCombo
                var.Text = istanzaPhv.pannelloFv.Nome & " (copia non modificabile)"
                var.Id = -99
                var.GUID = istanzaPhv.pannelloFv.GUID
                var.Campo1 = istanzaPhv.SupAss
                var.Campo3 = istanzaPhv.pannelloFv.Marca
                var.Campo4 = istanzaPhv.pannelloFv.Modello
                var.Campo2 = istanzaPhv.pannelloFv.kpv
                var.Campo5 = istanzaPhv.pannelloFv.Base
                var.Campo6 = istanzaPhv.pannelloFv.Altezza
                cmbCollettore.Items.Add(var)
                ' Selecting the last index picks the entry just added.
                cmbCollettore.SelectedIndex = cmbCollettore.Items.Count - 1
            End If
        End Sub

        ''' <summary>
        ''' Returning Nothing is the usual IXmlSerializable choice when no schema is provided.
        ''' </summary>
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the layout written by WriteXml. Identity and flags come from attributes of
        ''' PannelloFotovoltaico. The child elements are read strictly in sequence, because each
        ''' ReadElementString expects the named element next. Any element added, removed or
        ''' reordered in WriteXml must change here in the same position. Nothing is read unless the
        ''' reader is on a PannelloFotovoltaico element, and On Error Resume Next skips any failing
        ''' line.
        ''' </summary>
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' An empty Name means the reader is not positioned yet; MoveToContent moves it to the
            ' first element.
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "PannelloFotovoltaico" Then
                Me.Marca = reader.GetAttribute("Marca")
                Me.Modello = reader.GetAttribute("Modello")
                Me.Codice = reader.GetAttribute("Codice")
                ' Attribute values are strings. Assigning them to Long, Boolean and Date
                ' properties converts them late-bound, so "True"/"False" and the date text written
                ' by WriteXml are parsed back, both sides using the current culture's date format.
                Me.idDB = reader.GetAttribute("Id")
                Me.GUID = reader.GetAttribute("GUID")
                Me.Protetto = reader.GetAttribute("Protetto")
                Me.Bloccato = reader.GetAttribute("Bloccato")
                Me.Preferito = reader.GetAttribute("Preferito")
                Me.DataModifica = reader.GetAttribute("dataModifica")
                Me.Programma = reader.GetAttribute("Programma")
                Me.Autore = reader.GetAttribute("Autore")
                Me.Cloud = reader.GetAttribute("Cloud")
                ' sync is optional because WriteXml emits it only when Sync is True, so its
                ' absence means False.
                If reader.MoveToAttribute("sync") Then Me.Sync = reader.GetAttribute("sync") Else Me.Sync = False

                ' ReadStartElement moves past the start tag to the first child element, so all
                ' attributes must be read before this line.
                reader.ReadStartElement("PannelloFotovoltaico")
                ' Val parses with a period decimal separator regardless of culture, matching the
                ' Str output of WriteXml; for example, "1.5" reads back as 1.5.
                Me.Costo = Val(reader.ReadElementString("Costo"))
                Me.Sitoweb = reader.ReadElementString("SitoWeb")
                Me.Depliant = reader.ReadElementString("Depliant")
                ' Note appears twice in the element sequence; the second read below overwrites
                ' this value with the same text.
                Me.Note = reader.ReadElementString("Note")

                Me.SupEsterna = Val(reader.ReadElementString("SupEsterna"))
                Me.SupApertura = Val(reader.ReadElementString("SupApertura"))
                Me.SupAssorbente = Val(reader.ReadElementString("SupAssorbente"))


                Me.Tipo = reader.ReadElementString("Tipo")

                ' k and angolok are read only to advance past those two elements.
                Dim kLetto As Single = Val(reader.ReadElementString("k"))
                Dim angLetto As Single = Val(reader.ReadElementString("angolok"))

                Me.InclMin = Val(reader.ReadElementString("inclmin"))
                Me.InclMax = Val(reader.ReadElementString("inclmax"))

                ' XML names are case-sensitive, so k1 and K1 are separate elements. Both are
                ' written from K1, and the later K1 read keeps the final value.
                Me.K1 = Val(reader.ReadElementString("k1"))
                Me.Peso = Val(reader.ReadElementString("Peso"))
                Me.GradoRendimento = Val(reader.ReadElementString("GradoRendimento"))
                Me.NOCT = Val(reader.ReadElementString("NOCT"))
                Me.K1 = Val(reader.ReadElementString("K1"))

                Me.Base = Val(reader.ReadElementString("base"))
                Me.Altezza = Val(reader.ReadElementString("altezza"))
                Me.kpv = Val(reader.ReadElementString("kpv"))

                Me.Immagine = reader.ReadElementString("Immagine")
                Me.Note = reader.ReadElementString("Note")
                Me.Certificazione = reader.ReadElementString("Certificazione")
                ' Visibile, like Tipo, converts from text by late-bound conversion, not by Val.
                Me.Visibile = reader.ReadElementString("Visibile")

                Me.RicavatoDa = reader.ReadElementString("RicavatoDa")
                Me.Percorso = reader.ReadElementString("Percorso")
                Me.Capitolato = reader.ReadElementString("Capitolato")

                ' ReadEndElement consumes the closing tag, so a containing reader can continue
                ' with the next sibling.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the PannelloFotovoltaico element that ReadXml reads back; the element order here
        ''' is what ReadXml depends on. Numbers use Str(...).Trim. Str always uses a period and
        ''' prefixes a space to non-negative values, so Str(1.5) is " 1.5", the Trim leaves "1.5",
        ''' and Val reads that back.
        ''' </summary>
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("PannelloFotovoltaico")
            writer.WriteAttributeString("Marca", Me.Marca)
            writer.WriteAttributeString("Modello", Me.Modello)
            writer.WriteAttributeString("Codice", Me.Codice)
            ' Non-string values such as Id, the flags and the date are converted implicitly to
            ' text; for example, True becomes "True".
            writer.WriteAttributeString("Id", Me.idDB)
            writer.WriteAttributeString("GUID", Me.GUID)
            writer.WriteAttributeString("Protetto", Me.Protetto)
            writer.WriteAttributeString("Bloccato", Me.Bloccato)
            writer.WriteAttributeString("Preferito", Me.Preferito)
            writer.WriteAttributeString("dataModifica", Me.DataModifica)
            writer.WriteAttributeString("Programma", Me.Programma)
            writer.WriteAttributeString("Autore", Me.Autore)
            writer.WriteAttributeString("Cloud", Me.Cloud)
            ' sync is omitted when False, which ReadXml treats as False.
            If Me.Sync Then writer.WriteAttributeString("sync", Me.Sync)

            writer.WriteElementString("Costo", Str(Me.Costo).Trim)
            writer.WriteElementString("SitoWeb", Me.Sitoweb)
            writer.WriteElementString("Depliant", Me.Depliant)
            writer.WriteElementString("Note", Me.Note)

            writer.WriteElementString("SupEsterna", Str(Me.SupEsterna).Trim)
            writer.WriteElementString("SupApertura", Str(Me.SupApertura).Trim)
            writer.WriteElementString("SupAssorbente", Str(Me.SupAssorbente).Trim)


            writer.WriteElementString("Tipo", Me.Tipo)

            ' k and angolok are written as 0 to keep the element sequence that ReadXml expects.
            writer.WriteElementString("k", 0)
            writer.WriteElementString("angolok", 0)

            writer.WriteElementString("inclmin", Str(Me.InclMin).Trim)
            writer.WriteElementString("inclmax", Str(Me.InclMax).Trim)

            writer.WriteElementString("k1", Str(Me.K1).Trim)

            writer.WriteElementString("Peso", Str(Me.Peso).Trim)
            writer.WriteElementString("GradoRendimento", Str(Me.GradoRendimento).Trim)
            writer.WriteElementString("NOCT", Str(Me.NOCT).Trim)
            ' Second copy of K1 under the case-sensitive name K1, which ReadXml reads after NOCT.
            writer.WriteElementString("K1", Str(Me.K1).Trim)

            writer.WriteElementString("base", Str(Me.Base).Trim)
            writer.WriteElementString("altezza", Str(Me.Altezza).Trim)
            writer.WriteElementString("kpv", Str(Me.kpv).Trim)

            writer.WriteElementString("Immagine", Me.Immagine)
            writer.WriteElementString("Note", Me.Note)
            writer.WriteElementString("Certificazione", Me.Certificazione)
            ' Visibile is written as an element, not an attribute, so ReadXml reads it in this
            ' position.
            writer.WriteElementString("Visibile", Me.Visibile)

            writer.WriteElementString("RicavatoDa", Me.RicavatoDa)
            writer.WriteElementString("Percorso", Me.Percorso)
            writer.WriteElementString("Capitolato", Me.Capitolato)

            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies every property's backing value. All of them are strings or value
        ''' types, so changing the copy's properties does not affect the original. The copy keeps
        ''' the same idDB and GUID, so saving it with writeOnDB while idDB is above 0 updates the
        ''' original's row.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim mycopy As clPannelloFotovoltaico = CType(Me.MemberwiseClone(), clPannelloFotovoltaico)
            Clone = mycopy
        End Function


        ''' <summary>
        ''' Formats brand and model as "{0} {1}" and trims the result. An empty or Nothing Marca
        ''' gives just the model (for example "" and "X200" give "X200"), and both empty give "".
        ''' </summary>
        Overrides Function ToString() As String
            On Error Resume Next
            Dim outString As String
            outString = "{0} {1}"

            outString = String.Format(outString, Me.Marca, Me.Modello)

            outString = outString.Trim
            ToString = outString

        End Function

    End Class

End Namespace

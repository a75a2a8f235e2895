' Creates and queries a SQL Server Compact file named ArchivioTesti.sdf in the program's archive
' folder, holding one table of reusable phrases grouped by category. Every method shares the
' single Connection field: CreaConnessione builds it, Apri opens it, and the phrase methods call
' both in that order and leave it open. Esegui and EseguiScalare close it afterwards unless told
' not to. creaArchivio builds the file and table, and the phrase methods read, insert, update,
' delete and flag favourites through parameterised commands. importaDaTxt loads phrases from a
' text file and convertiInXLS writes them to an Excel workbook.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Public Class gestoreTestiSqlCe

    'classe che gestisce l'apertura e la creazione del DB testi
    Const CONNECTION_STRING_TESTI As String = "Data Source={0};Password=DB_PASSWORD_PLACEHOLDER;Persist Security Info=False;max database size=1000;"

    ''' <summary>
    ''' Shared by every query. It stays Nothing until CreaConnessione runs, and Apri does nothing
    ''' while it is Nothing.
    ''' </summary>
    Friend Connection As SqlCeConnection

    '''''''
    'Gestione DB strumentale
    '''''''

#Region " Gestione DB strumentale"

    Public Function ArchivioTESTI() As String

        Dim archivio As String = System.IO.Path.Combine(Programma.Folder_Archivi, "ArchivioTesti.sdf")

        Return archivio

    End Function

    Public Function ConnectionStringArchivioTESTI() As String

        Dim connectionStr As String = String.Format(CONNECTION_STRING_TESTI, ArchivioTESTI)

        Return connectionStr

    End Function

    Public Function esisteArchivioTesti() As Boolean

        If System.IO.File.Exists(ArchivioTESTI()) = True Then
            Return True
        End If

        Return False

    End Function

    'Creazione Database
    Public Function creaArchivio()
        'apre la connessione
        CreaConnessione()
        'CREA Database
        If creaDB() Then
            'CREA Tabella
            If creaTabellaTesti() Then
                Return True
            End If
        End If

        ' Reached when either step fails. On an archive whose table already exists, the CREATE
        ' TABLE fails, Esegui returns 0 and this path is taken.
        Return False
    End Function

    Private Function creaDB() As Boolean
        Try
            ' An existing file is left as it is, so repeated calls never overwrite the archive.
            If esisteArchivioTesti() Then
                Return True
            End If

            ' SqlCeEngine.CreateDatabase builds the empty file from the connection string. If it
            ' throws, the error is traced and False is returned.
            Dim engine As New SqlCeEngine(ConnectionStringArchivioTESTI)
            engine.CreateDatabase()

            Return True
        Catch ex As Exception
            Trace.WriteLine("Database.Crea() - " & ex.Message)
            Return False
        End Try
    End Function

#End Region


    Private Function creaTabellaTesti() As Boolean

        Dim sql As String = "CREATE TABLE {0} ({1})"
        Dim fields As String

        ' fields starts as Nothing, which the & operator treats as an empty string. The column
        ' sizes match the parameter sizes used by the phrase methods: 68 for GUID, 4000 for TESTO,
        ' 64 for TIPOLOGIA and 32 for CODICE.
        fields = fields & "ID int IDENTITY(1,1) PRIMARY KEY, "
        fields = fields & "GUID nvarchar(68) NOT NULL, " 'RIFERIMENTO UNIVOCO (es. GUID)
        fields = fields & "PROTETTO bit NOT NULL DEFAULT 0, "
        fields = fields & "TESTO nvarchar(4000), "
        fields = fields & "TIPOLOGIA nvarchar(64) NOT NULL, "
        fields = fields & "PREFERITO bit NOT NULL DEFAULT 0, "
        fields = fields & "CODICE nvarchar(32) "

        sql = String.Format(sql, "ArchivioTesti", fields)

        'crea tabella
        If Esegui(sql) Then Return True

        ' Reached when Esegui returns 0, which is also its value after a traced exception. Any
        ' nonzero count counts as success above.
        Return False
    End Function

    'ritorna TRUE se esiste la tabella in input
    Public Function Esiste(tabella As String) As Boolean

        Try
            Using cmd As New SqlCeCommand

                ' EseguiScalare returns the first column of the first matching row. Any match
                ' therefore gives a value other than Nothing, and no match gives Nothing.
                cmd.Parameters.AddWithValue("tableName", tabella)
                Dim sql As String = "SELECT * FROM Information_Schema.Tables WHERE TABLE_NAME=@tableName"

                Return EseguiScalare(sql, cmd) IsNot Nothing

            End Using

        Catch ex As Exception
            ' EseguiScalare traces its own errors and returns Nothing, so in every failure case
            ' the answer is False.
            Trace.WriteLine("Tabella.Esiste() - " & ex.Message)
            Return False
        End Try

    End Function

#Region " Get Value Routine "

    ''' <summary>
    ''' Runs a command whose parameters the caller has already added, on the shared connection. No
    ''' return type is declared, so the result is Object: the scalar value, or Nothing on error.
    ''' With chiudi left True the connection is closed afterwards; pass False to keep it open for
    ''' further calls.
    ''' </summary>
    Public Function EseguiScalare(query As String, cmd As SqlCeCommand, Optional chiudi As Boolean = True)

        Try

            Apri()
            cmd.Connection = Connection
            cmd.CommandType = CommandType.Text
            cmd.CommandText = query
            Return cmd.ExecuteScalar()

        Catch ex As Exception
            Trace.WriteLine("Connessione.Esegui() - " & ex.Message)
            Return Nothing

        Finally
            If chiudi = True Then Me.Chiudi()
        End Try

    End Function

#End Region

#Region " Query Routine "

    ''' <summary>
    ''' Runs a statement without parameters and returns the affected-row count, or 0 after a traced
    ''' exception. The connection is closed afterwards unless chiudi is False.
    ''' </summary>
    Public Function Esegui(query As String, Optional chiudi As Boolean = True) As Integer
        Try
            Apri()
            Using cmd As SqlCeCommand = Connection.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = query
                Return cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Trace.WriteLine("Connessione.Esegui() - " & ex.Message)
            Return 0

        Finally
            If chiudi = True Then Me.Chiudi()
        End Try
    End Function

#End Region

    Public Sub Apri()

        Try
            ' Does nothing when Connection is Nothing, so CreaConnessione must run first. An open
            ' failure is only traced, and the command that follows is what then fails.
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Open Then
                Connection.Open()
            End If
        Catch ex As Exception
            Trace.WriteLine("Connessione.Apri() - " & ex.Message)
        End Try
    End Sub

    Public Sub Chiudi()

        Try
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
        Catch ex As Exception
            Trace.WriteLine("Connessione.Chiudi() - " & ex.Message)
        End Try

    End Sub

    Public Sub CreaConnessione(Optional forza As Boolean = False)
        ' Any error here is ignored and execution continues with the next statement.
        On Error Resume Next

        ' A connection is rebuilt only when missing or when forza is True. Otherwise the existing
        ' one is kept, whether open or closed.
        If IsNothing(Connection) OrElse forza Then

            Chiudi() 'chiude la connessione se prima esisteva

            Connection = New SqlCeConnection(ConnectionStringArchivioTESTI)

        End If

    End Sub

#Region " Data Reader "

    Public Function recuperaFrasi(categoria As String, Optional testoRicerca As String = "") As List(Of elementoFrase)
        CreaConnessione()
        Apri()

        Dim bool_elencoCategorie As Boolean
        Dim bool_testoRicerca As Boolean

        ' An empty string for either argument means no filter on that column.
        bool_elencoCategorie = categoria <> ""
        bool_testoRicerca = testoRicerca <> ""

        ' Example: categoria "Note" and testoRicerca "tubo" build SELECT * FROM ArchivioTesti
        ' WHERE (testo LIKE @ricerca1 OR testo LIKE @ricerca2 OR testo LIKE @ricerca3) AND
        ' tipologia=@tipologia ORDER BY tipologia. With both empty, only the ORDER BY is added.
        Dim Sql = "SELECT * FROM ArchivioTesti"

        If bool_elencoCategorie OrElse bool_testoRicerca Then
            Sql &= " WHERE"
        End If

        If bool_testoRicerca Then
            Sql &= " (testo LIKE @ricerca1 OR testo LIKE @ricerca2 OR testo LIKE @ricerca3)"
        End If

        If bool_testoRicerca AndAlso bool_elencoCategorie Then
            'qui ci entra sse ho selezionato sia una tipologia che e stata testo ad una ricerca
            Sql &= " AND"
        End If

        If bool_elencoCategorie Then
            Sql &= " tipologia=@tipologia"
        End If

        Sql &= " ORDER BY tipologia"


        Dim cmd As New SqlCeCommand(Sql, Connection)

        If bool_testoRicerca Then
            ' The search text is trimmed, then bound as %text%, text% and %text, so text found
            ' anywhere in TESTO, at its start or at its end matches.
            Dim ricerca As String = Trim(testoRicerca)
            cmd.Parameters.Add("@ricerca1", SqlDbType.NVarChar, 4000).Value = "%" & ricerca & "%"
            cmd.Parameters.Add("@ricerca2", SqlDbType.NVarChar, 4000).Value = ricerca & "%"
            cmd.Parameters.Add("@ricerca3", SqlDbType.NVarChar, 4000).Value = "%" & ricerca
        End If

        If bool_elencoCategorie Then
            cmd.Parameters.Add("@tipologia", SqlDbType.NVarChar, 64).Value = categoria
        End If

        Dim vals As New List(Of elementoFrase)
        Dim reader As SqlCeDataReader = Nothing

        ' The connection is left open after reading; only the reader and command are closed.
        Try
        reader = cmd.ExecuteReader

        While reader.Read

            Dim valore As New elementoFrase

            ' ID, GUID, PROTETTO, TIPOLOGIA and PREFERITO are NOT NULL in the table, so they are
            ' converted directly. TESTO and CODICE may be NULL, and TryCast turns DBNull into
            ' Nothing.
            valore.ID = CInt(reader("ID"))
            valore.GUID = CStr(reader("GUID"))
            valore.protetto = CBool(reader("PROTETTO"))
            valore.testo = TryCast(reader("TESTO"), String)
            valore.categoria = CStr(reader("TIPOLOGIA"))
            valore.preferito = CBool(reader("PREFERITO"))
            valore.codice = TryCast(reader("CODICE"), String)


            vals.Add(valore)
        End While

        Finally
            If reader IsNot Nothing Then reader.Close()
            cmd.Dispose()
        End Try
        Return vals
    End Function

    ''' <summary>
    ''' Returns every phrase, ordered by category, by calling the filtered overload with no filters.
    ''' </summary>
    Public Function recuperaFrasi() As List(Of elementoFrase)
        Dim listaFrasi As List(Of elementoFrase) = recuperaFrasi("", "")

        Return listaFrasi
    End Function

    Public Function inserisciFrase(itemFrase As elementoFrase) As Integer

        CreaConnessione()
        Apri()

        ' elementoFrase is a Structure passed ByVal, so the new GUID is set only on this method's
        ' copy and the caller's value keeps its own GUID.
        itemFrase.GUID = System.Guid.NewGuid.ToString

        Dim Sql = "INSERT INTO ArchivioTesti (GUID, PROTETTO, TESTO, TIPOLOGIA, PREFERITO, CODICE) VALUES (@guid, @protetto, @testo, @tipologia, @preferito, @codice)"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@guid", SqlDbType.NVarChar, 68).Value = itemFrase.GUID
        cmd.Parameters.Add("@protetto", SqlDbType.Bit).Value = itemFrase.protetto
        cmd.Parameters.Add("@testo", SqlDbType.NVarChar, 4000).Value = itemFrase.testo
        cmd.Parameters.Add("@tipologia", SqlDbType.NVarChar, 64).Value = itemFrase.categoria
        cmd.Parameters.Add("@preferito", SqlDbType.Bit).Value = itemFrase.preferito
        cmd.Parameters.Add("@codice", SqlDbType.NVarChar, 32).Value = itemFrase.codice


        Dim id_inserito As Integer

        ' The new ID is read with @@Identity on the same connection only when exactly one row went
        ' in; otherwise the result stays 0.
        If cmd.ExecuteNonQuery = 1 Then
            Sql = "SELECT @@Identity"
            cmd = New SqlCeCommand(Sql, Connection)
            id_inserito = CInt(cmd.ExecuteScalar)
        End If

        Return id_inserito
    End Function

    Public Function eliminaFrase(id As Integer) As Boolean

        CreaConnessione()
        Apri()

        Dim Sql = "DELETE FROM ArchivioTesti WHERE id=@id"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@id", SqlDbType.Int).Value = id
        ' True only when exactly one row was removed, so an unknown id gives False.
        If cmd.ExecuteNonQuery = 1 Then Return True

        Return False

    End Function

    Public Function eliminaFrase(guid As String) As Boolean

        CreaConnessione()
        Apri()

        Dim Sql = "DELETE FROM ArchivioTesti WHERE guid=@guid"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@guid", SqlDbType.NVarChar, 68).Value = guid
        ' A GUID that matches no row gives False.
        If cmd.ExecuteNonQuery = 1 Then Return True

        Return False

    End Function

    Public Function modificaFrase(itemFrase As elementoFrase) As Boolean

        CreaConnessione()
        Apri()

        ' Finds the row by ID and rewrites every other column, GUID included.
        Dim Sql = "UPDATE ArchivioTesti SET GUID=@guid, PROTETTO=@protetto, TESTO=@testo, TIPOLOGIA=@tipologia, PREFERITO=@preferito, CODICE=@codice WHERE ID=@id"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@guid", SqlDbType.NVarChar, 68).Value = itemFrase.GUID
        cmd.Parameters.Add("@protetto", SqlDbType.Bit).Value = itemFrase.protetto
        cmd.Parameters.Add("@testo", SqlDbType.NVarChar, 4000).Value = itemFrase.testo
        cmd.Parameters.Add("@tipologia", SqlDbType.NVarChar, 64).Value = itemFrase.categoria
        cmd.Parameters.Add("@preferito", SqlDbType.Bit).Value = itemFrase.preferito
        cmd.Parameters.Add("@codice", SqlDbType.NVarChar, 32).Value = itemFrase.codice
        cmd.Parameters.Add("@id", SqlDbType.Int).Value = itemFrase.ID

        If cmd.ExecuteNonQuery = 1 Then Return True

        Return False

    End Function

    Public Function modificaFrase_GUID(itemFrase As elementoFrase) As Boolean

        CreaConnessione()
        Apri()

        ' Finds the row by GUID instead and leaves ID and GUID untouched, so only the GUID of
        ' itemFrase has to be right for the match.
        Dim Sql = "UPDATE ArchivioTesti SET PROTETTO=@protetto, TESTO=@testo, TIPOLOGIA=@tipologia, PREFERITO=@preferito, CODICE=@codice WHERE GUID=@guid"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@guid", SqlDbType.NVarChar, 68).Value = itemFrase.GUID
        cmd.Parameters.Add("@protetto", SqlDbType.Bit).Value = itemFrase.protetto
        cmd.Parameters.Add("@testo", SqlDbType.NVarChar, 4000).Value = itemFrase.testo
        cmd.Parameters.Add("@tipologia", SqlDbType.NVarChar, 64).Value = itemFrase.categoria
        cmd.Parameters.Add("@preferito", SqlDbType.Bit).Value = itemFrase.preferito
        cmd.Parameters.Add("@codice", SqlDbType.NVarChar, 32).Value = itemFrase.codice

        If cmd.ExecuteNonQuery = 1 Then Return True

        Return False

    End Function

    Public Function rendiFrasePreferita(id As Integer) As Boolean

        CreaConnessione()
        Apri()

        ' Clears the favourite flag on every row that shares the category of the given id. Once
        ' the second update runs, the category has at most one favourite.
        Dim Sql = "UPDATE ArchivioTesti SET preferito=0 WHERE tipologia IN (SELECT tipologia FROM ArchivioTesti WHERE id=@id)"
        Dim cmd As New SqlCeCommand(Sql, Connection)

        cmd.Parameters.Add("@id", SqlDbType.Int).Value = id

        ' Zero rows means the id was not found, so nothing is flagged. Example: a category with
        ' three rows clears 3, then sets 1 on the chosen row and returns True.
        If cmd.ExecuteNonQuery <> 0 Then

            Sql = "UPDATE ArchivioTesti SET PREFERITO=1 WHERE ID=@id"
            cmd = New SqlCeCommand(Sql, Connection)
            cmd.Parameters.Add("@id", SqlDbType.Int).Value = id
            If cmd.ExecuteNonQuery = 1 Then Return True

        End If

        Return False

    End Function

#End Region

    Public Sub importaDaTxt(percorsoTxt As String)
        'legge il file TXT indicato ed inserisce tutte le frasi nel DB

        Using filestream As System.IO.StreamReader = System.IO.File.OpenText(percorsoTxt)
        Dim lineText As String = Nothing
        Dim counter As Integer = 0
        Dim isNewTitle As Boolean = False
        Dim currentTitle As String = ""

        ' The first line of the file is a header, and a line starting with ------- makes the next
        ' line the category title. Every other line that is not empty or spaces only becomes a
        ' protected, non-favourite phrase in the current category.
        While filestream.Peek <> -1

            counter += 1
            lineText = filestream.ReadLine

            If counter = 1 Then
                'è solo una intestazione del file
            ElseIf lineText.StartsWith("-------") Then
                'è la linea di separazione dei blocchi frasi, in questo caso il prossimo rigo aprirà un nuovo blocco
                isNewTitle = True
            ElseIf isNewTitle Then
                'se aprirà un nuovo blocco, il titolo diventerà il nome del blocco
                currentTitle = lineText.Clone
                isNewTitle = False
            Else
                'siccome è una nuova frase, la inserisco!
                'controllo prima che non sia vuota!
                If lineText.Replace(" ", "") = "" Then Continue While

                'inserisco frase
                Dim frase As elementoFrase
                ' Assigning Nothing resets every field of the structure to its default before the
                ' values are set.
                frase = Nothing

                frase.GUID = System.Guid.NewGuid.ToString
                ' Phrases read before the first separator get an empty category.
                frase.categoria = currentTitle
                frase.testo = lineText
                frase.protetto = True
                frase.preferito = False
                ' The code carries the file's line count, which includes the header and blank
                ' lines, so a phrase on the fourth line of the file gets IMP4.
                frase.codice = "IMP" & counter.ToString

                ' Each call reuses the shared connection, creating and opening it only if needed.
                inserisciFrase(frase)
            End If
        End While
        End Using

    End Sub

    Public Sub convertiInXLS()

        Dim saveFile As New SaveFileDialog

        saveFile.Filter = "File Excel | *.xlsx"

        ' Nothing is read or written when the dialog is cancelled.
        If saveFile.ShowDialog() = DialogResult.OK Then

            'dichiara la lista dei risultati
            Dim listaFrasi As List(Of elementoFrase) = recuperaFrasi()

            'crea il file excel come sempre con 1 solo sheet
            Using engine As New Syncfusion.XlsIO.ExcelEngine()
                Dim application As Syncfusion.XlsIO.IApplication = engine.Excel
                application.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2013
                Dim workbook As Syncfusion.XlsIO.IWorkbook = application.Workbooks.Create(1)
                Dim sheet As Syncfusion.XlsIO.IWorksheet = workbook.Worksheets(0)

                ' Inserisce riga di intestazione
                sheet.Range("A1").Text = "GUID"
                sheet.Range("B1").Text = "PROTETTO"
                sheet.Range("C1").Text = "TESTO"
                sheet.Range("D1").Text = "TIPOLOGIA"
                sheet.Range("E1").Text = "CODICE"

                ' Row 1 holds the headers, so phrase i goes on row i + 2. ID and PREFERITO are not
                ' exported, and PROTETTO is written as the text True or False.
                For i As Integer = 0 To listaFrasi.Count - 1

                    Dim riga As String = (i + 2).ToString

                    sheet.Range("A" & riga).Text = listaFrasi(i).GUID
                    sheet.Range("B" & riga).Text = listaFrasi(i).protetto.ToString
                    sheet.Range("C" & riga).Text = listaFrasi(i).testo
                    sheet.Range("D" & riga).Text = listaFrasi(i).categoria
                    sheet.Range("E" & riga).Text = listaFrasi(i).codice

                Next

                workbook.SaveAs(saveFile.FileName)

            End Using
        End If


    End Sub


#Region " ELEMENTO FRASE "

    ''' <summary>
    ''' Holds one ArchivioTesti row, with categoria mapped to TIPOLOGIA. As a value type, it is
    ''' copied whenever it is assigned or passed ByVal.
    ''' </summary>
    Public Structure elementoFrase

        Public ID As Integer
        Public GUID As String
        Public categoria As String
        Public testo As String
        Public protetto As Boolean
        Public preferito As Boolean
        Public codice As String

    End Structure

#End Region

End Class

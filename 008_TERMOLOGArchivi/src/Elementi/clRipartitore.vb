' Maps one row of the Ripartitori table in a SQL Server Compact database to an object, and back.
' It also reads and writes the object as XML and fills a Word template with it. readFromDB runs a
' SELECT by id and passes the reader to readDataFromRecord. writeOnDB builds an UPDATE or an
' INSERT and lets saveDataOnRecord bind the same @_c1..@_c28 parameters for both. WriteXml and
' ReadXml must list the elements in the same fixed order, because the reader consumes them one
' after another. Stampa loads a template, fills its fields from the properties and saves the
' result to a temporary file.
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Data.SqlServerCe
Imports System.Text
Imports TXTextControl
Imports TERMOLOG.Strumenti


Namespace Global.TERMOLOG.Archivi.Elementi
''' <summary>
''' XmlSerializer uses the custom WriteXml and ReadXml below, because the class implements
''' IXmlSerializable; Serializable covers binary and clone-style copying of the plain property
''' fields.
''' </summary>
<Serializable()> Public Class clRipartitore
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' String properties start as "" so that WriteXml and controlloStringaDaRegistrare receive a
    ''' string even when no value was ever loaded.
    ''' </summary>
    Public Property Codice As String = ""
    ''' <summary>
    ''' The database column for this property is DurataBatteria, in singular form, and it is bound
    ''' as SqlDbType.Decimal like DtCommutazione and PMaxRad.
    ''' </summary>
    Public Property DurataBatterie As Double
    Public Property DtCommutazione As Double
    Public Property PMaxRad As Double
    Public Property Preferito As Boolean
    ''' <summary>
    ''' Zero means the object has no row yet: writeOnDB chooses INSERT when ID is not positive and
    ''' CercaConGUID is False.
    ''' </summary>
    Public Property ID As Integer
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Tipo As String = ""
    Public Property Descrizione As String = ""
    Public Property Note As String = ""
    Public Property Immagine As String = ""
    Public Property Capitolato As String = ""
    Public Property LetturaDati As String = ""
    Public Property SondaEsterna As Boolean
    Public Property L As Integer
    Public Property H As Integer
    Public Property P As Integer
    Public Property Tmin As Integer
    Public Property Tmax As Integer

    ''' <summary>
    ''' Has no initializer, but New assigns a fresh value; writeOnDB uses it as the row key when
    ''' CercaConGUID is True.
    ''' </summary>
    Public Property GUID As String
    Public Property Cloud As Boolean
    ''' <summary>
    ''' New sets this to Now, but saveDataOnRecord stores the current time in the column instead of
    ''' this value, and writeOnDB never updates the property.
    ''' </summary>
    Public Property DataModifica As DateTime
    Public Property Autore As String = ""
    Public Property Percorso As String = ""
    Public Property Visibile As Boolean
    Public Property Bloccato As Boolean
    Public Property Programma As String = ""
    Public Property RicavatoDa As String = ""

    ''' <summary>
    ''' Returns the loaded ID, or 0 when nothing was found or the read failed. ID is reset first so
    ''' that 0 is the signal. Example: readFromDB(5) with a row whose id is 5 returns 5; with no
    ''' such row it returns 0 and the other properties keep their previous values. Without a
    ''' connection argument it opens its own through getConnection and closes it on every exit path.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        ID = 0
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = getConnection()
            closeConnection = True
        End If

        ' A passed-in connection that is closed is not opened here, so callers sharing a
        ' connection must open it beforehand.
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            ' quando c'è un id nullo esce. meglio istanziare un nuovo oggetto vuoto
            If closeConnection AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            ' Exceptions are logged and swallowed, so callers only see the return value.
            Try
                cmd.CommandText = "SELECT * FROM [Ripartitori] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id

                Dim tabella As SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first row is read, because the WHERE clause matches a single id.
                If tabella.Read Then
                    readDataFromRecord(tabella)
                End If
                tabella.Close()

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeConnection Then connection.Close()
            End Try
        End Using
        Return ID
    End Function

    ''' <summary>
    ''' Copies each non-null column into its property, and a NULL column leaves the property as it
    ''' was (default or earlier value). The reader must expose every column named here, as the
    ''' SELECT * in readFromDB does. It is public so code that iterates its own reader over this
    ''' table can fill objects row by row.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)
        If tabella("id") IsNot DBNull.Value Then
            ID = CInt(tabella("id"))
        End If
        If tabella("Marca") IsNot DBNull.Value Then
            Marca = CStr(tabella("Marca"))
        End If
        If tabella("Modello") IsNot DBNull.Value Then
            Modello = CStr(tabella("Modello"))
        End If
        If tabella("Tipo") IsNot DBNull.Value Then
            Tipo = CStr(tabella("Tipo"))
        End If
        If tabella("Descrizione") IsNot DBNull.Value Then
            Descrizione = CStr(tabella("Descrizione"))
        End If
        If tabella("Codice") IsNot DBNull.Value Then
            Codice = CStr(tabella("Codice"))
        End If
        If tabella("Note") IsNot DBNull.Value Then
            Note = CStr(tabella("Note"))
        End If
        If tabella("Immagine") IsNot DBNull.Value Then
            Immagine = CStr(tabella("Immagine"))
        End If
        If tabella("Capitolato") IsNot DBNull.Value Then
            Capitolato = CStr(tabella("Capitolato"))
        End If
        If tabella("LetturaDati") IsNot DBNull.Value Then
            LetturaDati = CStr(tabella("LetturaDati"))
        End If
        If tabella("SondaEsterna") IsNot DBNull.Value Then
            SondaEsterna = CBool(tabella("SondaEsterna"))
        End If
        If tabella("L") IsNot DBNull.Value Then
            L = CInt(tabella("L"))
        End If
        If tabella("H") IsNot DBNull.Value Then
            H = CInt(tabella("H"))
        End If
        If tabella("P") IsNot DBNull.Value Then
            P = CInt(tabella("P"))
        End If
        If tabella("Tmin") IsNot DBNull.Value Then
            Tmin = CInt(tabella("Tmin"))
        End If
        If tabella("Tmax") IsNot DBNull.Value Then
            Tmax = CInt(tabella("Tmax"))
        End If
        ' The column name differs in case from the property DtCommutazione.
        If tabella("Dtcommutazione") IsNot DBNull.Value Then
            DtCommutazione = CDbl(tabella("Dtcommutazione"))
        End If
        If tabella("PMaxRad") IsNot DBNull.Value Then
            PMaxRad = CDbl(tabella("PMaxRad"))
        End If
        If tabella("DurataBatteria") IsNot DBNull.Value Then
            DurataBatterie = CDbl(tabella("DurataBatteria"))
        End If
        If tabella("GUID") IsNot DBNull.Value Then
            GUID = CStr(tabella("GUID"))
        End If
        If tabella("Cloud") IsNot DBNull.Value Then
            Cloud = CBool(tabella("Cloud"))
        End If
        If tabella("DataModifica") IsNot DBNull.Value Then
            DataModifica = CDate(tabella("DataModifica"))
        End If
        If tabella("Autore") IsNot DBNull.Value Then
            Autore = CStr(tabella("Autore"))
        End If
        If tabella("Percorso") IsNot DBNull.Value Then
            Percorso = CStr(tabella("Percorso"))
        End If
        If tabella("Visibile") IsNot DBNull.Value Then
            Visibile = CBool(tabella("Visibile"))
        End If
        If tabella("Bloccato") IsNot DBNull.Value Then
            Bloccato = CBool(tabella("Bloccato"))
        End If
        If tabella("Programma") IsNot DBNull.Value Then
            Programma = CStr(tabella("Programma"))
        End If
        If tabella("RicavatoDa") IsNot DBNull.Value Then
            RicavatoDa = CStr(tabella("RicavatoDa"))
        End If
        If tabella("Preferito") IsNot DBNull.Value Then
            Preferito = CBool(tabella("Preferito"))
        End If
    End Sub

    ''' <summary>
    ''' Returns the row id: the current ID after an UPDATE, the new identity after an INSERT, and 0
    ''' when there is no usable connection or when an exception is logged, since the function then
    ''' ends without a Return. The method never assigns Me.ID, so after an insert the caller must
    ''' store the returned value to make later saves update that row. Example: ID = 0 with
    ''' CercaConGUID False inserts a row and returns, say, 42. ID = 0 with CercaConGUID True updates
    ''' by GUID and returns 0.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = getConnection()
            closeConnection = True
        End If

        ' As in readFromDB, a closed connection passed by the caller is not opened, and the method
        ' returns 0.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim cmdSQL As New StringBuilder
                ' A positive ID or a GUID lookup means the row already exists, so an UPDATE is
                ' built; otherwise an INSERT is built.
                If Me.ID > 0 OrElse CercaConGUID Then
                    'devo aggiornare un record esistente
                    cmdSQL.Append("UPDATE [Ripartitori] SET ")
                    ' Placeholders @_c1..@_c28 must match the names and types bound in
                    ' saveDataOnRecord; @_c0 is kept for the WHERE key.
                    cmdSQL.Append("Marca=@_c1,")
                    cmdSQL.Append("Modello=@_c2,")
                    cmdSQL.Append("Tipo=@_c3,")
                    cmdSQL.Append("Descrizione=@_c4,")
                    cmdSQL.Append("Codice=@_c5,")
                    cmdSQL.Append("Note=@_c6,")
                    cmdSQL.Append("Immagine=@_c7,")
                    cmdSQL.Append("Capitolato=@_c8,")
                    cmdSQL.Append("LetturaDati=@_c9,")
                    cmdSQL.Append("SondaEsterna=@_c10,")
                    cmdSQL.Append("L=@_c11,")
                    cmdSQL.Append("H=@_c12,")
                    cmdSQL.Append("P=@_c13,")
                    cmdSQL.Append("Tmin=@_c14,")
                    cmdSQL.Append("Tmax=@_c15,")
                    cmdSQL.Append("Dtcommutazione=@_c16,")
                    cmdSQL.Append("PMaxRad=@_c17,")
                    cmdSQL.Append("DurataBatteria=@_c18,")
                    cmdSQL.Append("GUID=@_c19,")
                    cmdSQL.Append("Cloud=@_c20,")
                    cmdSQL.Append("DataModifica=@_c21,")
                    cmdSQL.Append("Autore=@_c22,")
                    cmdSQL.Append("Percorso=@_c23,")
                    cmdSQL.Append("Visibile=@_c24,")
                    cmdSQL.Append("Bloccato=@_c25,")
                    cmdSQL.Append("Programma=@_c26,")
                    cmdSQL.Append("RicavatoDa=@_c27,")
                    cmdSQL.Append("Preferito=@_c28")

                    cmdSQL.Append(" WHERE ")
                    ' With a GUID lookup the ID property is ignored, and every row carrying this
                    ' GUID is updated.
                    If CercaConGUID Then
                        cmdSQL.Append("[GUID]=@_c0")
                        cmd.CommandText = cmdSQL.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        cmdSQL.Append("[id]=@_c0")
                        cmd.CommandText = cmdSQL.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.ID
                    End If
                Else
                    'devo creare un nuovo record
                    cmdSQL.Append("INSERT INTO [Ripartitori] (")
                    cmdSQL.Append("Marca,")
                    cmdSQL.Append("Modello,")
                    cmdSQL.Append("Tipo,")
                    cmdSQL.Append("Descrizione,")
                    cmdSQL.Append("Codice,")
                    cmdSQL.Append("Note,")
                    cmdSQL.Append("Immagine,")
                    cmdSQL.Append("Capitolato,")
                    cmdSQL.Append("LetturaDati,")
                    cmdSQL.Append("SondaEsterna,")
                    cmdSQL.Append("L,")
                    cmdSQL.Append("H,")
                    cmdSQL.Append("P,")
                    cmdSQL.Append("Tmin,")
                    cmdSQL.Append("Tmax,")
                    cmdSQL.Append("Dtcommutazione,")
                    cmdSQL.Append("PMaxRad,")
                    cmdSQL.Append("DurataBatteria,")
                    cmdSQL.Append("GUID,")
                    cmdSQL.Append("Cloud,")
                    cmdSQL.Append("DataModifica,")
                    cmdSQL.Append("Autore,")
                    cmdSQL.Append("Percorso,")
                    cmdSQL.Append("Visibile,")
                    cmdSQL.Append("Bloccato,")
                    cmdSQL.Append("Programma,")
                    cmdSQL.Append("RicavatoDa,")
                    cmdSQL.Append("Preferito")
                    ' The INSERT uses the same 28 placeholders as the UPDATE, so one binding
                    ' routine serves both statements.
                    cmdSQL.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28)")

                    cmd.CommandText = cmdSQL.ToString
                End If

                ' Bound after CommandText is set; for an UPDATE the @_c0 key parameter is already
                ' in the collection.
                saveDataOnRecord(cmd)

                cmd.ExecuteNonQuery()

                If Me.ID > 0 OrElse CercaConGUID Then
                    Return ID
                Else
                    ' Runs on the same command and connection right after the insert, so
                    ' @@IDENTITY gives the id generated by that INSERT; the parameters still
                    ' attached are not used by this query.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Return CInt(cmd.ExecuteScalar)
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeConnection Then connection.Close()
            End Try

        End Using
    End Function

    ''' <summary>
    ''' Binds every column value for both the INSERT and the UPDATE. Text goes through
    ''' controlloStringaDaRegistrare with False before storage. Because of On Error Resume Next, a
    ''' line that raises an error is skipped and the next binding still runs.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(LetturaDati, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Bit)).Value = SondaEsterna
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Int)).Value = L
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Int)).Value = H
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Int)).Value = P
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Int)).Value = Tmin
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Int)).Value = Tmax
        ' The Double properties from here to @_c18 are sent as Decimal parameters.
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = DtCommutazione
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = PMaxRad
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = DurataBatterie
        ' The GUID is bound as it is, without controlloStringaDaRegistrare, since it is also the
        ' lookup key for GUID updates.
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.Bit)).Value = Cloud
        ' The stored modification time is always the moment of saving, not the DataModifica
        ' property.
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.DateTime)).Value = Now
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.Bit)).Value = Preferito
    End Sub

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes a Ripartitori element with one child per property, in the exact order ReadXml
    ''' expects. Codice, DtCommutazione, PMaxRad and DurataBatterie are not written, and ReadXml
    ''' does not look for them. Adding a field therefore means adding it at the same position in
    ''' both methods.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' A failing write is skipped and the remaining elements are still written.
        On Error Resume Next
        writer.WriteStartElement("Ripartitori")
        writer.WriteElementString("ID", CStr(ID))
        writer.WriteElementString("Marca", Marca)
        writer.WriteElementString("Modello", Modello)
        writer.WriteElementString("Tipo", Tipo)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Immagine", Immagine)
        writer.WriteElementString("Capitolato", Capitolato)
        writer.WriteElementString("LetturaDati", LetturaDati)
        ' CStr of a Boolean yields "True" or "False", which CBool in ReadXml parses back.
        writer.WriteElementString("SondaEsterna", CStr(SondaEsterna))
        writer.WriteElementString("L", CStr(L))
        writer.WriteElementString("H", CStr(H))
        writer.WriteElementString("P", CStr(P))
        writer.WriteElementString("Tmin", CStr(Tmin))
        writer.WriteElementString("Tmax", CStr(Tmax))
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Cloud", CStr(Cloud))
        ' CStr and CDate both use the current culture, so a date written under one culture is read
        ' back reliably only under the same culture.
        writer.WriteElementString("DataModifica", CStr(DataModifica))
        writer.WriteElementString("Autore", Autore)
        writer.WriteElementString("Percorso", Percorso)
        writer.WriteElementString("Visibile", CStr(Visibile))
        writer.WriteElementString("Bloccato", CStr(Bloccato))
        writer.WriteElementString("Programma", Programma)
        writer.WriteElementString("RicavatoDa", RicavatoDa)
        writer.WriteElementString("Preferito", CStr(Preferito))
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Reads the layout produced by WriteXml. ReadElementString takes the elements strictly in
    ''' sequence. With On Error Resume Next, a missing or out-of-order element skips that assignment
    ''' and reading continues. Properties not present in the XML keep the values set by New or
    ''' earlier code.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' A reader that has not yet moved has an empty Name, so MoveToContent positions it on the
        ' root element before the name check.
        If reader.Name = "" Then
            reader.MoveToContent()
        End If

        ' Anything other than a Ripartitori element leaves the object untouched.
        If reader.Name = "Ripartitori" Then
            reader.ReadStartElement("Ripartitori")
            ID = CInt(reader.ReadElementString("ID"))
            Marca = reader.ReadElementString("Marca")
            Modello = reader.ReadElementString("Modello")
            Tipo = reader.ReadElementString("Tipo")
            Descrizione = reader.ReadElementString("Descrizione")
            Note = reader.ReadElementString("Note")
            Immagine = reader.ReadElementString("Immagine")
            Capitolato = reader.ReadElementString("Capitolato")
            LetturaDati = reader.ReadElementString("LetturaDati")
            SondaEsterna = CBool(reader.ReadElementString("SondaEsterna"))
            L = CInt(reader.ReadElementString("L"))
            H = CInt(reader.ReadElementString("H"))
            P = CInt(reader.ReadElementString("P"))
            Tmin = CInt(reader.ReadElementString("Tmin"))
            Tmax = CInt(reader.ReadElementString("Tmax"))
            GUID = reader.ReadElementString("GUID")
            Cloud = CBool(reader.ReadElementString("Cloud"))
            DataModifica = CDate(reader.ReadElementString("DataModifica"))
            Autore = reader.ReadElementString("Autore")
            Percorso = reader.ReadElementString("Percorso")
            Visibile = CBool(reader.ReadElementString("Visibile"))
            Bloccato = CBool(reader.ReadElementString("Bloccato"))
            Programma = reader.ReadElementString("Programma")
            RicavatoDa = reader.ReadElementString("RicavatoDa")
            Preferito = CBool(reader.ReadElementString("Preferito"))
            ' Consumes the closing tag so the reader ends up after this object, ready for the next
            ' sibling.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Shallow copy: every property is a value type or an immutable string, so the copy does not
    ''' share mutable state. It keeps the same ID and GUID, though, so saving the copy with
    ''' writeOnDB updates the original's row.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim temp As clRipartitore = DirectCast(Me.MemberwiseClone(), clRipartitore)
        Return temp
    End Function

    ''' <summary>
    ''' Every new instance gets its own GUID and a current DataModifica; readDataFromRecord and
    ''' ReadXml overwrite them when the source has values.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid().ToString
        DataModifica = Now
    End Sub

    ''' <summary>
    ''' Fills the Scheda_ripartitore.doc template from the templates folder and returns the path of
    ''' the saved copy. Each call writes to the same temporary file name, overwriting the previous
    ''' result. With On Error Resume Next, errors are skipped and the path is returned whether or
    ''' not the save succeeded.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next
        Dim docFile As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_ripartitore.doc")

        Dim TextControl1 As New TXTextControl.TextControl()
        ' Creates the control's handle so it can load and edit a document without being shown on a
        ' form.
        TextControl1.CreateControl()

        Dim loadSettings As New TXTextControl.LoadSettings()
        ' Makes Word fields in the template appear in the ApplicationFields collection used below.
        loadSettings.ApplicationFieldFormat = ApplicationFieldFormat.MSWordWriter
        ' The template path ends in .doc, so the MSWord branch runs; the .docx branch loads
        ' WordprocessingML if the template name changes.
        If docFile.ToLower.EndsWith(".docx") Then
            TextControl1.Load(docFile, StreamType.WordprocessingML, loadSettings)
        Else
            TextControl1.Load(docFile, StreamType.MSWord, loadSettings)
        End If

        ' Each field is cleared first, so fields with an unrecognised name end up empty. Names are
        ' compared case-insensitively by upper-casing both sides; Parameters(0) holds the field
        ' name.
        For Each fields As ApplicationField In TextControl1.ApplicationFields
            fields.Text = ""
            Select Case fields.Parameters(0).ToUpper
                Case "ImmagineRipartitore".ToUpper
                    Dim fileImmagine = Me.Immagine
                    ' A value without a backslash is treated as a bare file name in the images
                    ' folder, for example "r1.jpg" becomes Folder_ImmaginiPonti\r1.jpg; a value
                    ' with a backslash is used as a full path.
                    If Not fileImmagine.Contains("\") Then
                        fileImmagine = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, fileImmagine)
                    End If
                    ' When the image file does not exist, the field simply stays empty.
                    If IO.File.Exists(fileImmagine) Then
                        ' Moving the selection to the field start places the image where the field
                        ' was.
                        TextControl1.Selection.Start = fields.Start
                        GestoreTxtControl.InserisciImmagine(TextControl1, fileImmagine, True, 70, 70)
                    End If

                Case "ProduttoreRipartitore".ToUpper
                    fields.Text = Me.Marca
                Case "ModelloRipartitore".ToUpper
                    fields.Text = Me.Modello
            End Select
        Next

        ' The fixed name means a second call overwrites the file returned by the first.
        Dim strFileTemp As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "Ripartitore.doc")
        GestoreTxtControl.SalvaFile(TextControl1, strFileTemp)
        ' Disposed only after saving, because SalvaFile reads from the control.
        TextControl1.Dispose()

        Return strFileTemp
    End Function

End Class
End Namespace

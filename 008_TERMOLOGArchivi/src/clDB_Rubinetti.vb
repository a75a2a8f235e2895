' Loads radiator rows from the Caloriferi table of a SQL Server CE database into a list, and
' defines a serializable tap object that moves between a Rubinetti row, XML, a filled print
' template and a deep copy. Each database method either uses the connection it is given or opens
' one through clHelperDBSqlCE.getConnection, and it closes a connection only when it opened it. In
' clRubinetto, readFromDB fetches one row by id and hands the reader to readDataFromRecord.
' writeOnDB builds an UPDATE or an INSERT, fills its parameters through saveDataOnRecord, and
' returns the stored id. Stampa fills a document template from the properties, and Clone copies
' the object through binary serialization.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

''' <summary>
''' A list of radiators filled by readFromDB. Rows are appended to what the list already holds, so a
''' second call without clearing the list adds the same rows again.
''' </summary>
Public Class clCollezioneRadiatori
    Inherits List(Of clRadiatore)
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Picks one of three filters. If _id is above 0, only that id is selected and _trova is
    ''' ignored. Otherwise a non-empty _trova matches marca or modello anywhere in the text.
    ''' Otherwise every row is read. Errors are logged and not rethrown, so the list may be left
    ''' partly filled.
    ''' </summary>
    Public Sub readFromDB(connection As SqlCeConnection, _trova As String, Optional ordine As String = " ASC", Optional _id As Integer = 0)
        ' Set to True only when this method opened the connection, so it never closes a connection
        ' the caller owns.
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            closeConnection = True
        End If

        ' A connection passed in closed or broken is not opened here; the method returns and the
        ' list stays as it was.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM Caloriferi"
                If _id > 0 Then
                    ' _id is an Integer, so only digits are concatenated into the SQL text.
                    cmd.CommandText &= " WHERE Id=" & _id.ToString
                Else
                    If _trova <> "" Then
                        cmd.CommandText &= " WHERE [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                        ' The search text is wrapped in wildcards for a substring match, so "Alu"
                        ' becomes "%Alu%". The one parameter serves both LIKE tests.
                        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If
                End If

                ' Only " ASC" or " DESC" can reach the SQL text, and the caller's string is never
                ' concatenated. Trimming and upper-casing make " desc " give " DESC"; any other
                ' value, including an empty one, gives ascending order.
                Dim direzione As String = If(UCase(Trim(ordine)) = "DESC", " DESC", " ASC")
                ' The same direction is applied to all three sort keys, so " DESC" yields "ORDER
                ' BY Marca  DESC,modello  DESC, Qn  DESC".
                cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, Qn {0}", direzione)
                Using reader As SqlCeDataReader = cmd.ExecuteReader
                    While reader.Read
                        Dim radiatore As New clRadiatore
                        radiatore.readDataFromRecord(reader)
                        Me.Add(radiatore)
                    End While
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeConnection Then
                    connection.Close()
                End If
            End Try
        End Using
    End Sub
End Class


<Serializable()> Public Class clRubinetto
    Inherits clClasseBase
    Implements ICloneable
    ''' <summary>
    ''' Stored in the database as its integer value (0 and 1) and turned into words by Stampa.
    ''' </summary>
    Public Enum E_TIPO_RUBINETTO
        Rubinetto_a_maschio
        Rubinetto_Diritto
    End Enum
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Diametro As Single
    Public Property DiametroCommerciale As String = ""
    Public Property TipoRubinetto As E_TIPO_RUBINETTO

    ''' <summary>
    ''' Tags the instance with its object kind in the base class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RUBINETTO
    End Sub

    Public Overrides Function GetSchema() As XmlSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the elements in exactly the order WriteXml writes them, after the base fields, because
    ''' ReadElementString expects the named element next. With On Error Resume Next, a failing
    ''' element skips only that assignment and leaves the property at its earlier value.
    ''' </summary>
    Public Overrides Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)
        Me.Descrizione = reader.ReadElementString("Descrizione")
        Me.Marca = reader.ReadElementString("Marca")
        Me.Modello = reader.ReadElementString("Modello")
        ' Val only accepts '.' as the decimal separator, so a value written with a comma is
        ' normalised first: "12,5" becomes "12.5" and then 12.5.
        Me.Diametro = Val(Replace(reader.ReadElementString("Diametro"), ",", "."))
        Me.Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))
        ' The text is converted to the enum implicitly, so "1" gives Rubinetto_Diritto.
        Me.TipoRubinetto = reader.ReadElementString("TipoRubinetto")
    End Sub

    Public Overrides Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        ' The Single is turned into text with the current culture, which may put a comma as the
        ' separator; ReadXml allows for that.
        writer.WriteElementString("Diametro", Me.Diametro)
        writer.WriteElementString("Costo", Me.Costo)
        writer.WriteElementString("TipoRubinetto", Me.TipoRubinetto)
    End Sub


    ''' <summary>
    ''' Returns the id that was loaded, or 0 when _id is 0, there is no usable connection, no row
    ''' matches or the query fails. idDB is reset first so that a missing row cannot return an
    ''' earlier id, while the other properties keep their old values.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional connection As SqlCeConnection = Nothing) As Integer
        Me.idDB = 0
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            closeConnection = True
        End If
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            ' Closes a self-opened connection before the early return.
            If closeConnection AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Rubinetti] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                ' Only the first matching row is copied into this object.
                If reader.Read Then
                    readDataFromRecord(reader)
                End If
                reader.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeConnection Then
                    connection.Close()
                End If
            End Try
        End Using
        Return Me.idDB
    End Function

    ''' <summary>
    ''' Copies each column into its property only when the column is not DBNull. A null column
    ''' therefore leaves the property as it was. Every column named here must exist in the reader,
    ''' or the indexer throws; the SELECT * on Rubinetti meets this.
    ''' </summary>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)
        If tabella("id") IsNot DBNull.Value Then Me.idDB = tabella("id")
        If tabella("Descrizione") IsNot DBNull.Value Then Me.Descrizione = tabella("Descrizione")
        If tabella("Marca") IsNot DBNull.Value Then Me.Marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then Me.Modello = tabella("Modello")
        If tabella("Diametro") IsNot DBNull.Value Then Me.Diametro = tabella("Diametro")
        If tabella("Materiale") IsNot DBNull.Value Then Me.Materiale = tabella("Materiale")
        If tabella("Costo") IsNot DBNull.Value Then Me.Costo = tabella("Costo")
        ' The integer is cast to the enum without a range check, so a value other than 0 or 1 is
        ' kept as it is.
        If tabella("TipoRubinetto") IsNot DBNull.Value Then Me.TipoRubinetto = CType(tabella("TipoRubinetto"), E_TIPO_RUBINETTO)
        If tabella("Preferito") IsNot DBNull.Value Then Me.Preferito = tabella("Preferito")
        If tabella("dataModifica") IsNot DBNull.Value Then Me.DataModifica = tabella("dataModifica")
        If tabella("guid") IsNot DBNull.Value Then Me.GUID = tabella("guid")
        If tabella("note") IsNot DBNull.Value Then Me.Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Me.Immagine = tabella("immagine")
        If tabella("kv001") IsNot DBNull.Value Then Me.kv001 = tabella("kv001")
        If tabella("Csi") IsNot DBNull.Value Then Me.Csi = tabella("Csi")
        If tabella("Autore") IsNot DBNull.Value Then Me.Autore = tabella("Autore")
        If tabella("Codice") IsNot DBNull.Value Then Me.codice = tabella("Codice")
        If tabella("Protetto") IsNot DBNull.Value Then Me.Protetto = tabella("Protetto")
        If tabella("Visibile") IsNot DBNull.Value Then Me.Visibile = tabella("Visibile")
        If tabella("Bloccato") IsNot DBNull.Value Then Me.Bloccato = tabella("Bloccato")
        If tabella("Programma") IsNot DBNull.Value Then Me.Programma = tabella("Programma")
        If tabella("RicavatoDa") IsNot DBNull.Value Then Me.RicavatoDa = tabella("RicavatoDa")
        If tabella("Percorso") IsNot DBNull.Value Then Me.Percorso = tabella("Percorso")
        If tabella("Cloud") IsNot DBNull.Value Then Me.Cloud = tabella("Cloud")
        If tabella("Capitolato") IsNot DBNull.Value Then Me.Capitolato = tabella("Capitolato")
        ' The column Metodo maps to MetodoDiCalcolo, matching parameter @_c25 in writeOnDB.
        If tabella("Metodo") IsNot DBNull.Value Then Me.MetodoDiCalcolo = tabella("Metodo")
        If tabella("DiametroCommerciale") IsNot DBNull.Value Then Me.DiametroCommerciale = tabella("DiametroCommerciale")
    End Sub

    ''' <summary>
    ''' Copies only the technical and descriptive data. The target keeps its own id, GUID, dates,
    ''' notes, author, code and flag fields, so it stays a separate record.
    ''' </summary>
    Public Sub CopiaDa(elemento As clRubinetto)
        Me.TipoRubinetto = elemento.TipoRubinetto
        Me.kv001 = elemento.kv001
        Me.Diametro = elemento.Diametro
        Me.Csi = elemento.Csi
        Me.Costo = elemento.Costo
        Me.MetodoDiCalcolo = elemento.MetodoDiCalcolo
        Me.DiametroCommerciale = elemento.DiametroCommerciale
        Me.Materiale = elemento.Materiale
        Me.Marca = elemento.Marca
        Me.Modello = elemento.Modello
        Me.Immagine = elemento.Immagine
        Me.Descrizione = elemento.Descrizione
    End Sub

    ''' <summary>
    ''' Updates when idDB is above 0 or CercaConGUID is set, and inserts otherwise. It returns idDB
    ''' after an update, which can be 0 when updating by GUID, or the new identity after an insert.
    ''' It returns 0 when an error is logged. idDB itself is not changed, so the caller must store
    ''' the returned id.
    ''' </summary>
    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            closeConnection = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If
        Dim ID_Registrato As Integer
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim _query As New Text.StringBuilder
                If Me.idDB > 0 OrElse CercaConGUID Then
                    _query.Append("UPDATE [Rubinetti] SET ")
                    _query.Append("Descrizione=@_c1,")
                    _query.Append("Marca=@_c2,")
                    _query.Append("Modello=@_c3,")
                    _query.Append("Diametro=@_c4,")
                    _query.Append("Materiale=@_c5,")
                    _query.Append("Costo=@_c6,")
                    _query.Append("TipoRubinetto=@_c7,")
                    _query.Append("Preferito=@_c8,")
                    _query.Append("dataModifica=@_c9,")
                    _query.Append("guid=@_c10,")
                    _query.Append("note=@_c11,")
                    _query.Append("immagine=@_c12,")
                    _query.Append("kv001=@_c13,")
                    _query.Append("Csi=@_c14,")
                    _query.Append("Autore=@_c15,")
                    _query.Append("Codice=@_c16,")
                    _query.Append("Protetto=@_c17,")
                    _query.Append("Visibile=@_c18,")
                    _query.Append("Bloccato=@_c19,")
                    _query.Append("Programma=@_c20,")
                    _query.Append("RicavatoDa=@_c21,")
                    _query.Append("Percorso=@_c22,")
                    _query.Append("Cloud=@_c23,")
                    _query.Append("Capitolato=@_c24,")
                    _query.Append("Metodo=@_c25,")
                    _query.Append("DiametroCommerciale=@_c26")
                    _query.Append(" WHERE ")
                    ' GUID matching takes precedence over the id even when idDB is set, and it
                    ' updates every row carrying that GUID.
                    If CercaConGUID Then
                        _query.Append("[GUID]=@_c0")
                        cmd.CommandText = _query.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        _query.Append("[id]=@_c0")
                        cmd.CommandText = _query.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.idDB
                    End If
                Else
                    _query.Append("INSERT INTO [Rubinetti] (")
                    _query.Append("Descrizione,")
                    _query.Append("Marca,")
                    _query.Append("Modello,")
                    _query.Append("Diametro,")
                    _query.Append("Materiale,")
                    _query.Append("Costo,")
                    _query.Append("TipoRubinetto,")
                    _query.Append("Preferito,")
                    _query.Append("dataModifica,")
                    _query.Append("[guid],")
                    _query.Append("note,")
                    _query.Append("immagine,")
                    _query.Append("kv001,")
                    _query.Append("Csi,")
                    _query.Append("Autore,")
                    _query.Append("Codice,")
                    _query.Append("Protetto,")
                    _query.Append("Visibile,")
                    _query.Append("Bloccato,")
                    _query.Append("Programma,")
                    _query.Append("RicavatoDa,")
                    _query.Append("Percorso,")
                    _query.Append("Cloud,")
                    _query.Append("Capitolato,")
                    _query.Append("Metodo,")
                    _query.Append("DiametroCommerciale")
                    ' The placeholders @_c1 to @_c26 follow the column list in order. The UPDATE
                    ' uses the same names, so saveDataOnRecord serves both statements, and only
                    ' the UPDATE adds @_c0.
                    _query.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26)")
                    cmd.CommandText = _query.ToString
                End If
                ' Parameters are added by name after the text is set; they are bound when the
                ' command runs.
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()
                If Me.idDB > 0 OrElse CercaConGUID Then
                    ID_Registrato = Me.idDB
                Else
                    ' Reuses the same command on the same connection so that @@IDENTITY returns
                    ' the key just generated by the insert. The parameters still attached are not
                    ' referenced by this text.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    ID_Registrato = cmd.ExecuteScalar()
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeConnection Then
                    connection.Close()
                End If
            End Try
        End Using
        Return ID_Registrato
    End Function

    ''' <summary>
    ''' Adds the 26 named parameters used by both statements. Text fields first pass through
    ''' ControlliStringhe.controlloStringaDaRegistrare. With On Error Resume Next, a failing line is
    ''' skipped and its parameter can be missing when the command runs.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.Diametro
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Int)).Value = Me.TipoRubinetto
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Bit)).Value = Me.Preferito
        ' The modification date is always the current time, not the DataModifica property.
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.DateTime)).Value = Now
        ' The GUID is passed without the string check applied to the other text fields.
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = Me.GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Me.kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Me.Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Int)).Value = Me.MetodoDiCalcolo
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.DiametroCommerciale, False)

    End Sub

    ''' <summary>
    ''' Loads a template, fills its application fields from this tap, adds a footer, and saves the
    ''' result to a fixed temp file whose path it returns. Each call overwrites the file from the
    ''' previous call. Because the template name ends in ".doc", the MSWord load branch is the one
    ''' taken.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next
        Dim templatePath As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_Rubinetto.doc")
        Dim TxTc As New TextControl
        TxTc.CreateControl()

        Dim ls As New TXTextControl.LoadSettings With {
            .ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        }

        If templatePath.ToLower.EndsWith(".docx") Then
            TxTc.Load(templatePath, StreamType.WordprocessingML, ls)
        Else
            TxTc.Load(templatePath, StreamType.MSWord, ls)
        End If

        For Each af As TXTextControl.ApplicationField In TxTc.ApplicationFields
            ' Every field is cleared first, so a field whose name matches no case prints empty.
            af.Text = ""
            ' Field names are compared upper-cased on both sides, so the match ignores case; the
            ' first parameter holds the name.
            Select Case af.Parameters(0).ToUpper
                Case "ImmagineRubinetti".ToUpper
                    Dim file_immagine As String = Immagine
                    ' A bare file name is looked up in Folder_ImmaginiPonti, while a value
                    ' containing a backslash is used as given. If the file does not exist, the
                    ' field stays empty.
                    If Not file_immagine.Contains("\") Then file_immagine = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, file_immagine)
                    If IO.File.Exists(file_immagine) Then
                        TxTc.Selection.Start = af.Start
                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(file_immagine)
                        Dim larghezzaPagina_Inch As Double = TxTc.Sections.GetItem.Format.PageSize.Width
                        Dim larghezzaImmagine_Inch As Double = img.Width * 0.026458
                        ' Scales the image against the page width, with 0.3 as a fixed factor.
                        ' With a page width of 600, an image 500 pixels wide and a factor of 1:
                        ' 15.24 / 13.229 = 1.152, times 0.3 gives 0.3456, times 100 gives 34.56,
                        ' and CInt gives 35. The same value is passed for both scale arguments.
                        Dim percentuale As Double = 100 * (0.3 * (larghezzaPagina_Inch * 0.0254) / larghezzaImmagine_Inch) * GestoreTxtControl.MaggiorazioneCaratteri
                        ' The image is loaded only to read its width, and it is released before
                        ' being inserted from the file.
                        img.Dispose()
                        GestoreTxtControl.InserisciImmagine(TxTc, file_immagine, True, CInt(percentuale), CInt(percentuale))
                    End If
                Case "DescrizioneRubinetti".ToUpper
                    af.Text = Me.Descrizione
                Case "ProduttoreRubinetti".ToUpper
                    af.Text = Me.Marca
                Case "ModelloRubinetti".ToUpper
                    af.Text = Me.Modello
                Case "MarcaRubinetti".ToUpper
                    af.Text = Me.Marca
                Case "Rubinetti".ToUpper
                    af.Text = Me.Descrizione
                Case "Materiale_Rubinetti".ToUpper
                    af.Text = Me.Materiale
                Case "Diametro_Rubinetti".ToUpper
                    ' Diametro and Costo use default number formatting, while csi is fixed to one
                    ' decimal, so 1.26 prints as 1.3.
                    af.Text = Me.Diametro
                Case "Costo_Rubinetti".ToUpper
                    af.Text = Me.Costo
                Case "csi".ToUpper
                    af.Text = Me.Csi.ToString("0.0")
                ' Any value other than Rubinetto_a_maschio prints as "Rubinetto diritto".
                Case "Tipo_Rubinetti".ToUpper
                    If Me.TipoRubinetto = E_TIPO_RUBINETTO.Rubinetto_a_maschio Then
                        af.Text = "Rubinetto a maschio"
                    Else
                        af.Text = "Rubinetto diritto"
                    End If
            End Select
        Next
        ' Assigning to the function name sets the return value before the file is saved to it.
        Stampa = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "Rubinetto.doc")
        StampaGenerica.AggiungiPieDiPagina(TxTc, False, False, Nothing)
        GestoreTxtControl.SalvaFile(TxTc, Stampa)
        TxTc.Dispose()
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Makes a deep copy by serializing the whole object graph, so the base class and every
        ' field must be serializable. With On Error Resume Next, a failure leaves ret as Nothing,
        ' and that is what is returned.
        On Error Resume Next
        Dim mem As New IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        formatter.Serialize(mem, Me)
        ' Serialize leaves the stream at its end, so it is rewound before reading back.
        mem.Seek(0, IO.SeekOrigin.Begin)
        Dim ret As clRubinetto = formatter.Deserialize(mem)
        mem.Close()
        Return ret
    End Function
End Class

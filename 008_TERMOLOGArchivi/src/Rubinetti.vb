' Loads valve-style records from a SQL Server CE database into typed lists, and maps single rows
' of table [T] to clT objects that can also be written back, round-tripped through XML, cloned and
' printed from a Word template. Both collection classes share one flow: obtain a connection (their
' own if none is given), build a filtered and ordered SELECT, and hand each reader row to the
' element's readDataFromRecord. clT.writeOnDB chooses UPDATE or INSERT, then fills the same
' numbered parameters through saveDataOnRecord, so the SQL text and the parameter list must stay
' aligned. Errors in database work are logged through LogWriter and not rethrown.
Imports TERMOLOG.Strumenti

''' <summary>
''' collezione
''' </summary>
Public Class clCollezioneRubinetti
    Inherits List(Of clRubinetto)

    ''' <summary>
    ''' Appends every matching Rubinetti row to this list without clearing it first, so calling
    ''' twice on the same instance accumulates rows. A connection passed in is left open for the
    ''' caller; only one obtained from clHelperDBSqlCE is closed here.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, _trova As String, Optional ByVal ordine As String = " ASC", Optional _id As Integer = 0)
        Dim _chiudi As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            _chiudi = True
        End If
        ' A connection that is not open is not opened here; the method simply returns and the list
        ' stays as it was.
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then Exit Sub

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM Rubinetti"
                ' An id above zero takes precedence and ignores the search text; with id 0 and
                ' empty text, no WHERE clause is added and all rows are read.
                If _id > 0 Then
                    cmd.CommandText &= " WHERE id=" & _id.ToString
                ElseIf _trova <> "" Then
                    cmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                    ' The same parameter is matched against three columns; for example, _trova
                    ' "abc" becomes "%abc%", so any row whose descrizione, marca or modello
                    ' contains abc is returned.
                    cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                End If
                ' Only a value that trims and uppercases to DESC gives descending order: " desc"
                ' yields " DESC", while Nothing, "" or "xyz" all fall back to " ASC".
                Dim direzione As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpper = "DESC", " DESC", " ASC")
                ' The direction applies to Marca and modello only; diametro has no keyword and so
                ' always sorts ascending within each brand and model.
                cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", direzione)
                Using tb As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                    While tb.Read
                        Dim elem As New clRubinetto
                        elem.readDataFromRecord(tb)
                        Me.Add(elem)
                    End While
                End Using
            Catch ex As Exception
                ' Because the exception is swallowed after logging, the caller may receive a
                ' partly filled list if reading fails midway.
                LogWriter.Log.WriteException(ex)
            Finally
                If _chiudi Then connection.Close()
            End Try
        End Using
    End Sub

End Class


<Serializable()>
Public Class clT
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' String properties start as "" rather than Nothing, so readers and writers below can use them
    ''' without null checks when the database column is NULL.
    ''' </summary>
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Diametro As Single
    Public Property DiametroCommerciale As String = ""

    Public Overrides Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function

    Sub New()
        MyBase.New()
        Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.T
    End Sub

    ''' <summary>
    ''' Elements are read strictly in sequence after the base part: Descrizione, Marca, Modello,
    ''' Diametro, Costo, matching the order WriteXml emits them. With On Error Resume Next, a read
    ''' that throws leaves that property unchanged and moves to the next line.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)
        Me.Descrizione = reader.ReadElementString("Descrizione")
        Me.Marca = reader.ReadElementString("Marca")
        Me.Modello = reader.ReadElementString("Modello")
        ' WriteXml converts numbers with the current culture, so a value may arrive as "12,5";
        ' replacing the comma gives "12.5", which Val parses as 12.5 because Val always expects a
        ' period. An empty element gives 0.
        Me.Diametro = Val(Replace(reader.ReadElementString("Diametro"), ",", "."))
        Me.Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))
    End Sub

    ''' <summary>
    ''' Only these five fields plus whatever the base writes are serialized; Materiale, Note, Csi,
    ''' kv001 and the other database fields are not part of the XML form.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        MyBase.WriteXml(writer)
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        ' Diametro and Costo are Single or numeric values converted implicitly to text here, which
        ' uses the current culture's decimal separator; ReadXml undoes the comma form.
        writer.WriteElementString("Diametro", Me.Diametro)
        writer.WriteElementString("Costo", Me.Costo)
    End Sub

    ''' <summary>
    ''' Returns the database id of the loaded row, or 0 when nothing was found or an error occurred,
    ''' so callers can test the result directly.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional connection As System.Data.SqlServerCe.SqlCeConnection = Nothing) As Integer
        ' Reset first so that a missing row leaves idDB at 0 and the Return below reports failure
        ' instead of a stale id.
        Me.idDB = 0
        Dim _chiudi As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            _chiudi = True
        End If
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then Return 0

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [T] WHERE [id]=@_c1"
                cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", Data.SqlDbType.Int)).Value = _id
                Dim tb As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                If tb.Read Then readDataFromRecord(tb)
                tb.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If _chiudi Then connection.Close()
            End Try
        End Using
        Return Me.idDB
    End Function


    ''' <summary>
    ''' Copies each column only when it is not DBNull, so NULL columns keep the object's current
    ''' values. Every listed column name must exist in the reader's result; a missing column throws,
    ''' which the callers catch and log. Column Metodo maps onto MetodoDiCalcolo.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As System.Data.SqlServerCe.SqlCeDataReader)
        If tabella("id") IsNot DBNull.Value Then Me.idDB = CType(tabella("id"), Long)
        If tabella("Descrizione") IsNot DBNull.Value Then Me.Descrizione = tabella("Descrizione")
        If tabella("Marca") IsNot DBNull.Value Then Me.Marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then Me.Modello = tabella("Modello")
        If tabella("Diametro") IsNot DBNull.Value Then Me.Diametro = tabella("Diametro")
        If tabella("Materiale") IsNot DBNull.Value Then Me.Materiale = tabella("Materiale")
        If tabella("Costo") IsNot DBNull.Value Then Me.Costo = tabella("Costo")
        If tabella("Preferito") IsNot DBNull.Value Then Me.Preferito = tabella("Preferito")
        If tabella("dataModifica") IsNot DBNull.Value Then Me.DataModifica = tabella("dataModifica")
        If tabella("note") IsNot DBNull.Value Then Me.Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Me.Immagine = tabella("immagine")
        If tabella("guid") IsNot DBNull.Value Then Me.GUID = tabella("guid")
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
        If tabella("Metodo") IsNot DBNull.Value Then Me.MetodoDiCalcolo = tabella("Metodo")
        If tabella("DiametroCommerciale") IsNot DBNull.Value Then Me.DiametroCommerciale = tabella("DiametroCommerciale")
    End Sub

    ''' <summary>
    ''' Copies only descriptive and technical values; idDB, GUID, Note, Autore, the flags and dates
    ''' are not touched, so the target keeps its own identity and record.
    ''' </summary>
    Public Sub CopiaDa(elemento As clT)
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
    ''' Decides between UPDATE and INSERT and returns the row id; it does not set Me.idDB, so after
    ''' an insert the caller must store the returned value to make later saves update instead of
    ''' insert again. Returns 0 when the connection is unusable or an error occurs before an id is
    ''' obtained.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False) As Integer
        Dim _id As Integer
        Dim _chiudi As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            _chiudi = True
        End If
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then Return 0

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                Dim str As New Text.StringBuilder
                ' With CercaConGUID the row is located by GUID even when idDB is 0; in that case
                ' the returned id is just the current idDB, which may be 0.
                If idDB > 0 OrElse CercaConGUID Then
                    str.Append("UPDATE [T] SET ")
                    str.Append("Descrizione=@_c1,")
                    str.Append("Marca=@_c2,")
                    str.Append("Modello=@_c3,")
                    str.Append("Diametro=@_c4,")
                    str.Append("Materiale=@_c5,")
                    str.Append("Costo=@_c6,")
                    str.Append("Preferito=@_c7,")
                    str.Append("dataModifica=@_c8,")
                    str.Append("note=@_c9,")
                    str.Append("immagine=@_c10,")
                    str.Append("guid=@_c11,")
                    str.Append("kv001=@_c12,")
                    str.Append("Csi=@_c13,")
                    str.Append("Autore=@_c14,")
                    str.Append("Codice=@_c15,")
                    str.Append("Protetto=@_c16,")
                    str.Append("Visibile=@_c17,")
                    str.Append("Bloccato=@_c18,")
                    str.Append("Programma=@_c19,")
                    str.Append("RicavatoDa=@_c20,")
                    str.Append("Percorso=@_c21,")
                    str.Append("Cloud=@_c22,")
                    str.Append("Capitolato=@_c23,")
                    str.Append("Metodo=@_c24,")
                    str.Append("DiametroCommerciale=@_c25")
                    ' The key parameter is @_c0 so it never collides with @_c1 to @_c25, which
                    ' saveDataOnRecord adds in the same numbered order used in both statements.
                    str.Append(" WHERE ")
                    If CercaConGUID Then
                        str.Append("[GUID]=@_c0")
                        cmd.CommandText = str.ToString
                        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", Data.SqlDbType.NVarChar)).Value = GUID
                    Else
                        str.Append("[id]=@_c0")
                        cmd.CommandText = str.ToString
                        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", Data.SqlDbType.Int)).Value = idDB
                    End If
                Else
                    str.Append("INSERT INTO [T] (")
                    str.Append("Descrizione,")
                    str.Append("Marca,")
                    str.Append("Modello,")
                    str.Append("Diametro,")
                    str.Append("Materiale,")
                    str.Append("Costo,")
                    str.Append("Preferito,")
                    str.Append("dataModifica,")
                    str.Append("note,")
                    str.Append("immagine,")
                    str.Append("[guid],")
                    str.Append("kv001,")
                    str.Append("Csi,")
                    str.Append("Autore,")
                    str.Append("Codice,")
                    str.Append("Protetto,")
                    str.Append("Visibile,")
                    str.Append("Bloccato,")
                    str.Append("Programma,")
                    str.Append("RicavatoDa,")
                    str.Append("Percorso,")
                    str.Append("Cloud,")
                    str.Append("Capitolato,")
                    str.Append("Metodo,")
                    str.Append("DiametroCommerciale")
                    ' The VALUES list must keep the same order as the column list above, since
                    ' each @_cN is bound to a fixed property in saveDataOnRecord.
                    str.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25)")
                    cmd.CommandText = str.ToString
                End If
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()

                If idDB > 0 OrElse CercaConGUID Then
                    _id = idDB
                Else
                    ' For an insert, the same command is reused to fetch the identity generated on
                    ' this connection; the value is converted implicitly to Integer.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    _id = cmd.ExecuteScalar()
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If _chiudi Then connection.Close()
            End Try
        End Using
        Return _id
    End Function


    Private Sub saveDataOnRecord(ByRef cmd As System.Data.SqlServerCe.SqlCeCommand)
        On Error Resume Next
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Descrizione)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c2", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c3", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c4", Data.SqlDbType.[Decimal])).Value = Me.Diametro
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c5", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Materiale)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c6", Data.SqlDbType.[Decimal])).Value = Me.Costo
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c7", Data.SqlDbType.Bit)).Value = Me.Preferito
        ' dataModifica is always stamped with the current time on save, regardless of the
        ' DataModifica property.
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c8", Data.SqlDbType.DateTime)).Value = Now
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c9", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c10", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c11", Data.SqlDbType.NVarChar)).Value = Me.GUID
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c12", Data.SqlDbType.[Decimal])).Value = Me.kv001
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c13", Data.SqlDbType.[Decimal])).Value = Me.Csi
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c14", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c15", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.codice)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c16", Data.SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c17", Data.SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c18", Data.SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c19", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c20", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c21", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c22", Data.SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c23", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c24", Data.SqlDbType.Int)).Value = Me.MetodoDiCalcolo
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c25", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.DiametroCommerciale)
    End Sub

    ''' <summary>
    ''' Fills the Scheda_T template with this object's values and saves the result, returning the
    ''' output path. With On Error Resume Next, any failing step is skipped and the path is still
    ''' returned.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next
        Dim PercorsoScheda As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_T.doc")
        Dim TXDocuments As New TXTextControl.TextControl
        TXDocuments.CreateControl()                                  'crea il controllo TextControl (bisogna metterlo qua, dopo il di create e non va inserito nel controllo caricato)
        Dim loadSettings As New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.UnprotectedField

        ' The loader format follows the template extension: .docx loads as OOXML, anything else as
        ' WordprocessingML.
        If PercorsoScheda.ToLower.EndsWith(".docx") Then
            TXDocuments.Load(PercorsoScheda, TXTextControl.StreamType.OOXMLFormat, loadSettings)
        Else
            TXDocuments.Load(PercorsoScheda, TXTextControl.StreamType.WordprocessingML, loadSettings)
        End If

        'aggiorna i campi
        For Each field As TXTextControl.ApplicationField In TXDocuments.ApplicationFields
            ' Every field is emptied first, so fields whose name matches no case below print
            ' blank; names are compared in upper case, so "immaginet" and "ImmagineT" are treated
            ' alike.
            field.Text = ""
            Select Case field.Parameters(0).ToUpper
                Case "ImmagineT".ToUpper
                    ' Immagine is either a full path or a file name relative to
                    ' Folder_ImmaginiPonti.
                    Dim path As String = Immagine

                    'se l`immagine contiene "\" è il percorso completo altrimenti è il nomefile relativo
                    If Not path.Contains("\") Then path = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, path)


                    If IO.File.Exists(path) Then
                        'l`ultima immagine inserita era sostituita dalla nuova immagine con il metodo LOADFORMAT
                        TXDocuments.Selection.Start = field.Start
                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(path)

                        ' Page width is treated as hundredths of an inch (×0.0254 gives
                        ' centimetres) and image width as pixels (×0.026458 gives centimetres), so
                        ' the image is scaled to 30 percent of the page width. Example: page 827
                        ' gives 21.0 cm, an 800 px image gives 21.17 cm, so the scale is
                        ' 100×0.3×21.0/21.17 ≈ 29.8, then multiplied by MaggiorazioneCaratteri.
                        Dim larghezzaPagina As Double = TXDocuments.Sections.GetItem().Format.PageSize.Width
                        Dim larghezzaImmagineCM As Double = img.Width * 0.026458
                        Dim scalaPercentuale As Double = 100 * (0.3 * (larghezzaPagina * 0.0254) / larghezzaImmagineCM) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TXDocuments, path, True, scalaPercentuale, scalaPercentuale)
                    End If
                Case "DescrizioneT".ToUpper
                    field.Text = Descrizione
                ' ProduttoreT and MarcaT both show Marca, and T shows Descrizione just like
                ' DescrizioneT, so templates may use either name.
                Case "ProduttoreT".ToUpper
                    field.Text = Marca
                Case "ModelloT".ToUpper
                    field.Text = Modello
                Case "MarcaT".ToUpper
                    field.Text = Marca
                Case "T".ToUpper
                    field.Text = Descrizione
                Case "Materiale_T".ToUpper
                    field.Text = Materiale
                Case "Diametro_T".ToUpper
                    field.Text = Diametro
                Case "Costo_T".ToUpper
                    field.Text = Costo
                ' Csi is formatted with one decimal, so 3.14 prints as 3.1; Diametro and Costo
                ' above convert with the current culture instead.
                Case "csi".ToUpper
                    field.Text = Me.Csi.ToString("0.0")
            End Select
        Next

        ' Every call writes to the same file name in Folder_Temp2, after the footer is added to
        ' the document.
        Dim PathStampa As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "T.doc")
        StampaGenerica.AggiungiPieDiPagina(TXDocuments, False, True)
        GestoreTxtControl.SalvaFile(TXDocuments, PathStampa)
        Return PathStampa
    End Function

#Region "Copy"

    ''' <summary>
    ''' crea una copia dell`oggetto
    ''' https://www.codeproject.com/Tips/43845/Making-Deep-Copy-of-Objects
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Deep copy by binary round trip: every field reachable from this object must be
        ' serializable, which is why the class carries the Serializable attribute. If serializing
        ' or deserializing fails, execution continues and Nothing is returned.
        On Error Resume Next

        Dim m As New IO.MemoryStream()
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        bf.Serialize(m, Me)
        ' The stream is rewound to its start because Serialize leaves the position at the end,
        ' where Deserialize would find no data.
        m.Seek(0, IO.SeekOrigin.Begin)
        Dim copy As clT = CType(bf.Deserialize(m), clT)
        m.Close()

        Return copy
    End Function

#End Region

End Class

''' <summary>
''' Same loading flow as clCollezioneRubinetti, but reads table T into clT elements; rows are
''' appended without clearing the list.
''' </summary>
Public Class clCollezioneT
    Inherits List(Of clT)

    Public Sub readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, _trova As String, Optional ByVal ordine As String = " ASC", Optional _id As Integer = 0)
        Dim _chiudi As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            _chiudi = True
        End If
        If connection Is Nothing OrElse connection.State = Data.ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then Exit Sub

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM T"
                If _id > 0 Then
                    ' An id above zero overrides the search text; the id is an Integer, so the
                    ' appended text is always a plain number.
                    cmd.CommandText &= " WHERE id=" & _id.ToString
                ElseIf _trova <> "" Then
                    cmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                    cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                End If
                Dim direzione As String = If(ordine IsNot Nothing AndAlso ordine.Trim.ToUpper = "DESC", " DESC", " ASC")
                ' As in the other collection, only Marca and modello follow the chosen direction;
                ' diametro always sorts ascending.
                cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", direzione)
                Using tb As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                    While tb.Read
                        Dim elem As New clT
                        elem.readDataFromRecord(tb)
                        Me.Add(elem)
                    End While
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' Closes only a connection opened by this method; one supplied by the caller stays
                ' open.
                If _chiudi Then connection.Close()
            End Try
        End Using
    End Sub

End Class

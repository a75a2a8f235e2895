' Holds one record of the ValvoleDetentori table and moves it between a SQL Server Compact row, a
' sequence of XML elements and a filled-in template document. readFromDB runs a parameterised
' SELECT and passes the row to readDataFromRecord. writeOnDB builds an UPDATE or INSERT whose
' placeholders @_c1 to @_c29 are filled by saveDataOnRecord, so the column lists and parameter
' numbers in those methods must stay aligned. ReadXml and WriteXml must read and write the same
' elements in the same order after the base class's own elements. Stampa fills a template from the
' properties, and Clone makes a deep copy through a binary serialization round trip.
Imports System.Data.SqlServerCe
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema
Imports TERMOLOG.Strumenti

''' <summary>
''' Required by Clone, whose BinaryFormatter refuses types that are not marked serializable; this
''' also applies to every field type reachable from the object, including those of clClasseBase.
''' </summary>
<Serializable()>
Public Class clValvoleDetentori
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' String properties start as empty strings rather than Nothing. readDataFromRecord leaves a
    ''' property untouched when its column is DBNull, so these defaults survive null columns.
    ''' </summary>
    Sub New()
        Regolazioni = ""
        Marca = ""
        Modello = ""
        Tipo = ""
        Diametro = ""
        ' VB names are case-insensitive, so web and catalogo here set the Web and Catalogo
        ' properties.
        web = ""
        catalogo = ""
        TipoOggetto = E_TIPO_OGGETTO.VALVOLADETENTORE
    End Sub

    Public Property Regolazioni As String

    Public Property Marca As String

    Public Property Modello As String

    Public Property Tipo As String

    Public Property Diametro As String

    Public Property Web As String

    Public Property Catalogo As String

    ''' <summary>
    ''' IsValvola is set only from XML and is read by WriteXml and Stampa, while the integer Valvola
    ''' is what the database stores; neither is derived from the other in this class.
    ''' </summary>
    Public Property IsValvola As Boolean

    Public Property Valvola As Integer

    Public Property n As Integer

    Public Property kv001 As Double

#Region "DB SQLCE"
    ''' <summary>
    ''' Returns the id read from the row, or 0 when _id is 0, the connection is unusable, no row
    ''' matches, or an error occurs, because idDB is reset first. A caller-supplied connection must
    ''' already be open; one obtained here is closed in the Finally block.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional connection As SqlCeConnection = Nothing) As Integer
        idDB = 0
        Dim apricon As Boolean
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection() : apricon = True
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = System.Data.ConnectionState.Broken Then Return 0
        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                cmd.CommandText = "SELECT * FROM [ValvoleDetentori] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim myReader As SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first row is read; the WHERE clause on id selects at most one row when
                ' id is the table key.
                If myReader.Read() Then readDataFromRecord(myReader)
                myReader.Close()
            Catch ex As Exception
                ' Exceptions are logged and swallowed, so the caller only sees the 0 or partial
                ' result in idDB.
                LogWriter.Log.WriteException(ex)
            Finally
                If apricon Then connection.Close()
            End Try
        End Using
        Return idDB
    End Function

    ''' <summary>
    ''' The reader must already be positioned on a row. On Error Resume Next means a missing column
    ''' or a failed conversion skips only that assignment. That property, like one whose column is
    ''' DBNull, keeps its previous value, e.g. a null Costo leaves an earlier Costo in place.
    ''' </summary>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)

        On Error Resume Next

        If Not tabella("id") Is DBNull.Value Then idDB = CType(tabella("id"), Long)
        If Not tabella("Marca") Is DBNull.Value Then Marca = CStr(tabella("Marca"))
        If Not tabella("Modello") Is DBNull.Value Then Modello = CStr(tabella("Modello"))
        If Not tabella("Tipo") Is DBNull.Value Then Tipo = CStr(tabella("Tipo"))
        If Not tabella("Diametro") Is DBNull.Value Then Diametro = CStr(tabella("Diametro"))
        ' n and Valvola are assigned without explicit conversion and rely on late-bound implicit
        ' conversion from the column value.
        If Not tabella("n") Is DBNull.Value Then n = tabella("n")
        If Not tabella("Valvola") Is DBNull.Value Then Valvola = tabella("Valvola")
        If Not tabella("web") Is DBNull.Value Then Web = CStr(tabella("web"))
        If Not tabella("immagine") Is DBNull.Value Then Immagine = CStr(tabella("immagine"))
        If Not tabella("catalogo") Is DBNull.Value Then Catalogo = CStr(tabella("catalogo"))
        If Not tabella("capitolato") Is DBNull.Value Then Capitolato = CStr(tabella("capitolato"))
        If Not tabella("Preferito") Is DBNull.Value Then Preferito = CBool(tabella("Preferito"))
        If Not tabella("dataModifica") Is DBNull.Value Then DataModifica = CDate(tabella("dataModifica"))
        If Not tabella("Materiale") Is DBNull.Value Then Materiale = CStr(tabella("Materiale"))
        If Not tabella("note") Is DBNull.Value Then Note = CStr(tabella("note"))
        If Not tabella("guid") Is DBNull.Value Then GUID = CStr(tabella("guid"))
        If Not tabella("Costo") Is DBNull.Value Then Costo = CSng(tabella("Costo"))
        If Not tabella("kv001") Is DBNull.Value Then kv001 = CDbl(tabella("kv001"))
        If Not tabella("Csi") Is DBNull.Value Then Csi = CDbl(tabella("Csi"))
        If Not tabella("Autore") Is DBNull.Value Then Autore = CStr(tabella("Autore"))
        If Not tabella("Codice") Is DBNull.Value Then codice = CStr(tabella("Codice"))
        If Not tabella("Protetto") Is DBNull.Value Then Protetto = CBool(tabella("Protetto"))
        If Not tabella("Visibile") Is DBNull.Value Then Visibile = CBool(tabella("Visibile"))
        If Not tabella("Bloccato") Is DBNull.Value Then Bloccato = CBool(tabella("Bloccato"))
        If Not tabella("Programma") Is DBNull.Value Then Programma = CStr(tabella("Programma"))
        If Not tabella("RicavatoDa") Is DBNull.Value Then RicavatoDa = CStr(tabella("RicavatoDa"))
        If Not tabella("Percorso") Is DBNull.Value Then Percorso = CStr(tabella("Percorso"))
        If Not tabella("Cloud") Is DBNull.Value Then Cloud = CBool(tabella("Cloud"))
        If Not tabella("Regolazioni") Is DBNull.Value Then Regolazioni = CStr(tabella("Regolazioni"))
        If Not tabella("Descrizione") Is DBNull.Value Then Descrizione = CStr(tabella("Descrizione"))
    End Sub

    ''' <summary>
    ''' Chooses UPDATE when the object already has an id or when CercaConGUID is set, otherwise
    ''' INSERT. It returns the record id or 0 on failure, and Nothing is accepted for connection, in
    ''' which case the helper connection is opened here and closed afterwards.
    ''' </summary>
    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer
        Dim apricon As Boolean
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection() : apricon = True
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = Data.ConnectionState.Broken Then Return 0

        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                Dim sb As New StringBuilder

                ' Example: with idDB = 0 and CercaConGUID = True, an UPDATE matching on GUID runs.
                ' If no row has that GUID, nothing is written and the method returns idDB, which
                ' is 0.
                If idDB > 0 OrElse CercaConGUID Then
                    sb.Append("UPDATE [ValvoleDetentori] SET ")
                    sb.Append("Marca=@_c1,")
                    sb.Append("Modello=@_c2,")
                    sb.Append("Tipo=@_c3,")
                    sb.Append("Diametro=@_c4,")
                    sb.Append("n=@_c5,")
                    sb.Append("Valvola=@_c6,")
                    sb.Append("web=@_c7,")
                    sb.Append("immagine=@_c8,")
                    sb.Append("catalogo=@_c9,")
                    sb.Append("capitolato=@_c10,")
                    sb.Append("Preferito=@_c11,")
                    sb.Append("dataModifica=@_c12,")
                    sb.Append("Materiale=@_c13,")
                    sb.Append("note=@_c14,")
                    sb.Append("guid=@_c15,")
                    sb.Append("Costo=@_c16,")
                    sb.Append("kv001=@_c17,")
                    sb.Append("Csi=@_c18,")
                    sb.Append("Autore=@_c19,")
                    sb.Append("Codice=@_c20,")
                    sb.Append("Protetto=@_c21,")
                    sb.Append("Visibile=@_c22,")
                    sb.Append("Bloccato=@_c23,")
                    sb.Append("Programma=@_c24,")
                    sb.Append("RicavatoDa=@_c25,")
                    sb.Append("Percorso=@_c26,")
                    sb.Append("Cloud=@_c27,")
                    sb.Append("Regolazioni=@_c28,")
                    sb.Append("Descrizione=@_c29")

                    sb.Append(" WHERE ")
                    If CercaConGUID Then
                        ' The key parameter @_c0 is added before saveDataOnRecord appends @_c1 to
                        ' @_c29, so the key and the field values share one parameter collection.
                        sb.Append("[GUID]=@_c0")
                        cmd.CommandText = sb.ToString()
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    Else
                        sb.Append("[id]=@_c0")
                        cmd.CommandText = sb.ToString()
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                    End If
                Else
                    ' The order of these columns must match the @_c1 to @_c29 placeholders in the
                    ' VALUES clause, because saveDataOnRecord binds each placeholder number to a
                    ' specific property.
                    sb.Append("INSERT INTO [ValvoleDetentori] (")
                    sb.Append("Marca,")
                    sb.Append("Modello,")
                    sb.Append("Tipo,")
                    sb.Append("Diametro,")
                    sb.Append("n,")
                    sb.Append("Valvola,")
                    sb.Append("web,")
                    sb.Append("immagine,")
                    sb.Append("catalogo,")
                    sb.Append("capitolato,")
                    sb.Append("Preferito,")
                    sb.Append("dataModifica,")
                    sb.Append("Materiale,")
                    sb.Append("note,")
                    ' guid is bracketed here but not in the UPDATE column list; the WHERE clause
                    ' writes it as [GUID].
                    sb.Append("[guid],")
                    sb.Append("Costo,")
                    sb.Append("kv001,")
                    sb.Append("Csi,")
                    sb.Append("Autore,")
                    sb.Append("Codice,")
                    sb.Append("Protetto,")
                    sb.Append("Visibile,")
                    sb.Append("Bloccato,")
                    sb.Append("Programma,")
                    sb.Append("RicavatoDa,")
                    sb.Append("Percorso,")
                    sb.Append("Cloud,")
                    sb.Append("Regolazioni,")
                    sb.Append("Descrizione")
                    sb.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29)")
                    cmd.CommandText = sb.ToString()
                End If
                ' Parameters are attached after CommandText is set for either branch. Because
                ' saveDataOnRecord resumes past errors, a failure there surfaces only when
                ' ExecuteNonQuery runs and is then logged by the Catch.
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()
                If idDB > 0 OrElse CercaConGUID Then
                    Return idDB
                Else
                    ' @@IDENTITY is read on the same command and connection right after the INSERT
                    ' and before Finally can close the connection. The scalar is converted
                    ' implicitly to the Integer return value.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Return cmd.ExecuteScalar()
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If apricon Then connection.Close()
            End Try
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' Binds every field placeholder to its property. Most strings are passed through
    ''' controlloStringaDaRegistrare before storage. On Error Resume Next means any failing line is
    ''' skipped and the rest are still added.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)

        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Diametro, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = n
        ' Valvola is an Integer in memory but is sent as NVarChar text; readDataFromRecord
        ' converts it back implicitly.
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(CStr(Valvola), False)
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Web, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Catalogo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Bit)).Value = Preferito
        ' dataModifica is stamped with the current time on every write instead of the DataModifica
        ' property, and the property itself is not updated here.
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.DateTime)).Value = Now
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        ' GUID is bound unfiltered, unlike the other strings, so it reaches the database exactly
        ' as held; the GUID-based UPDATE also matches on this value.
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Regolazioni, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
    End Sub
#End Region

#Region "Xml"
    ''' <summary>
    ''' Returning Nothing follows the IXmlSerializable convention for GetSchema.
    ''' </summary>
    Public Overrides Function GetSchema() As XmlSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' ReadElementString expects each named element in exactly this order after the base class's
    ''' elements. On Error Resume Next skips a failed read, leaving that property unchanged.
    ''' </summary>
    Public Overrides Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)

        ' The XML names differ from the property names: produttore fills Marca and Filettatura
        ' fills Diametro.
        Marca = reader.ReadElementString("produttore")
        Modello = reader.ReadElementString("modello")
        Tipo = reader.ReadElementString("tipo")
        Diametro = reader.ReadElementString("Filettatura")
        Immagine = reader.ReadElementString("immagine")
        Web = reader.ReadElementString("web")
        Catalogo = reader.ReadElementString("catalogo")
        Capitolato = reader.ReadElementString("capitolato")
        ' The element text is compared with the number 2 through implicit conversion, so "2" gives
        ' True and "1" gives False.
        IsValvola = reader.ReadElementString("valvola") = 2
        ' The value is read only to advance the reader past the element and is discarded.
        reader.ReadElementString("TipoValvola")
    End Sub

    ''' <summary>
    ''' This class adds only these nine elements after the base class's output; its own n, Valvola,
    ''' kv001 and Regolazioni are not written here. ReadXml depends on this exact order.
    ''' </summary>
    Public Overrides Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("produttore", Marca)
        writer.WriteElementString("modello", Modello)
        writer.WriteElementString("tipo", Tipo)
        writer.WriteElementString("Filettatura", Diametro)
        writer.WriteElementString("immagine", Immagine)
        writer.WriteElementString("web", Web)
        writer.WriteElementString("catalogo", Catalogo)
        writer.WriteElementString("capitolato", Capitolato)
        ' IIf returns an Object (2 or 1) that is converted to the text "2" or "1", which ReadXml
        ' turns back into IsValvola.
        writer.WriteElementString("valvola", IIf(IsValvola, 2, 1))
        ' A fixed 0 is written so that ReadXml finds the TipoValvola element it consumes.
        writer.WriteElementString("TipoValvola", 0)

    End Sub

    ''' <summary>
    ''' Loads the template, blanks every application field and then refills those whose first
    ''' parameter names a known field. It adds a footer, saves to the temp folder and returns that
    ''' path. The path is assigned before saving, so it is returned even if an error skipped by On
    ''' Error Resume Next prevented the file from being written.
    ''' </summary>
    Function Stampa() As String

        On Error Resume Next

        Dim phat As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_Valvole_Detentori.doc")
        Dim TextControl2 As New TXTextControl.TextControl
        TextControl2.CreateControl()

        Dim options2 As New TXTextControl.LoadSettings
        options2.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        ' The template name ends in .doc, so the internal-format branch is the one taken unless
        ' the name changes.
        If phat.ToLower.EndsWith(".docx") Then
            TextControl2.Load(phat, TXTextControl.StreamType.WordprocessingML, options2)
        Else
            TextControl2.Load(phat, TXTextControl.StreamType.InternalUnicodeFormat, options2)
        End If

        Dim item As TXTextControl.ApplicationField

        For Each item In TextControl2.ApplicationFields
            ' Every field is cleared first, so a field whose name matches no Case below ends up
            ' empty.
            item.Text = ""
            ' Both sides are upper-cased, so field names match regardless of case.
            Select Case item.Parameters(0).ToUpper
                Case "Immagine_Valvola_Detentore".ToUpper
                    '############# GESTIONE IMMAGINE

                    Dim PathImmagine As String = Immagine
                    ' A name without a backslash is treated as a bare file name in the images
                    ' folder, and anything containing one is used as a full path. A missing file
                    ' simply skips the picture.
                    If (PathImmagine.Contains("\") = False) Then PathImmagine = IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), PathImmagine)
                    If (IO.File.Exists(PathImmagine)) Then

                        TextControl2.Selection.Start = item.Start

                        Dim img As Drawing.Image = Immagini.CaricaImmagine(PathImmagine)
                        Dim lunghezzapagina As Double = TextControl2.Sections.GetItem().Format.PageSize.Width
                        ' 0.026458 is 2.54 / 96, the width of one pixel in centimetres at 96 DPI.
                        Dim lunghezzaimmagine_cm As Double = img.Width * 0.026458

                        ' Example with a MaggiorazioneCaratteri value of 1: a page width of 850
                        ' gives 850 * 0.0254 = 21.59, and a 378-pixel image is about 10.0 cm wide.
                        ' The result is 100 * 0.3 * 21.59 / 10.0 ≈ 64.8. Passing the same value
                        ' for both dimensions keeps the aspect ratio.
                        Dim newdimension As Double = 100 * (0.3 * (lunghezzapagina * 0.0254) / lunghezzaimmagine_cm) * GestoreTxtControl.MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(TextControl2, PathImmagine, True, newdimension, newdimension)
                    End If
                    '########## FINE GESTIONE IMMAGINE

                Case "ProduttoreValvole".ToUpper
                    item.Text = Marca
                Case "ModelloValvole".ToUpper
                    item.Text = Modello
                Case "MarcaValvole".ToUpper
                    item.Text = Marca
                Case "Valvola_Detentore".ToUpper
                    ' The printed label comes from IsValvola, not from the stored Valvola integer.
                    item.Text = IIf(IsValvola, "Valvola", "Detentore")
                Case "kv001".ToUpper
                    item.Text = kv001.ToString
                Case "Materiale_valvola".ToUpper
                    item.Text = Materiale
                Case "Diametro_Valvola".ToUpper
                    item.Text = Diametro
                Case "Costo_Valvola_Detentore".ToUpper
                    ' Costo is converted implicitly to text using the current culture's number
                    ' format.
                    item.Text = Costo
            End Select
        Next

        ' The output name is fixed, so each call overwrites the previous file.
        Stampa = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "Valvole.doc")
        StampaGenerica.AggiungiPieDiPagina(TextControl2, False, False, Nothing)

        GestoreTxtControl.SalvaFile(TextControl2, Stampa)
    End Function

#End Region
    ''' <summary>
    ''' Serializes the whole object graph to memory and deserializes it, which gives a deep copy
    ''' with no shared references. Seek rewinds the stream, which Serialize leaves at its end. If an
    ''' error is skipped, copia stays Nothing and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim ms As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Dim copia As clValvoleDetentori = CType(formatter.Deserialize(ms), clValvoleDetentori)
        ms.Close()
        Return copia
    End Function

End Class

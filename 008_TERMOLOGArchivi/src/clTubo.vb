' Represents a pipe record and moves it between the TubiIdro table of a SQL Server CE database, an
' XML stream, a printed Word sheet and in-memory copies. Each database method either uses the
' connection it is given or opens its own through clHelperDBSqlCE and closes only one it opened
' itself. readFromDB hands the open reader to readDataFromRecord. writeOnDB builds the UPDATE or
' INSERT text and then has saveDataOnRecord bind the @_c1 to @_c24 parameters that both statements
' share. ReadXml has to consume elements in the exact order WriteXml emits them, because it reads
' sequentially and only probes the optional tail elements by name.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.Runtime.Serialization.Formatters.Binary

Imports TERMOLOG.Strumenti
Imports LOGICAL.Archivio

Namespace Global.TERMOLOG.Archivi
''' <summary>
''' Marked Serializable because Clone round-trips the whole object through BinaryFormatter.
''' </summary>
<Serializable()> Public Class clTubo
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' Pipe roughness levels. Values other than BASSA are kept only in XML (element "ru"). Loading
    ''' from the database always resets the level to BASSA.
    ''' </summary>
    Public Enum E_RUGOSITA
        BASSA = 0
        MEDIA
        ALTA
    End Enum


    ''' <summary>
    ''' Strings start empty rather than Nothing, so they can be written to XML or bound as
    ''' parameters straight away. MandataERitorno defaults to True here, but ReadXml sets it to
    ''' False when its element is absent.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Marca = ""
        Modello = ""
        Tipo = ""
        Diametro = ""
        TipoOggetto = E_TIPO_OGGETTO.TUBO

        MandataERitorno = True
    End Sub
    Public Property Rugosita As E_RUGOSITA
    Public Property Marca As String
    Public Property Modello As String

    Public Property Ritorno As Boolean
    Public Property LAggiuntiva As Single
    Public Property LivelloTubazione As Integer

    Public Property MandataERitorno As Boolean

    Public Property Tipo As String
    Public Property Diametro As String
    Public Property FiExt As Single
    Public Property FiInt As Single
    Public Property Peso As Single
    ''' <summary>
    ''' Sets the calculation length to the total length of the polyline in istanzaDisegno.Punti,
    ''' summing the straight-line distance of each consecutive pair of points. For example, points
    ''' (0,0), (3,4), (3,10) give 5 + 6 = 11.
    ''' </summary>
    Public Sub CalcolaLunghezza()
        On Error Resume Next

        Dim l As Single
        For x As Integer = 0 To istanzaDisegno.Punti.Count - 1
            ' The last point has no successor, so it adds nothing. With zero or one point the
            ' length is 0.
            If x < istanzaDisegno.Punti.Count - 1 Then
                l += Math.Sqrt((istanzaDisegno.Punti(x + 1).X - istanzaDisegno.Punti(x).X) ^ 2 + (istanzaDisegno.Punti(x + 1).Y - istanzaDisegno.Punti(x).Y) ^ 2)
            End If
        Next
        istanzaCalcolo.LunghezzaDiCalcolo = l
    End Sub
    ''' <summary>
    ''' Collects the distinct non-null Tipo values of TubiIdro into a new list. The parameter is
    ''' ByRef and replaced first, so the caller gets an empty list when the connection is unusable
    ''' or the query fails.
    ''' </summary>
    Public Shared Sub MarcaModelloTipo(connection As SqlCeConnection, ByRef tipo As List(Of String))
        tipo = New List(Of String)
        Dim chiudi As Boolean
        ' A connection obtained here is marked for closing in Finally. A connection passed in by
        ' the caller is left open.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudi = True
        End If

        ' No usable connection means the empty list is kept and nothing is queried.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                cmd.CommandText = "SELECT DISTINCT (Tipo) FROM [TubiIdro]"

                Dim tb As SqlCeDataReader = cmd.ExecuteReader()

                While (tb.Read())
                    If Not tb.IsDBNull(0) Then tipo.Add(tb.GetString(0))
                End While
                tb.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If (chiudi) Then connection.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Looks for a row with the given material whose diametro equals the given text and returns its
    ''' id. The result starts as the incoming id, so with no match the original id comes back. For
    ''' example, id 12 with rows (30,"16") and (31,"18") for that material and diametro "18" returns
    ''' 31. An id of 0 or an unusable connection returns 0.
    ''' </summary>
    Public Function GetEquivalente(ByVal id As Integer, ByVal materiale As String, ByVal diametro As String, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        GetEquivalente = id

        Dim chiudi As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudi = True
        End If

        If id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            GetEquivalente = 0
            Return GetEquivalente
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                cmd.CommandText = "SELECT id,diametro FROM [TubiIdro] WHERE materiale=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = materiale

                Dim tb As SqlCeDataReader = cmd.ExecuteReader()

                While (tb.Read())
                    ' Late-bound comparison of the column value with the string. The first
                    ' matching row wins, and reading stops there.
                    If tb.GetValue(1) = diametro Then
                        GetEquivalente = tb.GetValue(0)
                        Exit While
                    End If
                End While
                tb.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If (chiudi) Then connection.Close()
            End Try
        End Using

    End Function
    ''' <summary>
    ''' Loads the row whose id matches _id into this object and returns idDB. idDB is cleared first,
    ''' so a return of 0 means no row was found, _id was 0, or the connection was unusable.
    ''' </summary>
    Public Function readFromDB(ByVal _id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        idDB = 0


        Dim chiudi As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudi = True
        End If

        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                cmd.CommandText = "SELECT * FROM [TubiIdro] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id

                Dim tb As SqlCeDataReader = cmd.ExecuteReader()

                ' Only the first row is read. With no row, the properties keep their current
                ' values.
                If tb.Read() Then readDataFromRecord(tb)

                tb.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If (chiudi) Then connection.Close()
            End Try
        End Using


        Return idDB
    End Function
    ''' <summary>
    ''' Copies each non-null column into the matching property. A null column leaves the property as
    ''' it was, so reading into a reused object can keep stale values.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)
        If tabella("id") IsNot DBNull.Value Then idDB = tabella("id")
        If tabella("Tipo") IsNot DBNull.Value Then Tipo = tabella("Tipo")
        If tabella("diametro") IsNot DBNull.Value Then Diametro = tabella("diametro")
        If tabella("fiExt") IsNot DBNull.Value Then FiExt = tabella("fiExt")
        If tabella("fiInt") IsNot DBNull.Value Then FiInt = tabella("fiInt")
        If tabella("peso") IsNot DBNull.Value Then Peso = tabella("peso")
        If tabella("costo") IsNot DBNull.Value Then Costo = tabella("costo")
        If tabella("materiale") IsNot DBNull.Value Then Materiale = tabella("materiale")
        If tabella("Preferito") IsNot DBNull.Value Then Preferito = tabella("Preferito")
        If tabella("dataModifica") IsNot DBNull.Value Then DataModifica = tabella("dataModifica")
        If tabella("Marca") IsNot DBNull.Value Then Marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then Modello = tabella("Modello")
        If tabella("note") IsNot DBNull.Value Then Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Immagine = tabella("immagine")
        If tabella("guid") IsNot DBNull.Value Then GUID = tabella("guid")
        If tabella("Autore") IsNot DBNull.Value Then Autore = tabella("Autore")
        If tabella("Codice") IsNot DBNull.Value Then codice = tabella("Codice")
        If tabella("Protetto") IsNot DBNull.Value Then Protetto = tabella("Protetto")
        If tabella("Visibile") IsNot DBNull.Value Then Visibile = tabella("Visibile")
        If tabella("Bloccato") IsNot DBNull.Value Then Bloccato = tabella("Bloccato")
        If tabella("Programma") IsNot DBNull.Value Then Programma = tabella("Programma")
        If tabella("RicavatoDa") IsNot DBNull.Value Then RicavatoDa = tabella("RicavatoDa")
        If tabella("Percorso") IsNot DBNull.Value Then Percorso = tabella("Percorso")
        If tabella("Cloud") IsNot DBNull.Value Then Cloud = tabella("Cloud")
        If tabella("Capitolato") IsNot DBNull.Value Then Capitolato = tabella("Capitolato")
        ' Roughness has no column in TubiIdro, so it is reset on every load.
        Rugosita = E_RUGOSITA.BASSA

        ' Overwrites the Programma value just read from the column, so the stored value is never
        ' kept.
        Programma = TERMOLOG.Strumenti.Programma.NomeProgrammaEnh("")
    End Sub
    ''' <summary>
    ''' Copies only the catalogue data: dimensions, weight, cost, type, material, brand, model and
    ''' image. Identity, GUID, flags and routing properties such as Ritorno, LAggiuntiva and
    ''' LivelloTubazione stay as they are.
    ''' </summary>
    Public Sub CopiaDa(tubo As clTubo)
        FiExt = tubo.FiExt
        FiInt = tubo.FiInt
        Diametro = tubo.Diametro
        Peso = tubo.Peso
        Costo = tubo.Costo
        Tipo = tubo.Tipo
        Materiale = tubo.Materiale
        Marca = tubo.Marca
        Modello = tubo.Modello
        Immagine = tubo.Immagine
    End Sub

    ''' <summary>
    ''' Saves this object to TubiIdro and returns its id. A row is updated when idDB is positive or
    ''' CercaConGUID is set, and inserted otherwise. Insert returns the new identity but does not
    ''' store it in idDB, so the caller must assign it. An exception is logged and the function
    ''' returns its default of 0.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False) As Integer
        Dim chiudi As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudi = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand()
            Try
                Dim Str As New StringBuilder

                ' This condition must match the one after ExecuteNonQuery, which decides whether
                ' to return idDB or query the new identity.
                If idDB > 0 OrElse CercaConGUID Then
                    Str.Append("UPDATE [TubiIdro] SET ")
                    Str.Append("Tipo=@_c1,")
                    Str.Append("diametro=@_c2,")
                    Str.Append("fiExt=@_c3,")
                    Str.Append("fiInt=@_c4,")
                    Str.Append("peso=@_c5,")
                    Str.Append("costo=@_c6,")
                    Str.Append("materiale=@_c7,")
                    Str.Append("Preferito=@_c8,")
                    Str.Append("dataModifica=@_c9,")
                    Str.Append("Marca=@_c10,")
                    Str.Append("Modello=@_c11,")
                    Str.Append("note=@_c12,")
                    Str.Append("immagine=@_c13,")
                    Str.Append("guid=@_c14,")
                    Str.Append("Autore=@_c15,")
                    Str.Append("Codice=@_c16,")
                    Str.Append("Protetto=@_c17,")
                    Str.Append("Visibile=@_c18,")
                    Str.Append("Bloccato=@_c19,")
                    Str.Append("Programma=@_c20,")
                    Str.Append("RicavatoDa=@_c21,")
                    Str.Append("Percorso=@_c22,")
                    Str.Append("Cloud=@_c23,")
                    Str.Append("Capitolato=@_c24")

                    Str.Append(" WHERE ")
                    ' Matching by GUID lets a record be updated even when its local idDB is
                    ' unknown. In that case the returned value is idDB, which may be 0.
                    If CercaConGUID Then
                        Str.Append("[GUID]=@_c0")
                        cmd.CommandText = Str.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    Else
                        Str.Append("[id]=@_c0")
                        cmd.CommandText = Str.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                    End If

                Else
                    Str.Append("INSERT INTO [TubiIdro] (")
                    Str.Append("Tipo,")
                    Str.Append("diametro,")
                    Str.Append("fiExt,")
                    Str.Append("fiInt,")
                    Str.Append("peso,")
                    Str.Append("costo,")
                    Str.Append("materiale,")
                    Str.Append("Preferito,")
                    Str.Append("dataModifica,")
                    Str.Append("Marca,")
                    Str.Append("Modello,")
                    Str.Append("note,")
                    Str.Append("immagine,")
                    Str.Append("[guid],")
                    Str.Append("Autore,")
                    Str.Append("Codice,")
                    Str.Append("Protetto,")
                    Str.Append("Visibile,")
                    Str.Append("Bloccato,")
                    Str.Append("Programma,")
                    Str.Append("RicavatoDa,")
                    Str.Append("Percorso,")
                    Str.Append("Cloud,")
                    Str.Append("Capitolato")
                    Str.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24)")

                    cmd.CommandText = Str.ToString
                End If

                ' Parameters are bound after the command text is chosen. Both statements use the
                ' same @_c1 to @_c24 names, so one binding routine serves both; @_c0 is added only
                ' for UPDATE.
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()

                If idDB > 0 OrElse CercaConGUID Then
                    writeOnDB = idDB
                Else
                    ' Runs on the same connection right after the insert, so @@IDENTITY yields the
                    ' id just generated.
                    cmd.CommandText = "SELECT @@IDENTITY"

                    writeOnDB = cmd.ExecuteScalar()
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If (chiudi) Then connection.Close()
            End Try
        End Using


        Return writeOnDB
    End Function
    ''' <summary>
    ''' Binds the 24 column parameters in column order. Text values pass through
    ''' controlloStringaDaRegistrare, except GUID, which is bound as is. dataModifica is always the
    ''' current time, not the loaded value. With On Error Resume Next, a failing assignment is
    ''' skipped and the remaining parameters are still added.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Diametro, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = FiExt
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = FiInt
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = Peso
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Bit)).Value = Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.DateTime)).Value = System.DateTime.Now
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)

    End Sub

    ''' <summary>
    ''' No inline schema is supplied for IXmlSerializable.
    ''' </summary>
    Public Overrides Function GetSchema() As XmlSchema
        Return Nothing
    End Function 'GetSchema
    ''' <summary>
    ''' Reads the base fields and then this class's elements in the order WriteXml writes them.
    ''' Errors are resumed, so a malformed value leaves that property unchanged and reading
    ''' continues.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        MyBase.ReadXml(reader)

        Tipo = reader.ReadElementString("Tipo")
        Diametro = reader.ReadElementString("Diametro")
        ' Decimal commas are turned into dots because Val only accepts a dot. WriteXml may write
        ' Singles with a comma depending on culture. For example, "1,5" becomes 1.5.
        FiExt = Val(Replace(reader.ReadElementString("FiExt"), ",", "."))
        FiInt = Val(Replace(reader.ReadElementString("FiInt"), ",", "."))
        Peso = Val(Replace(reader.ReadElementString("Peso"), ",", "."))
        Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))
        Ritorno = CBool(reader.ReadElementString("Ritorno"))
        ' The optional elements are checked by current element name, so files without them still
        ' load and get the defaults in the Else branches.
        If reader.Name = "Marca" Then
            Marca = reader.ReadElementString("Marca")
        End If

        If reader.Name = "Modello" Then
            Modello = reader.ReadElementString("Modello")
        End If

        ' An older file lacking this element loads as False, not the constructor's True.
        If reader.Name = "MandataERitorno" Then
            MandataERitorno = CBool(reader.ReadElementString("MandataERitorno"))
        Else
            MandataERitorno = False
        End If

        If reader.Name = "LivelloTubazione" Then
            LivelloTubazione = CInt(reader.ReadElementString("LivelloTubazione"))
        Else
            LivelloTubazione = 0
        End If

        If reader.Name = "LAgg" Then
            LAggiuntiva = Val(Replace(reader.ReadElementString("LAgg"), ",", "."))
        Else
            LAggiuntiva = 0
        End If


        If reader.Name = "ru" Then
            ' The element text holds the numeric enum value written by WriteXml, converted back to
            ' E_RUGOSITA.
            Rugosita = CType(reader.ReadElementString("ru"), E_RUGOSITA)
        Else
            Rugosita = E_RUGOSITA.BASSA
        End If

    End Sub 'ReadXml

    ''' <summary>
    ''' Writes the base fields and then this class's elements. The order is the contract ReadXml
    ''' depends on.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("Tipo", Tipo)
        writer.WriteElementString("Diametro", Diametro)
        ' Numeric and Boolean values are converted to text implicitly with the current culture,
        ' which is why ReadXml normalises commas.
        writer.WriteElementString("FiExt", FiExt)
        writer.WriteElementString("FiInt", FiInt)
        writer.WriteElementString("Peso", Peso)
        writer.WriteElementString("Costo", Costo)
        writer.WriteElementString("Ritorno", Ritorno)
        writer.WriteElementString("Marca", Marca)
        writer.WriteElementString("Modello", Modello)

        writer.WriteElementString("MandataERitorno", MandataERitorno)
        writer.WriteElementString("LivelloTubazione", LivelloTubazione)
        writer.WriteElementString("LAgg", LAggiuntiva)

        ' BASSA is omitted because ReadXml already defaults to it when "ru" is missing.
        If Rugosita <> E_RUGOSITA.BASSA Then
            writer.WriteElementString("ru", Rugosita)
        End If

    End Sub

    ''' <summary>
    ''' Fills the Scheda_Tubi.doc template from the templates folder with this pipe's data and saves
    ''' the result to a temporary file whose path is returned. Each application field is matched by
    ''' its first parameter, case-insensitively. Fields with unknown names end up empty.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next
        ''lista dei campi formattati
        '
        'ImmagineTubi
        'NomeTubi
        'TipoTubi
        'Dint_tubo
        'Dest_tubo
        'MaterialeTUBO
        'Peso_Tubi
        'Costo_Tubo

        Dim modello As String

        modello = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Scheda_Tubi.doc")

        ''usiamo TXtextControl
        Dim txt As New TXTextControl.TextControl()
        txt.CreateControl()

        Dim settings As TXTextControl.LoadSettings = New TXTextControl.LoadSettings()
        settings.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)

        ' The template name ends in .doc, so it loads as Word binary. The WordprocessingML branch
        ' only applies to a .docx path.
        If (modello.ToLower.EndsWith(".docx")) Then
            txt.Load(modello, TXTextControl.StreamType.WordprocessingML, settings)
        Else
            txt.Load(modello, TXTextControl.StreamType.MSWord, settings)
        End If

        For Each f As TXTextControl.ApplicationField In txt.ApplicationFields

            ' The field is cleared first so that only the expanded value remains. Unmatched fields
            ' stay empty.
            f.Text = "" ''Quando espandiamo dobbiamo togliere quello che c'è

            Select Case f.Parameters(0).ToUpper
                Case "ImmagineTubi".ToUpper ''mettere la prima immagine #
                    Dim fileImmagine As String = Immagine
                    ' A bare file name is looked up in Folder_ImmaginiPonti. A missing file leaves
                    ' the field empty.
                    If Not fileImmagine.Contains("\") Then fileImmagine = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti(), fileImmagine)
                    If File.Exists(fileImmagine) Then
                        txt.Selection.Start = f.Start
                        Dim img As Image = Immagini.CaricaImmagine(fileImmagine)

                        Dim larghezza As Double = txt.Sections.GetItem().Format.PageSize.Width
                        Dim immaginelarghezza As Double = img.Width * 0.026458
                        ' Percentage scale that makes the image 30% of the page width. Both widths
                        ' are converted to centimetres, 0.026458 cm per image pixel and 0.0254 cm
                        ' per page-width unit. For example, a width of 827 is 21.0 cm and 30% of
                        ' it is 6.3 cm; a 600 px image is 15.9 cm; so the factor is about 39.6,
                        ' times MaggiorazioneCaratteri.
                        Dim fattorescala As Double = 100 * (0.3 * (larghezza * 0.0254) / immaginelarghezza) * GestoreTxtControl.MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(txt, fileImmagine, True, CInt(fattorescala), CInt(fattorescala))
                    End If

                ' Both NomeTubi and TipoTubi show Tipo.
                Case "NomeTubi".ToUpper
                    f.Text = Tipo
                Case "TipoTubi".ToUpper
                    f.Text = Tipo
                Case "Dint_tubo".ToUpper
                    f.Text = FiInt.ToString
                Case "Dest_tubo".ToUpper
                    f.Text = FiExt.ToString
                Case "MaterialeTUBO".ToUpper
                    f.Text = Materiale
                Case "Peso_Tubi".ToUpper
                    f.Text = Peso.ToString
                Case "Costo_Tubo".ToUpper
                    ' Uses the current culture's group and decimal separators.
                    f.Text = Costo.ToString("#,##0.00")
            End Select
        Next

        Dim perquando As String
        ' The output file name is fixed, so each call overwrites the previous sheet.
        perquando = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "collettore.doc")
        StampaGenerica.AggiungiPieDiPagina(txt, False, False, Nothing)

        GestoreTxtControl.SalvaFile(txt, perquando)

        Stampa = perquando
    End Function
    ''' <summary>
    ''' Deep copy made by serialising the whole object graph to memory and reading it back.
    ''' Everything reachable must be serializable. If an error occurs, the errors are resumed and
    ''' the result can be Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim stream As New MemoryStream()
        Dim serializer As New BinaryFormatter

        serializer.Serialize(stream, Me)
        stream.Seek(0, SeekOrigin.Begin)
        Clone = CType(serializer.Deserialize(stream), clTubo)

        stream.Close()
    End Function

    ''' <summary>
    ''' Gives Materiale alone when Descrizione is empty, otherwise "Materiale-Descrizione". For
    ''' example, "Rame" and "DN20" give "Rame-DN20".
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        Dim stringa As String = "{0}-{1}"

        If Descrizione = "" Then
            stringa = Materiale
        Else
            stringa = String.Format(stringa, Materiale, Descrizione)
        End If

        Return stringa
    End Function
End Class

End Namespace

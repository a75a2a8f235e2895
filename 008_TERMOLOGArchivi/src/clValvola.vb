' Represents a valve record and moves it between a SQL Server Compact table, XML, a printable
' document and in-memory copies. readFromDB and readDataFromRecord load fields from the Valvole
' table. writeOnDB picks UPDATE or INSERT from idDB and the GUID flag, then fills the shared
' parameter set through saveDataOnRecord. ReadXml and WriteXml use one fixed element order, and
' many fields (Descrizione, Costo, Materiale, GUID and others) live in clClasseBase and are shared
' by all these paths. Stampa fills a template's fields and saves a temporary file, while Clone
' deep-copies through binary serialization, which needs the Serializable attribute.
Imports System.Data.SqlServerCe
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.IO
Imports TERMOLOG.Strumenti
Imports LOGICAL.ControlliBase


<Serializable()> _
Public Class clValvola
    Inherits clClasseBase
    Implements ICloneable

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Diametro As Single
    Public Property DiametroCommerciale As String = ""

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub New()

        ' Sets the base-class object kind on every instance built with New, before any load from
        ' table or XML.
        TipoOggetto = E_TIPO_OGGETTO.VALVOLA

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function GetSchema() As System.Xml.Schema.XmlSchema

        ' No schema is supplied; ReadXml and WriteXml define the element layout themselves.
        Return Nothing

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Sub ReadXml(reader As System.Xml.XmlReader)

        ' A missing or misplaced element only skips its own assignment and reading goes on, so XML
        ' lacking some elements still loads the others.
        On Error Resume Next

        MyBase.ReadXml(reader)

        ' Elements are read in sequence by name, so they must follow the base-class elements in
        ' exactly the order WriteXml writes them.
        Descrizione = reader.ReadElementString("Descrizione")

        marca = reader.ReadElementString("Marca")
        modello = reader.ReadElementString("Modello")

        ' Commas become dots before Val, which only accepts a dot as decimal separator. "12,5"
        ' becomes 12.5, whereas Val("12,5") would give 12.
        Diametro = Val(Replace(reader.ReadElementString("Diametro"), ",", "."))
        Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))

        ' ficom is read only when it is the current element, so XML without it leaves
        ' DiametroCommerciale as the empty string.
        If reader.Name = "ficom" Then
            DiametroCommerciale = reader.ReadElementString
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Sub WriteXml(writer As System.Xml.XmlWriter) 
        ' Each failing write is skipped, so one bad element does not stop the rest from being
        ' written.
        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("Descrizione", Descrizione)

        writer.WriteElementString("Marca", marca)
        writer.WriteElementString("Modello", modello)

        ' Diametro and Costo are converted to text with the current culture, which may produce a
        ' comma. ReadXml's comma-to-dot replacement reads either form back.
        writer.WriteElementString("Diametro", Diametro)

        writer.WriteElementString("Costo", Costo)

        writer.WriteElementString("ficom", DiametroCommerciale)

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function readFromDB(ByVal _id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        'Apre il DB e legge l'elemento
        idDB = 0

        ' idDB was reset to 0 just above, so the return value stays 0 unless a row with this id is
        ' actually read.
        Dim local As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            local = True
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            If local AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                cmd.CommandText = "SELECT * FROM [Valvole] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim rs = cmd.ExecuteReader
                ' Only the first row is used. If none matches, the fields keep their previous
                ' values except idDB, which stays 0.
                If rs.Read Then
                    Call readDataFromRecord(rs)
                End If
                rs.Close()


            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If local Then connection.Close()
            End Try

        End Using

        ' Returns the id read from the row, or 0 when nothing matched or an error was logged.
        Return idDB

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)

        ' Each column is copied only when not NULL, so a NULL keeps the field's current value.
        ' Every named column must exist in the reader or the indexer throws, which is why both
        ' loaders select all columns.
        If tabella("id") IsNot DBNull.Value Then idDB = tabella("id")
        If tabella("Descrizione") IsNot DBNull.Value Then Descrizione = tabella("Descrizione")

        If tabella("Marca") IsNot DBNull.Value Then marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then modello = tabella("Modello")

        If tabella("Diametro") IsNot DBNull.Value Then Diametro = tabella("Diametro")

        If tabella("Materiale") IsNot DBNull.Value Then Materiale = tabella("Materiale")

        If tabella("Costo") IsNot DBNull.Value Then Costo = tabella("Costo")
        If tabella("Preferito") IsNot DBNull.Value Then Preferito = tabella("Preferito")

        If tabella("dataModifica") IsNot DBNull.Value Then DataModifica = tabella("dataModifica")
        If tabella("note") IsNot DBNull.Value Then Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Immagine = tabella("immagine")

        If tabella("guid") IsNot DBNull.Value Then GUID = tabella("guid")

        If tabella("kv001") IsNot DBNull.Value Then kv001 = tabella("kv001")
        If tabella("Csi") IsNot DBNull.Value Then Csi = tabella("Csi")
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
        ' The Metodo column fills MetodoDiCalcolo; saveDataOnRecord writes it back to the same
        ' column as an integer.
        If tabella("Metodo") IsNot DBNull.Value Then MetodoDiCalcolo = tabella("Metodo")

        If tabella("DiametroCommerciale") IsNot DBNull.Value Then DiametroCommerciale = tabella("DiametroCommerciale")

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub CopiaDa(elemento As clValvola)

        ' Copies technical, cost and descriptive values only. Identity and bookkeeping fields such
        ' as idDB, GUID, Autore, Preferito, Note and Protetto are left alone, so the target keeps
        ' its own database identity.
        kv001 = elemento.kv001
        Diametro = elemento.Diametro
        Csi = elemento.Csi

        Costo = elemento.Costo

        MetodoDiCalcolo = elemento.MetodoDiCalcolo

        DiametroCommerciale = elemento.DiametroCommerciale

        Materiale = elemento.Materiale
        marca = elemento.marca
        modello = elemento.modello

        'immagine
        Immagine = elemento.Immagine

        Descrizione = elemento.Descrizione

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False) As Integer
        'scrive l'elemento nel DB
        'restituisce 0 se fallito o l'id (diverso da 0) se tutto ok (sia update sia insert)
        Dim local As Boolean

        ' A connection obtained here is closed in Finally; when no open connection is available
        ' the function returns 0.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            local = True
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim sqlDB As New System.Text.StringBuilder

                ''''''''''''''''''''''''''''''''''''''''''''''
                'modifica dell'elemento
                If idDB > 0 OrElse CercaConGUID Then
                    'update element
                    sqlDB.Append("UPDATE [Valvole] SET ")

                    ' Parameters @_c1 to @_c25 carry the same names in the UPDATE and the INSERT
                    ' text. This lets saveDataOnRecord add one common set for both, and the names
                    ' there must match these.
                    sqlDB.Append("Descrizione=@_c1,")

                    sqlDB.Append("Marca=@_c2,")
                    sqlDB.Append("Modello=@_c3,")
                    sqlDB.Append("Diametro=@_c4,")
                    sqlDB.Append("Materiale=@_c5,")
                    sqlDB.Append("Costo=@_c6,")
                    sqlDB.Append("Preferito=@_c7,")
                    sqlDB.Append("dataModifica=@_c8,")
                    sqlDB.Append("note=@_c9,")
                    sqlDB.Append("immagine=@_c10,")

                    sqlDB.Append("guid=@_c11,")

                    sqlDB.Append("kv001=@_c12,")
                    sqlDB.Append("Csi=@_c13,")
                    sqlDB.Append("Autore=@_c14,")

                    sqlDB.Append("Codice=@_c15,")
                    sqlDB.Append("Protetto=@_c16,")
                    sqlDB.Append("Visibile=@_c17,")
                    sqlDB.Append("Bloccato=@_c18,")
                    sqlDB.Append("Programma=@_c19,")
                    sqlDB.Append("RicavatoDa=@_c20,")
                    sqlDB.Append("Percorso=@_c21,")
                    sqlDB.Append("Cloud=@_c22,")
                    sqlDB.Append("Capitolato=@_c23,")
                    sqlDB.Append("Metodo=@_c24,")

                    sqlDB.Append("DiametroCommerciale=@_c25")

                    sqlDB.Append(" WHERE ")
                    ' With CercaConGUID the row is matched by GUID whatever idDB holds; otherwise
                    ' it is matched by idDB, which is positive on this branch.
                    If CercaConGUID Then
                        sqlDB.Append("[GUID]=@_c0")

                        cmd.CommandText = sqlDB.ToString

                        ' @_c0 is added here and the rest by saveDataOnRecord. @_c11 writes the
                        ' same GUID back, so that column keeps its value.
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    Else
                        sqlDB.Append("[id]=@_c0")

                        cmd.CommandText = sqlDB.ToString

                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                    End If

                Else
                    'inserisce un nuovo
                    sqlDB.Append("INSERT INTO [Valvole] (")
                    sqlDB.Append("Descrizione,")

                    sqlDB.Append("Marca,")
                    sqlDB.Append("Modello,")
                    sqlDB.Append("Diametro,")
                    sqlDB.Append("Materiale,")
                    sqlDB.Append("Costo,")
                    sqlDB.Append("Preferito,")
                    sqlDB.Append("dataModifica,")
                    sqlDB.Append("note,")
                    sqlDB.Append("immagine,")

                    sqlDB.Append("[guid],")

                    sqlDB.Append("kv001,")
                    sqlDB.Append("Csi,")
                    sqlDB.Append("Autore,")

                    sqlDB.Append("Codice,")
                    sqlDB.Append("Protetto,")
                    sqlDB.Append("Visibile,")
                    sqlDB.Append("Bloccato,")
                    sqlDB.Append("Programma,")
                    sqlDB.Append("RicavatoDa,")
                    sqlDB.Append("Percorso,")
                    sqlDB.Append("Cloud,")
                    sqlDB.Append("Capitolato,")
                    sqlDB.Append("Metodo,")

                    sqlDB.Append("DiametroCommerciale")

                    ' The id column is not listed; the database assigns it and the new value is
                    ' read after the insert.
                    sqlDB.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25)")

                    cmd.CommandText = sqlDB.ToString
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''
                'creazione dei parametri per la scrittura nella tabella
                saveDataOnRecord(cmd)

                ''''''''''''''''''''''''''''''''
                'scrittura nella tabella
                cmd.ExecuteNonQuery()

                ''''''''''''''''''''''''''''''''
                'ricerca del nuovo numero identificativo
                If idDB > 0 OrElse CercaConGUID Then
                    ' An update returns idDB as it stands, which can be 0 when the row was matched
                    ' by GUID.
                    Return idDB
                Else
                    ' @@IDENTITY is read on the same connection right after the insert and
                    ' returned as the new id. idDB itself is not set here, so a caller must store
                    ' the result for a later writeOnDB to update instead of insert again.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Return cmd.ExecuteScalar
                End If

            Catch ex As Exception
                ' After a logged error no Return runs, so the function yields 0.
                LogWriter.Log.WriteException(ex)
            Finally
                If local Then connection.Close()
            End Try

        End Using

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        'salva l'elemento nell'oggetto command
        On Error Resume Next

        ' Text goes through controlloStringaDaRegistrare with False before storage; numbers are
        ' sent as Decimal and flags as Bit.
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Diametro
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Bit)).Value = Preferito

        ' dataModifica is always stamped with the current time of the write, not the loaded
        ' DataModifica value.
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.DateTime)).Value = Now
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = GUID

        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Int)).Value = MetodoDiCalcolo

        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(DiametroCommerciale, False)

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Stampa() As String

        On Error Resume Next

        ' The template Scheda_Valvola.doc is looked up in the program's template folder.
        Dim FileModulo As String = path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_Valvola.doc")

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'creazione di un oggetto txtcontrol (non mostrato)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim tx As New TXTextControl.TextControl

        ' The control is created but not shown, so it can load, fill and save the document off
        ' screen.
        tx.CreateControl()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'caricamento del file di stampa
        Dim theSettings As New TXTextControl.LoadSettings()
        theSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
        ' A .docx name is loaded as WordprocessingML, and any other name in the control's internal
        ' format.
        If FileModulo.ToLower.EndsWith(".docx") Then
            tx.Load(FileModulo, TXTextControl.StreamType.WordprocessingML, theSettings)
        Else
            tx.Load(FileModulo, TXTextControl.StreamType.InternalUnicodeFormat, theSettings)
        End If

        Dim afe As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = tx.ApplicationFields.GetEnumerator()

        Do While afe.MoveNext()

            Dim af As TXTextControl.ApplicationField = afe.Current

            ' Every application field is blanked first, so a field whose name matches no case
            ' below ends up empty.
            af.Text = ""

            ' Both sides are upper-cased, so field names match regardless of case.
            ' ProduttoreValvola and MarcaValvola both give the brand, and DescrizioneValvola and
            ' Valvola both give the description.
            Select Case af.Parameters(0).ToUpper

                Case "ImmagineValvola".ToUpper
                    Dim file As String
                    file = Me.Immagine
                    ' A bare name with no backslash is looked up in the program's images folder,
                    ' and a name with a path is used as is. If the file is missing, the field
                    ' stays empty.
                    If file.Contains("\") = False Then file = IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), file)
                    If IO.File.Exists(file) = True Then
                        tx.Selection.Start = af.Start
                        Dim i As Image = Immagini.CaricaImmagine(file)

                        Dim pageWidth As Double = tx.Sections.GetItem.Format.PageSize.Width
                        Dim larghezzaIMG As Double = i.Width * 0.026458
                        ' Scale percent = 100 × 0.3 × (pageWidth × 0.0254) ÷ (image width ×
                        ' 0.026458) × MaggiorazioneCaratteri. E.g. pageWidth 12240 and width 1000
                        ' give 100 × 0.3 × 310.896 ÷ 26.458 ≈ 352.5 before the factor.
                        Dim perc = (100 * (0.3 * (pageWidth * 0.0254) / larghezzaIMG)) * GestoreTxtControl.MaggiorazioneCaratteri
                        ' The image was opened only to read its width; InserisciImmagine receives
                        ' the file path, not this object.
                        i.Dispose()

                        GestoreTxtControl.InserisciImmagine(tx, file, True, perc, perc)

                    End If

                Case "DescrizioneValvola".ToUpper
                    af.Text = Me.Descrizione

                Case "ProduttoreValvola".ToUpper
                    af.Text = Me.marca

                Case "ModelloValvola".ToUpper
                    af.Text = Me.modello

                Case "MarcaValvola".ToUpper
                    af.Text = Me.marca

                Case "Valvola".ToUpper
                    af.Text = Me.Descrizione

                Case "Materiale_Valvola".ToUpper
                    af.Text = Me.Materiale

                Case "Diametro_Valvola".ToUpper
                    ' Diametro and Costo become text through implicit conversion in the current
                    ' culture's format. Only csi is forced to one decimal, e.g. 1.26 prints as
                    ' "1.3".
                    af.Text = Me.Diametro

                Case "Costo_Valvola".ToUpper
                    af.Text = Me.Costo

                Case "csi".ToUpper
                    af.Text = Me.Csi.ToString("0.0")

            End Select

        Loop

        ' Output always goes to T.doc in the second temp folder, so each call overwrites the
        ' previous print; the path is returned to the caller.
        Dim fOut As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "T.doc")

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'aggiunge piede di pagina
        StampaGenerica.AggiungiPieDiPagina(tx, False, False, Nothing)

        GestoreTxtControl.SalvaFile(tx, fOut)

        Return fOut

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Every serialized field, base-class ones included, is copied through a memory stream, so
        ' the clone shares no references with the original. If serialization fails, the result is
        ' Nothing.
        On Error Resume Next

        Dim MyStream As New MemoryStream
        Dim MyBinaryFormatter As New BinaryFormatter

        'Serializzo l'oggetto vecchio sullo stream di memoria
        MyBinaryFormatter.Serialize(MyStream, Me)

        'Mi posiziono all'inizio dello stream
        MyStream.Seek(0, SeekOrigin.Begin)

        'Deserializzo dallo stream in un nuovo elemento
        Dim nuovoElemento As clValvola = CType(MyBinaryFormatter.Deserialize(MyStream), clValvola)
        MyStream.Close()

        'restituisco l'oggetto clonato
        Return nuovoElemento

    End Function
End Class

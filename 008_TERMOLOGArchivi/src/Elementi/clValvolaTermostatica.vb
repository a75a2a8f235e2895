Imports TERMOLOG.Strumenti
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Data.SqlServerCe
Namespace Elementi
''' <summary>
''' One thermostatic valve record, stored as a row of ValvoleTermostatiche and as an XML element of
''' the same name. Regolazioni holds the presetting curve as 'Punti;Kv|' pieces, which ArrayPos and
''' ArrayKv expose parsed.
''' </summary>
Public Class clValvolaTermostatica
    Implements ICloneable
    Implements IXmlSerializable

    Private pArrayKv() As Double
    Private pArrayPos() As Double

    Public Property Materiale As String = ""



    Public ReadOnly Property ArrayKv As Double()
        Get
            On Error Resume Next
            ' Once filled, the array is returned as it stands, even if Regolazioni changes
            ' afterwards. Set Regolazioni before the first read.
            If pArrayKv.Length = 0 Then
                'Dato IN INGRESSO: regolo sotto forma di stringa con il ";' separo: "Punti;Kv|"
                'es: "3;0,085|2;1,234|1;4,567|0,5;6,789|0;8,888"

                Regolazioni = Regolazioni.Replace(",", ".")

                Dim pPunti As String()
                pPunti = Regolazioni.Split("|")
                Dim pDim As Integer = pPunti.Length - 1

                ReDim pArrayKv(pDim)
                ' The loop covers every piece. Text that ends with '|' leaves an empty last piece,
                ' whose slot stays 0. Example: "3;0.085|2;1.234|" splits into 3 pieces, so
                ' ArrayKv is {0.085, 1.234, 0}.
                For pIndice = 0 To pDim
                    ' A piece without ';' raises here. Under Resume Next that slot stays 0 and the
                    ' loop goes on.
                    pArrayKv(pIndice) = Val(pPunti(pIndice).Split(";")(1))
                Next
            End If
            Return pArrayKv
        End Get
    End Property

    Public ReadOnly Property ArrayPos As Double()

        Get
            On Error Resume Next
            If pArrayPos.Length = 0 Then

                Dim pPunti As String()
                pPunti = Regolazioni.Split("|")
                Dim pDim As Integer = pPunti.Length - 1

                ' This is the same split as in ArrayKv, so both arrays have equal length and index
                ' i of each comes from the same 'Punti;Kv' piece. "3;0.085|2;1.234|" gives {3, 2,
                ' 0}.
                ReDim pArrayPos(pDim)
                For pIndice = 0 To pDim
                    ' Commas are turned into dots and Val reads the value, as in ArrayKv, so the
                    ' result does not depend on the culture or on whether ArrayKv was read first.
                    pArrayPos(pIndice) = Val(pPunti(pIndice).Split(";")(0).Replace(",", "."))
                Next
            End If
            Return pArrayPos
        End Get
    End Property




    ''' <summary>
    ''' Permette di impostare e leggere la stringa dotata di un codice composto da quattro elementi di un struttura a blocchi impostata. 
    ''' Da parte del produttore
    ''' </summary>
    Public Property Capitolato As String



    Public Property Codice As String


    Public Property Immagine As String

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà Note
    ''' </summary>
    Public Property Note As String

    ''' <summary>
    ''' Permette di impostare o leggere il valore che individua la marca preferita di un determinato prodotto
    ''' </summary>
    Public Property Preferito As Boolean

    ''' <summary>
    ''' Permette di impostare o leggere il valore che individua l'elemento selezionato
    ''' </summary>
    Public Property ID As Integer


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà marca
    ''' </summary>
    Public Property Marca As String

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà modello
    ''' </summary>
    Public Property Modello As String


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà tipo
    ''' </summary>
    Public Property Tipo As String

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà descrizione
    ''' </summary>
    Public Property Descrizione As String


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà diametro
    ''' </summary>
    Public Property Diametro As String


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà K
    ''' </summary>
    Public Property K As Double

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà esponente
    ''' </summary>
    Public Property Esponente As Double


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà regolazioni
    ''' </summary>
    Public Property Regolazioni As String

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà Kv_aperta
    ''' </summary>
    Public Property Kv001 As Double


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà ConPreregolazione
    ''' </summary>
    Public Property ConPreregolazione As Boolean


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà Pressione differenziale massima
    ''' </summary>
    Public Property PressioneDifferenzialeMassima As Double

    ''' <summary>
    ''' Permette di generare e associare un ID univoco per ogni record.
    ''' Non viene mai riutilizzato nemmeno a seguiti di cancellazioni
    ''' </summary>
    Public Property GUID As String

    ''' <summary>
    ''' Permette di impostare e leggere la proprietà cloud
    ''' </summary>
    Public Property Cloud As Boolean


    ''' <summary>
    ''' Permette di impostare e leggere la data dell'ultima modifica.
    ''' Serve per gestire il sincronismo con i dati in CLOUD
    ''' </summary>
    Public Property DataModifica As Date

    ''' <summary>
    ''' Permette di impostare e leggere l'autore dell'elemento
    ''' </summary>
    Public Property Autore As String

    ''' <summary>
    ''' Permette di impostare o leggere la percorso dalla quale proviene l'elemento
    ''' </summary>
    Public Property Percorso As String

    ''' <summary>
    ''' Permette di impostare o leggere se gli elementi devono essere visibili
    ''' </summary>
    Public Property Visibile As Boolean

    ''' <summary>
    ''' Permette di impostare o leggere se gli elementi sono bloccati
    ''' </summary>
    Public Property Bloccato As Boolean


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà programma
    ''' </summary>
    Public Property Programma As String


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà ricavatoDa
    ''' </summary>
    Public Property RicavatoDa As String


    ''' <summary>
    ''' Permette di impostare e leggere la proprietà costo
    ''' </summary>
    Public Property Costo As Single


    ''' <summary>
    ''' Legge i dati di un elemento Valvola Termostatica
    ''' </summary>
    ''' <param name="_id">Contiene l'identificativo che individua in modo univoco l'elemento da leggere</param>
    ''' <returns></returns>
    Public Function readFromDB(_id As Integer, Optional ByRef connection As SqlCeConnection = Nothing) As Integer
        ' Only ID is reset. When no row matches, the other properties keep whatever they held and
        ' the method returns 0.
        ID = 0

        Dim pChiudoConnessione As Boolean

        'Recupero la connessione dal database.     
        If connection Is Nothing Then
            'Utilizzo la connessione istanziata nel modulo clHelperDBSQLCE
            connection = clHelperDBSqlCE.getConnection()
            ' connection is ByRef, so a caller that passed Nothing gets the helper's connection
            ' back in its own variable. That connection is closed again in Finally.
            pChiudoConnessione = True
        End If


        If connection.ConnectionString = "" Then connection = clHelperDBSqlCE.getConnection()
        If _id = 0 Then Return 0
        ' No connection is opened here. A closed or broken one makes the method return 0 without
        ' reading.
        If connection Is Nothing OrElse connection.State = System.Data.ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return 0
        End If
        Using cmdRead As SqlCeCommand = connection.CreateCommand()
            Try
                cmdRead.CommandText = "SELECT * FROM [ValvoleTermostatiche] WHERE [id]=@_c1"
                cmdRead.Parameters.Add(New SqlCeParameter("@_c1", System.Data.SqlDbType.Int)).Value = _id

                'Lettura dei dati.
                Dim tabella As SqlCeDataReader = cmdRead.ExecuteReader
                ' Only the first matching row is loaded.
                If tabella.Read Then
                    readDataFromRecord(tabella)
                End If
                tabella.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' A connection supplied by the caller is left open.
                If pChiudoConnessione = True Then connection.Close()
            End Try
        End Using

        ' 0 means no row, an id of 0, an unusable connection or a logged error.
        Return Me.ID
    End Function

    ''' <summary>
    ''' Permette di caricare i valori da una tabella in un database 
    ''' </summary>
    ''' <param name="tabella">Contiene un oggetto SqlCeDataReader ed il valore attualmente letto dal database</param>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)
        ' A DBNull column leaves its property untouched, so it keeps the value from New or from an
        ' earlier read.
        If Not tabella.Item("id") Is DBNull.Value Then
            Me.ID = tabella.Item("id")
        End If
        If Not tabella.Item("Marca") Is DBNull.Value Then
            Me.Marca = tabella.Item("Marca")
        End If
        If Not tabella.Item("Modello") Is DBNull.Value Then
            Me.Modello = tabella.Item("Modello")
        End If
        If Not tabella.Item("Tipo") Is DBNull.Value Then
            Me.Tipo = tabella.Item("Tipo")
        End If
        If Not tabella.Item("Descrizione") Is DBNull.Value Then
            Me.Descrizione = tabella.Item("Descrizione")
        End If

        If Not tabella.Item("Diametro") Is DBNull.Value Then
            Me.Diametro = tabella.Item("Diametro")
        End If


        If Not tabella.Item("K") Is DBNull.Value Then
            Me.K = tabella.Item("K")
        End If
        If Not tabella.Item("Esponente") Is DBNull.Value Then
            Me.Esponente = tabella.Item("Esponente")
        End If

        If Not tabella.Item("regolazioni") Is DBNull.Value Then
            Me.Regolazioni = tabella.Item("regolazioni")
        End If


        If Not tabella.Item("Kv_aperta") Is DBNull.Value Then
            Me.Kv001 = tabella.Item("Kv_aperta")
        End If


        If Not tabella.Item("ConPreregolazione") Is DBNull.Value Then
            Me.ConPreregolazione = tabella.Item("ConPreregolazione")
        End If

        If Not tabella.Item("PressioneDifferenzialeMassima") Is DBNull.Value Then
            Me.PressioneDifferenzialeMassima = tabella.Item("PressioneDifferenzialeMassima")
        End If


        If Not tabella.Item("GUID") Is DBNull.Value Then
            Me.GUID = tabella.Item("GUID")
        End If
        If Not tabella.Item("Cloud") Is DBNull.Value Then
            Me.Cloud = tabella.Item("Cloud")
        End If

        If Not tabella.Item("DataModifica") Is DBNull.Value Then
            Me.DataModifica = tabella.Item("DataModifica")
        End If

        If Not tabella.Item("Autore") Is DBNull.Value Then
            Me.Autore = tabella.Item("Autore")
        End If

        If Not tabella.Item("Percorso") Is DBNull.Value Then
            Me.Percorso = tabella.Item("Percorso")
        End If

        If Not tabella.Item("Visibile") Is DBNull.Value Then
            Me.Visibile = tabella.Item("Visibile")
        End If

        If Not tabella.Item("Bloccato") Is DBNull.Value Then
            Me.Bloccato = tabella.Item("Bloccato")
        End If

        If Not tabella.Item("Programma") Is DBNull.Value Then
            Me.Programma = tabella.Item("Programma")
        End If

        If Not tabella.Item("RicavatoDa") Is DBNull.Value Then
            Me.RicavatoDa = tabella.Item("RicavatoDa")
        End If
        If Not tabella.Item("Preferito") Is DBNull.Value Then
            Me.Preferito = tabella.Item("Preferito")
        End If
        If Not tabella.Item("Immagine") Is DBNull.Value Then
            Me.Immagine = tabella.Item("Immagine")
        End If
        If Not tabella.Item("Note") Is DBNull.Value Then
            Me.Note = tabella.Item("Note")
        End If
        If Not tabella.Item("Capitolato") Is DBNull.Value Then
            Me.Capitolato = tabella.Item("Capitolato")
        End If
        If Not tabella.Item("Codice") Is DBNull.Value Then
            Me.Codice = tabella.Item("Codice")
        End If
        If Not tabella.Item("Materiale") Is DBNull.Value Then
            Me.Materiale = tabella.Item("Materiale")
        End If

    End Sub

    ''' <summary>
    ''' Salva il singolo record nel database, in caso di record con ID=0 lo inserisce come nuovo record, altrimenti esegue il comando di update
    ''' </summary>
    ''' <param name="CercaConGUID">Contiene un valore booleano che individua la ricerca con la chiave primaria nella tabella o con il campo guid</param>
    ''' <returns>Ritorna l'ID del record salvato o modificato</returns>
    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer
        Dim pChiudoConnessione As Boolean

        'Recupero la connessione dal database.     
        If connection Is Nothing Then
            'Utilizzo la connessione istanziata nel modulo clHelperDBSQLCE
            connection = clHelperDBSqlCE.getConnection()
            pChiudoConnessione = True
        End If


        If connection Is Nothing OrElse connection.State = System.Data.ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return (0)
        End If
        Using cmdWrite As SqlCeCommand = connection.CreateCommand()
            Try
                'Scrittura del record.
                Dim cmdText As Text.StringBuilder = New Text.StringBuilder
                ' ID above 0 or CercaConGUID selects UPDATE; otherwise a new row is inserted. The
                ' names @_c1 to @_c26 in both statements must match those added in
                ' saveDataOnRecord.
                If ID > 0 OrElse CercaConGUID Then
                    cmdText.Append("UPDATE [ValvoleTermostatiche] SET ")
                    cmdText.Append("Marca=@_c1,") '[varchar](100) NULL,
                    cmdText.Append("Modello=@_c2,") '[varchar](100) NULL,
                    cmdText.Append("Tipo=@_c3,") '[varchar](100) NULL,
                    cmdText.Append("Descrizione=@_c4,") '[varchar](2000) NULL,
                    cmdText.Append("Diametro=@_c5,") '[varchar](100) NULL,
                    cmdText.Append("K=@_c6,") '[real] NULL,
                    cmdText.Append("Esponente=@_c7,") '[real] NULL,
                    cmdText.Append("regolazioni=@_c8,") '[varchar](100) NULL,
                    cmdText.Append("Kv_aperta=@_c9,") '[real] NULL,
                    cmdText.Append("ConPreregolazione=@_c10,") '[bit] NULL,
                    cmdText.Append("PressioneDifferenzialeMassima=@_c11,") '[real] NULL,
                    cmdText.Append("GUID=@_c12,") '[nvarchar](100) NULL,
                    cmdText.Append("Cloud=@_c13,") '[bit] NULL,
                    cmdText.Append("DataModifica=@_c14,") '[datetime] NULL,
                    cmdText.Append("Autore=@_c15,") '[varchar](100) NULL,
                    cmdText.Append("Percorso=@_c16,") '[varchar](100) NULL,
                    cmdText.Append("Visibile=@_c17,") '[bit] NULL,
                    cmdText.Append("Bloccato=@_c18,") '[bit] NULL,
                    cmdText.Append("Programma=@_c19,") '[varchar](100) NULL,
                    cmdText.Append("RicavatoDa=@_c20,") '[varchar](100) NULL,
                    cmdText.Append("Preferito=@_c21,") '[bit] NULL,
                    cmdText.Append("Immagine=@_c22,")
                    cmdText.Append("Note=@_c23,") '[varchar](2000) NULL,
                    cmdText.Append("Capitolato=@_c24,")
                    cmdText.Append("Codice=@_c25,")
                    cmdText.Append("Materiale=@_c26") '[varchar](100) NULL,
                    cmdText.Append(" WHERE ")
                    If CercaConGUID Then
                        'Update con chiave primaria GUID
                        cmdText.Append("[GUID]=@_c0")
                        cmdWrite.CommandText = cmdText.ToString()
                        ' Rows are matched by GUID only. ID plays no part in the match and is left
                        ' unchanged.
                        cmdWrite.Parameters.Add(New SqlCeParameter("@_c0", System.Data.SqlDbType.NVarChar)).Value = GUID
                    Else
                        'Update con chiave primaria ID
                        cmdText.Append("[id]=@_c0")
                        cmdWrite.CommandText = cmdText.ToString()
                        cmdWrite.Parameters.Add(New SqlCeParameter("@_c0", System.Data.SqlDbType.Int)).Value = ID
                    End If
                Else
                    cmdText.Append("INSERT INTO [ValvoleTermostatiche] (")
                    cmdText.Append("Marca,") '[varchar](100) NULL,
                    cmdText.Append("Modello,") '[varchar](100) NULL,
                    cmdText.Append("Tipo,") '[varchar](100) NULL,
                    cmdText.Append("Descrizione,") '[varchar](2000) NULL,
                    cmdText.Append("Diametro,") '[varchar](100) NULL,
                    cmdText.Append("K,") '[real] NULL,
                    cmdText.Append("Esponente,") '[real] NULL,
                    cmdText.Append("regolazioni,") '[varchar](100) NULL,
                    cmdText.Append("Kv_aperta,") '[real] NULL,
                    cmdText.Append("ConPreregolazione,") '[bit] NULL,
                    cmdText.Append("PressioneDifferenzialeMassima,") '[real] NULL,
                    cmdText.Append("GUID,") '[nvarchar](100) NULL,
                    cmdText.Append("Cloud,") '[bit] NULL,
                    cmdText.Append("DataModifica,") '[datetime] NULL,
                    cmdText.Append("Autore,") '[varchar](100) NULL,
                    cmdText.Append("Percorso,") '[varchar](100) NULL,
                    cmdText.Append("Visibile,") '[bit] NULL,
                    cmdText.Append("Bloccato,") '[bit] NULL,
                    cmdText.Append("Programma,") '[varchar](100) NULL,
                    cmdText.Append("RicavatoDa,") '[varchar](100) NULL,
                    cmdText.Append("Preferito,") '[bit] NULL,
                    cmdText.Append("Immagine,")
                    cmdText.Append("Note,") '[varchar](2000) NULL,
                    cmdText.Append("Capitolato,")
                    cmdText.Append("Codice,")
                    cmdText.Append("Materiale") '[varchar](100) NULL,
                    cmdText.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26)")
                    cmdWrite.CommandText = cmdText.ToString
                End If

                ' The same parameter set serves both UPDATE and INSERT. @_c0 is added only for
                ' UPDATE.
                saveDataOnRecord(cmdWrite)

                cmdWrite.ExecuteNonQuery()

                If ID > 0 OrElse CercaConGUID Then
                    ' With CercaConGUID the return value is the current ID, which stays 0 if it
                    ' was 0 before the update.
                    Return ID
                Else 'Inserimento, restituisco l'id del record
                    ' SQL Server Compact runs one statement per command, so the new identity is
                    ' fetched by a second command on the same connection. @@IDENTITY reports the
                    ' last identity generated on that connection.
                    cmdWrite.CommandText = "SELECT @@IDENTITY"
                    Dim lastId As Integer = cmdWrite.ExecuteScalar
                    Return lastId
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If pChiudoConnessione Then connection.Close()
            End Try
        End Using
        ' Reached only after an exception has been logged.
        Return 0
    End Function

    ''' <summary>
    ''' Esegue l'inserimento del singolo record modificata nel database
    ''' </summary>
    ''' <param name="cmd"></param>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        ' Under Resume Next, a parameter whose value fails is simply not added. ExecuteNonQuery
        ' then fails, and writeOnDB logs the error and returns 0.
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Tipo, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c4", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Diametro, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", System.Data.SqlDbType.Decimal)).Value = K
        cmd.Parameters.Add(New SqlCeParameter("@_c7", System.Data.SqlDbType.Decimal)).Value = Esponente
        cmd.Parameters.Add(New SqlCeParameter("@_c8", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Regolazioni, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", System.Data.SqlDbType.Decimal)).Value = Kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c10", System.Data.SqlDbType.Bit)).Value = ConPreregolazione
        cmd.Parameters.Add(New SqlCeParameter("@_c11", System.Data.SqlDbType.Decimal)).Value = PressioneDifferenzialeMassima
        cmd.Parameters.Add(New SqlCeParameter("@_c12", System.Data.SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c13", System.Data.SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c14", System.Data.SqlDbType.DateTime)).Value = DataModifica
        cmd.Parameters.Add(New SqlCeParameter("@_c15", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", System.Data.SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c18", System.Data.SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c19", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c20", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", System.Data.SqlDbType.Bit)).Value = Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c22", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c24", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c25", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c26", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
    End Sub
    Public Shared Function GetDeltaH(G As Double, kv As Double) As Double
        On Error Resume Next
        ' This is the squared ratio of flow to flow coefficient: G 0.2 with kv 0.4 gives 0.25.
        ' Double division does not raise, so kv 0 returns Infinity (NaN when G is also 0) and
        ' Resume Next is never reached.
        Return (G / kv) ^ 2


    End Function
    Public Shared Function GetDeltaH(v As Double, csi As Double, ro As Double) As Double
        On Error Resume Next
        ' 19.62 is 2 × 9.81, so this is csi·ro·v²/2g. With v 0.5 m/s, csi 3 and ro 1000 kg/m³ the
        ' result is 750 / 19.62 ≈ 38.2 kgf/m², i.e. mm of water column.
        Return csi * ro * v ^ 2 / 19.62

    End Function

    ''' <summary>
    ''' IXmlSerializable expects Nothing here; the layout is fixed by WriteXml and ReadXml.
    ''' </summary>
    Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' Element names and their order must match ReadXml exactly, since it reads them one after
        ' another with ReadElementString. Materiale is not written.
        writer.WriteStartElement("ValvoleTermostatiche")
        writer.WriteElementString("ID", ID)
        writer.WriteElementString("Marca", Marca)
        writer.WriteElementString("Modello", Modello)
        writer.WriteElementString("Tipo", Tipo)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Diametro", Diametro)
        ' Str always uses '.' as the decimal separator and puts a leading space before
        ' non-negative numbers, hence Trim. Val in ReadXml reads the same form back.
        writer.WriteElementString("K", Str(K).Trim())
        writer.WriteElementString("Esponente", Str(Esponente).Trim())
        writer.WriteElementString("Regolazioni", Regolazioni)
        writer.WriteElementString("Kv_aperta", Str(Kv001).Trim())
        writer.WriteElementString("ConPreregolazione", ConPreregolazione)
        writer.WriteElementString("PressioneDifferenzialeMassima", Str(PressioneDifferenzialeMassima).Trim())
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Cloud", Cloud)
        ' Dates and Booleans go through VB's implicit conversion to String. The date text follows
        ' the current culture, unlike the Str-formatted numbers.
        writer.WriteElementString("DataModifica", DataModifica)
        writer.WriteElementString("Autore", Autore)
        writer.WriteElementString("Percorso", Percorso)
        writer.WriteElementString("Visibile", Visibile)
        writer.WriteElementString("Bloccato", Bloccato)
        writer.WriteElementString("Programma", Programma)
        writer.WriteElementString("RicavatoDa", RicavatoDa)
        writer.WriteElementString("Preferito", Preferito)
        writer.WriteElementString("Immagine", Immagine)
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Capitolato", Capitolato)
        writer.WriteElementString("Codice", Codice)
        writer.WriteEndElement()
    End Sub

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' An empty Name means the reader is not yet on a node; MoveToContent moves it to the first
        ' content node.
        If reader.Name = "" Then
            reader.MoveToContent()
        End If
        ' Any other element is left unread and all properties keep their current values.
        If reader.Name = "ValvoleTermostatiche" Then
            reader.ReadStartElement("ValvoleTermostatiche")
            ' Each ReadElementString expects the next element by exactly this name, in the order
            ' WriteXml uses.
            ID = reader.ReadElementString("ID")
            Marca = reader.ReadElementString("Marca")
            Modello = reader.ReadElementString("Modello")
            Tipo = reader.ReadElementString("Tipo")
            Descrizione = reader.ReadElementString("Descrizione")
            Diametro = reader.ReadElementString("Diametro")
            K = Val(reader.ReadElementString("K"))
            Esponente = Val(reader.ReadElementString("Esponente"))
            Regolazioni = reader.ReadElementString("Regolazioni")
            Kv001 = Val(reader.ReadElementString("Kv_aperta"))
            ConPreregolazione = reader.ReadElementString("ConPreregolazione")
            PressioneDifferenzialeMassima = Val(reader.ReadElementString("PressioneDifferenzialeMassima"))
            GUID = reader.ReadElementString("GUID")
            Cloud = reader.ReadElementString("Cloud")
            DataModifica = reader.ReadElementString("DataModifica")
            Autore = reader.ReadElementString("Autore")
            Percorso = reader.ReadElementString("Percorso")
            Visibile = reader.ReadElementString("Visibile")
            Bloccato = reader.ReadElementString("Bloccato")
            Programma = reader.ReadElementString("Programma")
            RicavatoDa = reader.ReadElementString("RicavatoDa")
            Preferito = reader.ReadElementString("Preferito")
            Immagine = reader.ReadElementString("Immagine")
            Note = reader.ReadElementString("Note")
            Capitolato = reader.ReadElementString("Capitolato")
            Codice = reader.ReadElementString("Codice")
            reader.ReadEndElement()
        End If

    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim clonedObject As clValvolaTermostatica = DirectCast(Me.MemberwiseClone(), clValvolaTermostatica)
        ' MemberwiseClone shares array references. Copying the cached arrays keeps the clone's
        ' lists independent; strings need no copy because they are immutable.
        If pArrayKv IsNot Nothing Then clonedObject.pArrayKv = DirectCast(pArrayKv.Clone(), Double())
        If pArrayPos IsNot Nothing Then clonedObject.pArrayPos = DirectCast(pArrayPos.Clone(), Double())
        Return clonedObject
    End Function

    Public Sub New()
        MyBase.New()
        ' Strings start empty so that Regolazioni.Split and Immagine.Contains work on a freshly
        ' built object.
        Capitolato = ""
        Codice = ""
        Immagine = ""
        Note = ""
        Marca = ""
        Modello = ""
        Tipo = ""
        Descrizione = ""
        Diametro = ""
        Regolazioni = ""
        Autore = ""
        Percorso = ""
        Programma = ""
        RicavatoDa = ""
        ' Every new object gets a fresh GUID. readDataFromRecord and ReadXml replace it with the
        ' stored one.
        GUID = System.Guid.NewGuid.ToString
        DataModifica = Now
        ConPreregolazione = True
    End Sub


    Public Function Stampa() As String
        ' Under Resume Next, a failure while loading or filling does not stop the method. The path
        ' is returned whether or not the file was written.
        On Error Resume Next
        Dim pModello As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_valvolatermostatica.doc")


        Dim pOggettoWord As New TXTextControl.TextControl
        pOggettoWord.CreateControl()
        Dim pImpostazioni As New TXTextControl.LoadSettings
        pImpostazioni.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
        If pModello.ToLower.EndsWith(".docx") Then
            pOggettoWord.Load(pModello, TXTextControl.StreamType.WordprocessingML, pImpostazioni)
        Else
            pOggettoWord.Load(pModello, TXTextControl.StreamType.MSWord, pImpostazioni)
        End If

        For Each pCampoVariabile As TXTextControl.ApplicationField In pOggettoWord.ApplicationFields
            ' Every field is blanked first, so fields not matched below print empty.
            pCampoVariabile.Text = ""
            ' The first field parameter is the field name. Matching ignores case because both
            ' sides go through ToUpper.
            Select Case pCampoVariabile.Parameters(0).ToUpper
                Case "ImmagineRipartitore".ToUpper
                    Dim pIP As String = Immagine
                    ' A value without '\' is treated as a file name inside the images folder; a
                    ' full path is used as given. A missing file leaves the field blank.
                    If Not pIP.Contains("\") Then
                        pIP = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), pIP)
                    End If
                    If File.Exists(pIP) Then
                        pOggettoWord.Selection.Start = pCampoVariabile.Start
                        GestoreTxtControl.InserisciImmagine(pOggettoWord, pIP, True, 70, 70)
                    End If

                Case "ProduttoreRipartitore".ToUpper
                    pCampoVariabile.Text = Marca
                Case "ModelloRipartitore".ToUpper
                    pCampoVariabile.Text = Modello


            End Select
        Next
        ' The output name is fixed, so each call overwrites the previous sheet and returns the
        ' same path.
        Dim Risultato As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "Ripartitore.doc")
        GestoreTxtControl.SalvaFile(pOggettoWord, Risultato)
        Return Risultato

    End Function


End Class


End Namespace

' Holds the data of one solar collector and moves it between the PannelliSolari table of a SQL
' Server Compact database, a PannelloSolare XML element and DevComponents combo boxes. readFromDB
' borrows or opens a connection, selects one row by id and passes the reader to
' readDataFromRecord, which copies each non-null column into the properties. writeOnDB chooses
' between UPDATE by id, UPDATE by GUID and INSERT, and fills the same @_c1..@_c46 parameters
' through saveDataOnRecord. It then stores the resulting row id in idDB, so later writes of the
' same object update that row. ReadXml consumes child elements in exactly the order WriteXml emits
' them. Each new instance gets a fresh GUID, which a database or XML read replaces.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.AbilitazioneCache


Namespace Elementi
''' <summary>
''' Implements IXmlSerializable so XmlSerializer uses ReadXml and WriteXml below instead of
''' serializing the public properties one by one; ICloneable is served by a memberwise copy in
''' Clone.
''' </summary>
Public Class clPannelloSolare
    Implements IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Stored in the sync column and written as the sync XML attribute; a null column, a missing
    ''' attribute or a missing element all leave it False.
    ''' </summary>
    Public Property Sync As Boolean
    Public Property Capitolato As String = ""
    Public Property Percorso As String = ""
    Public Property Cloud As Boolean
#Region "Proprietà Pubbliche"
    ''' <summary>
    ''' Not trimmed, unlike ToString: with Marca "A" and Modello empty the result is "A " with a
    ''' trailing space.
    ''' </summary>
    Public ReadOnly Property TestoRicerca() As String
        Get
            Return Marca & " " & Modello
        End Get
    End Property
    ''' <summary>
    ''' Delegates to ToString, so it is Marca and Modello joined by one space and trimmed.
    ''' </summary>
    Public ReadOnly Property Nome() As String
        Get
            Return Me.ToString
        End Get
    End Property
    Public Property Autore As String = ""
    Public Property GUID As String = ""
    Public Property Immagine() As String = ""
    ''' <summary>
    ''' Starts at construction time; readDataFromRecord and ReadXml overwrite it, and
    ''' saveDataOnRecord stores it only when the date is not to be refreshed.
    ''' </summary>
    Public Property DataModifica() As Date = Now
    Public Property Marca() As String = ""
    Public Property Modello() As String = ""
    Public Property Costo() As Single
    Public Property Sitoweb() As String = ""
    Public Property Note() As String = ""
    Public Property Depliant() As String = ""
    Public Property SupEsterna() As Single
    Public Property SupApertura() As Single
    Public Property SupAssorbente() As Single
    ''' <summary>
    ''' Stored as an integer in the tipo column and the Tipo XML element; the enum below lists the
    ''' values in use.
    ''' </summary>
    Public Property Tipo() As Integer
    ' Tipo's values, in the order of the archive form's list (named by the solar program, 028)
    Public Enum E_TIPO_COLLETTORE
        COLLETTORE_PIANO = 0
        COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_PIANO = 1
        COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_CIRCOLARE = 2
        COLLETTORE_PIANO_NON_VETRATO = 3
        COLLETTORE_AD_ARIA = 4 ' used by 021 Superbonus/clWizard_ConfrontaSuperbonus.vb
    End Enum
    Public Property InclMax() As Single
    Public Property InclMin() As Single
    Public Property ContenutoAssorbitore() As Single
    Public Property GradoAssorbimento() As Single
    Public Property GradoEmissione() As Single
    Public Property Peso() As Single
    Public Property GradoRendimento() As Single
    Public Property CapacitaTermica() As Single
    Public Property K1() As Single
    Public Property K2() As Single
    Public Property MaxTempEsercizio() As Single
    Public Property TempStagnazione() As Single
    Public Property PortataVolumNominale() As Single
    Public Property MaxSovrapressEserc() As Single
    Public Property StimaApporto() As Single
    Public Property Preferito() As Boolean
    Public Property IAM() As Single
    Public Property Codice As String = ""
    Public Property Protetto() As Boolean
    Public Property Visibile() As Boolean
    Public Property Bloccato() As Boolean
    Public Property Programma() As String = ""
    Public Property RicavatoDa() As String = ""
    ''' <summary>
    ''' Row id in PannelliSolari; 0 means the object has no row yet, which makes writeOnDB insert
    ''' unless a GUID match is requested and found.
    ''' </summary>
    Public Property idDB() As Long
#End Region
    ''' <summary>
    ''' Builds "Marca Modello" and trims it, so an empty Modello gives just the brand; On Error
    ''' Resume Next keeps a formatting failure from propagating to callers such as Nome.
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        Dim sRet As String = "{0} {1}"
        sRet = String.Format(sRet, Marca, Modello)
        sRet = sRet.Trim
        Return sRet
    End Function
    ''' <summary>
    ''' Loads the row with the given id into this object and returns its id, or 0 when the id is 0,
    ''' no usable connection exists, the row is missing or the read throws.
    ''' </summary>
    Function readFromDB(_id As Integer, Optional connection As SqlServerCe.SqlCeConnection = Nothing) As Integer
        ' Reset first so the returned idDB stays 0 unless readDataFromRecord actually finds a row.
        idDB = 0
        Dim proprioConnection As Boolean
        ' A connection passed by the caller is used and left open; only a connection opened here
        ' is closed, either in the early exit or in Finally.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            proprioConnection = True
        End If
        ' An id of 0 is never looked up, and a closed or broken connection is treated the same as
        ' no connection.
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            If proprioConnection AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If
        Using dbCmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                dbCmd.CommandText = "SELECT * FROM [PannelliSolari] WHERE [id]=@_c1"
                dbCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim myReader As SqlServerCe.SqlCeDataReader = dbCmd.ExecuteReader
                ' Only the first matching row is read; with no row the properties keep whatever
                ' values they held before the call.
                If myReader.Read Then
                    readDataFromRecord(myReader)
                End If
                myReader.Close()
            Catch ex As Exception
                ' Errors are logged and swallowed, so the caller only sees them as a 0 return
                ' value.
                LogWriter.Log.WriteException(ex)
            Finally
                If proprioConnection Then
                    connection.Close()
                End If
            End Try
        End Using
        Return idDB
    End Function
    ''' <summary>
    ''' Copies each column of the current reader row into the matching property, skipping DBNull so
    ''' that property keeps its previous value; a column missing from the table makes the indexer
    ''' throw, which readFromDB catches and logs.
    ''' </summary>
    Sub readDataFromRecord(ByVal tabella As SqlServerCe.SqlCeDataReader)
        If Not tabella("id") Is System.DBNull.Value Then idDB = tabella("id")

        If Not tabella("Marca") Is System.DBNull.Value Then Marca = tabella("Marca")
        If Not tabella("Modello") Is System.DBNull.Value Then Modello = tabella("Modello")
        If Not tabella("Costo") Is System.DBNull.Value Then Costo = tabella("Costo")
        If Not tabella("Sitoweb") Is System.DBNull.Value Then Sitoweb = tabella("Sitoweb")
        If Not tabella("Depliant") Is System.DBNull.Value Then Depliant = tabella("Depliant")
        If Not tabella("SupEsterna") Is System.DBNull.Value Then SupEsterna = tabella("SupEsterna")
        If Not tabella("SupApertura") Is System.DBNull.Value Then SupApertura = tabella("SupApertura")
        If Not tabella("SupAssorbente") Is System.DBNull.Value Then SupAssorbente = tabella("SupAssorbente")
        If Not tabella("ContenutoAssorbitore") Is System.DBNull.Value Then ContenutoAssorbitore = tabella("ContenutoAssorbitore")

        If Not tabella("inclmax") Is System.DBNull.Value Then InclMax = tabella("inclmax")
        If Not tabella("inclmin") Is System.DBNull.Value Then InclMin = tabella("inclmin")
        If Not tabella("tipo") Is System.DBNull.Value Then Tipo = tabella("tipo")
        If Not tabella("Peso") Is System.DBNull.Value Then Peso = tabella("Peso")
        If Not tabella("GradoRendimento") Is System.DBNull.Value Then GradoRendimento = tabella("GradoRendimento")
        If Not tabella("CapacitaTermica") Is System.DBNull.Value Then CapacitaTermica = tabella("CapacitaTermica")
        If Not tabella("K1") Is System.DBNull.Value Then K1 = tabella("K1")
        If Not tabella("K2") Is System.DBNull.Value Then K2 = tabella("K2")
        If Not tabella("MaxTempEsercizio") Is System.DBNull.Value Then MaxTempEsercizio = tabella("MaxTempEsercizio")
        If Not tabella("TempStagnazione") Is System.DBNull.Value Then TempStagnazione = tabella("TempStagnazione")
        If Not tabella("PortataVolumNominale") Is System.DBNull.Value Then PortataVolumNominale = tabella("PortataVolumNominale")
        If Not tabella("MaxSovrapressEserc") Is System.DBNull.Value Then MaxSovrapressEserc = tabella("MaxSovrapressEserc")
        If Not tabella("StimaApporto") Is System.DBNull.Value Then StimaApporto = tabella("StimaApporto")

        If Not tabella("IAM") Is System.DBNull.Value Then IAM = tabella("IAM")
        If Not tabella("preferita") Is System.DBNull.Value Then Preferito = tabella("preferita")
        ' Both dataultimamodifica and, further down, DataModifica feed the DataModifica property;
        ' when both are non-null the later DataModifica column wins.
        If Not tabella("dataultimamodifica") Is System.DBNull.Value Then DataModifica = tabella("dataultimamodifica")
        If Not tabella("Immagine") Is System.DBNull.Value Then Immagine = tabella("Immagine")
        If Not tabella("Note") Is System.DBNull.Value Then Note = tabella("Note")
        If Not tabella("guid") Is System.DBNull.Value Then GUID = tabella("guid")
        If Not tabella("Codice") Is System.DBNull.Value Then Codice = tabella("Codice")
        If Not tabella("Autore") Is System.DBNull.Value Then Autore = tabella("Autore")
        If Not tabella("Programma") Is System.DBNull.Value Then Programma = tabella("Programma")
        If Not tabella("RicavatoDa") Is System.DBNull.Value Then RicavatoDa = tabella("RicavatoDa")
        If Not tabella("Bloccato") Is System.DBNull.Value Then Bloccato = tabella("Bloccato")
        If Not tabella("Visibile") Is System.DBNull.Value Then Visibile = tabella("Visibile")
        If Not tabella("Cloud") Is System.DBNull.Value Then Me.Cloud = tabella("Cloud")
        If Not tabella("Protetto") Is System.DBNull.Value Then Protetto = tabella("Protetto")
        If Not tabella("Percorso") Is System.DBNull.Value Then
            Percorso = tabella("Percorso")
        End If
        If Not tabella("DataModifica") Is System.DBNull.Value Then DataModifica = tabella("DataModifica")
        If Not tabella("Capitolato") Is System.DBNull.Value Then Capitolato = tabella("Capitolato")

        ' Unlike the other columns, a null sync explicitly resets Sync to False instead of keeping
        ' the previous value.
        If Not tabella("sync") Is System.DBNull.Value Then Sync = tabella("sync") Else Sync = False

    End Sub
    ''' <summary>
    ''' Saves this object and returns the row id, also stored in idDB. With a null connection it
    ''' opens its own write connection and closes it at the end; it returns 0 when no usable
    ''' connection is found or when the write fails before the id is read.
    ''' </summary>
    Function writeOnDB(connection As SqlServerCe.SqlCeConnection, Optional CercaConGUID As Boolean = False, Optional NonAggiornareData As Boolean = False) As Integer
        Dim sRet As Integer
        Dim proprioConnection As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite
            proprioConnection = True
        End If
        ' Nothing is written when the connection is missing, closed or broken.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0
        Using dbCmd As SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                Dim SQL As New System.Text.StringBuilder
                ' Example: idDB 0 with CercaConGUID True; if no row has this GUID the count is 0,
                ' the flag drops to False and the object is inserted, otherwise the existing row
                ' with that GUID is updated.
                If CercaConGUID Then
                    dbCmd.CommandText = "SELECT COUNT([GUID]) FROM PannelliSolari WHERE [Guid]=@_g"
                    dbCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_g", SqlDbType.NVarChar)).Value = If(GUID, "")
                    If dbCmd.ExecuteScalar = 0 Then CercaConGUID = False
                    ' Cleared so @_g does not remain on the command that the UPDATE or INSERT
                    ' below reuses.
                    dbCmd.Parameters.Clear()
                End If

                ' UPDATE is chosen when the object already has an id or a row with its GUID
                ' exists; otherwise an INSERT creates a new row.
                If idDB > 0 OrElse CercaConGUID Then
                    SQL.Append("UPDATE [PannelliSolari] SET ")
                    SQL.Append("Marca=@_c1,")
                    SQL.Append("Modello=@_c2,")
                    SQL.Append("Costo=@_c3,")
                    SQL.Append("Sitoweb=@_c4,")
                    SQL.Append("Depliant=@_c5,")
                    SQL.Append("SupEsterna=@_c6,")
                    SQL.Append("SupApertura=@_c7,")
                    SQL.Append("SupAssorbente=@_c8,")
                    SQL.Append("ContenutoAssorbitore=@_c9,")
                    SQL.Append("inclmax=@_c10,")
                    SQL.Append("inclmin=@_c11,")
                    ' The k and angolok columns, like Accumulo, Certificazione, Base and Altezza
                    ' further down, receive fixed values from saveDataOnRecord and not object
                    ' data.
                    SQL.Append("k=@_c12,")
                    SQL.Append("angolok=@_c13,")
                    SQL.Append("tipo=@_c14,")
                    SQL.Append("Peso=@_c15,")
                    SQL.Append("GradoRendimento=@_c16,")
                    SQL.Append("CapacitaTermica=@_c17,")
                    SQL.Append("K1=@_c18,")
                    SQL.Append("K2=@_c19,")
                    SQL.Append("MaxTempEsercizio=@_c20,")
                    SQL.Append("TempStagnazione=@_c21,")
                    SQL.Append("PortataVolumNominale=@_c22,")
                    SQL.Append("MaxSovrapressEserc=@_c23,")
                    SQL.Append("StimaApporto=@_c24,")
                    SQL.Append("IAM=@_c25,")
                    SQL.Append("preferita=@_c26,")
                    SQL.Append("dataultimamodifica=@_c27,")
                    SQL.Append("Immagine=@_c28,")
                    SQL.Append("Note=@_c29,")
                    SQL.Append("guid=@_c30,")
                    SQL.Append("Accumulo=@_c31,")
                    SQL.Append("Certificazione=@_c32,")
                    SQL.Append("Base=@_c33,")
                    SQL.Append("Altezza=@_c34,")
                    SQL.Append("Codice=@_c35,")
                    SQL.Append("Autore=@_c36,")
                    SQL.Append("Programma=@_c37,")
                    SQL.Append("RicavatoDa=@_c38,")
                    SQL.Append("Bloccato=@_c39,")
                    SQL.Append("Visibile=@_c40,")
                    SQL.Append("Cloud=@_c41,")
                    SQL.Append("Protetto=@_c42,")
                    SQL.Append("Percorso=@_c43,")
                    SQL.Append("DataModifica=@_c44,")
                    SQL.Append("Capitolato=@_c45,")
                    SQL.Append("sync=@_c46")
                    SQL.Append(" WHERE ")
                    ' A GUID match takes precedence over idDB, so an object whose idDB belongs to
                    ' another database still updates the row that carries its GUID.
                    If CercaConGUID Then
                        SQL.Append("[GUID]=@_c0")
                        dbCmd.CommandText = SQL.ToString
                        dbCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    Else
                        SQL.Append("[id]=@_c0")
                        dbCmd.CommandText = SQL.ToString
                        dbCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                    End If
                Else
                    ' The INSERT lists the same 46 columns as the UPDATE, in the same order, so
                    ' one saveDataOnRecord call serves both statements.
                    SQL.Append("INSERT INTO [PannelliSolari] (")
                    SQL.Append("Marca,")
                    SQL.Append("Modello,")
                    SQL.Append("Costo,")
                    SQL.Append("Sitoweb,")
                    SQL.Append("Depliant,")
                    SQL.Append("SupEsterna,")
                    SQL.Append("SupApertura,")
                    SQL.Append("SupAssorbente,")
                    SQL.Append("ContenutoAssorbitore,")
                    SQL.Append("inclmax,")
                    SQL.Append("inclmin,")
                    SQL.Append("k,")
                    SQL.Append("angolok,")
                    SQL.Append("tipo,")
                    SQL.Append("Peso,")
                    SQL.Append("GradoRendimento,")
                    SQL.Append("CapacitaTermica,")
                    SQL.Append("K1,")
                    SQL.Append("K2,")
                    SQL.Append("MaxTempEsercizio,")
                    SQL.Append("TempStagnazione,")
                    SQL.Append("PortataVolumNominale,")
                    SQL.Append("MaxSovrapressEserc,")
                    SQL.Append("StimaApporto,")
                    SQL.Append("IAM,")
                    SQL.Append("preferita,")
                    SQL.Append("dataultimamodifica,")
                    SQL.Append("Immagine,")
                    SQL.Append("Note,")
                    SQL.Append("[guid],")
                    SQL.Append("Accumulo,")
                    SQL.Append("Certificazione,")
                    SQL.Append("Base,")
                    SQL.Append("Altezza,")
                    SQL.Append("Codice,")
                    SQL.Append("Autore,")
                    SQL.Append("Programma,")
                    SQL.Append("RicavatoDa,")
                    SQL.Append("Bloccato,")
                    SQL.Append("Visibile,")
                    SQL.Append("Cloud,")
                    SQL.Append("Protetto,")
                    SQL.Append("Percorso,")
                    SQL.Append("DataModifica,")
                    SQL.Append("Capitolato,")
                    SQL.Append("sync")
                    ' Each placeholder must have a parameter with the same name added by
                    ' saveDataOnRecord.
                    SQL.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46)")
                    dbCmd.CommandText = SQL.ToString
                End If
                ' The parameters are added after CommandText is set; with NonAggiornareData True
                ' both date columns keep DataModifica instead of receiving the current time.
                saveDataOnRecord(dbCmd, Not NonAggiornareData)
                dbCmd.ExecuteNonQuery()
                ' After an update by GUID the id is read back from the row, since idDB can be 0
                ' or come from another archive. After an update by id it is idDB.
                If CercaConGUID Then
                    dbCmd.CommandText = "SELECT [id] FROM PannelliSolari WHERE [GUID]=@_c0"
                    dbCmd.Parameters.Clear()
                    dbCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    sRet = dbCmd.ExecuteScalar()
                ElseIf idDB > 0 Then
                    sRet = idDB
                Else
                    ' After an INSERT, @@IDENTITY returns the id generated on this connection; a
                    ' DBNull result gives 0.
                    dbCmd.CommandText = "SELECT @@IDENTITY"
                    Dim objId As Object = dbCmd.ExecuteScalar()
                    If Not objId Is System.DBNull.Value Then
                        sRet = objId
                    Else
                        sRet = 0
                    End If
                End If
                ' Storing the id makes a second writeOnDB on the same object update this row
                ' instead of inserting a duplicate.
                idDB = sRet
            Catch ex As Exception
                ' Any failure is logged and swallowed; the returned value is 0 when the failure
                ' happens before an id has been read.
                LogWriter.Log.WriteException(ex)
            Finally
                If proprioConnection Then
                    connection.Close()
                End If
            End Try
        End Using
        Return sRet
    End Function
    Private Sub saveDataOnRecord(ByRef cmd As SqlServerCe.SqlCeCommand, aggiornadata As Boolean)
        ' With On Error Resume Next a failing Add is skipped and the parameters after it are still
        ' added.
        On Error Resume Next

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Sitoweb, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Depliant, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = SupEsterna
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = SupApertura
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = SupAssorbente
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = ContenutoAssorbitore
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = InclMax
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = InclMin
        ' k and angolok always receive 0.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c14", SqlDbType.Int)).Value = Tipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c15", SqlDbType.Decimal)).Value = Peso
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = GradoRendimento
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = CapacitaTermica
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = K1
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = K2
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c20", SqlDbType.Decimal)).Value = MaxTempEsercizio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c21", SqlDbType.Decimal)).Value = TempStagnazione
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c22", SqlDbType.Decimal)).Value = PortataVolumNominale
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = MaxSovrapressEserc
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c24", SqlDbType.Decimal)).Value = StimaApporto
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = IAM
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c26", SqlDbType.Bit)).Value = Preferito
        ' Example: with aggiornadata True a save writes the current time to dataultimamodifica and
        ' DataModifica, while the DataModifica property of this object keeps its old value until
        ' the row is read again.
        If aggiornadata Then
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c27", SqlDbType.DateTime)).Value = Now
        Else
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c27", SqlDbType.DateTime)).Value = DataModifica
        End If
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c29", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c30", SqlDbType.NVarChar)).Value = GUID
        ' Accumulo, Base and Altezza always receive 0 and Certificazione an empty string.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c32", SqlDbType.NVarChar)).Value = ""
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c35", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c36", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c37", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c38", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c39", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c40", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c41", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c42", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c43", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Percorso, False)
        ' DataModifica follows aggiornadata in the same way as dataultimamodifica.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c44", SqlDbType.DateTime)).Value = If(aggiornadata, Now, DataModifica)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c45", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c46", SqlDbType.Bit)).Value = Sync

    End Sub
    ''' <summary>
    ''' Every new instance gets its own GUID, so two fresh objects never share one when writeOnDB
    ''' searches by GUID; readDataFromRecord and ReadXml overwrite it with the stored value.
    ''' </summary>
    Sub New()
        GUID = System.Guid.NewGuid.ToString
    End Sub
    ''' <summary>
    ''' Refills a collector combo with the standard entries and, when solar is enabled, the archive
    ''' ones, then tries to restore the previous choice; ricco is passed through to the archive
    ''' listing. Any failing step is skipped by On Error Resume Next.
    ''' </summary>
    Public Shared Sub RiempiComboCollettori(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, Optional ricco As Boolean = False)
        On Error Resume Next
        Dim oldSelectedItem = Nothing
        ' The current item is kept before the refill so it can be restored afterwards.
        If cmb.SelectedItem IsNot Nothing Then oldSelectedItem = cmb.SelectedItem
        clServizio.CollettoriSol_Standard(cmb)
        ' Archive collectors are added only when Cache.AbilitatoSolare(True) returns True;
        ' otherwise the list holds only what CollettoriSol_Standard puts in.
        If Cache.AbilitatoSolare(True) Then
            clCollezione_PannelliSolari.CollettoriSol_Archivio(cmb, ricco)
        End If
        If oldSelectedItem IsNot Nothing Then
            ' The earlier choice is restored through its Text rather than by reusing the old item
            ' object, which need not be in the refilled list.
            cmb.Text = CType(oldSelectedItem, Strumenti.clElementoCombo).Text
        Else
            ' With no earlier choice the first entry is selected; on an empty list the resulting
            ' error is ignored.
            cmb.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Adds to the combo an entry for the panel carried by a clSolare instance and selects it; when
    ''' that instance holds no panel, nothing changes.
    ''' </summary>
    Public Shared Sub aggiungiPannelloLocale(ByVal istanzaTh As Archivi.Solare.clSolare, cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx)
        If Not IsNothing(istanzaTh.pannelloTh) Then
            ' The label gets the suffix " (copia non modificabile)", and Campo1 takes the surface
            ' from istanzaTh.SupAss rather than from the panel's own SupAssorbente.
            Dim temp As New clElementoCombo With {.Text = istanzaTh.pannelloTh.Nome & " (copia non modificabile)", .Id = -99, .GUID = istanzaTh.pannelloTh.GUID, .Campo1 = istanzaTh.SupAss, .Campo3 = istanzaTh.pannelloTh.Marca, .Campo4 = istanzaTh.pannelloTh.Modello}
            cmbCollettore.Items.Add(temp)
            ' The new entry is the last one, so selecting Count - 1 selects it.
            cmbCollettore.SelectedIndex = cmbCollettore.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' No schema is supplied; the format is defined only by ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads a PannelloSolare element: first the attributes, then the child elements in a fixed
    ''' order. Any element with another name leaves the object untouched, and any failing step is
    ''' skipped by On Error Resume Next.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' At the start of a document the reader is on no node yet, so MoveToContent advances it to
        ' the first content node.
        If reader.Name = "" Then reader.MoveToContent()
        If reader.Name = "PannelloSolare" Then
            Marca = reader.GetAttribute("Marca")
            Modello = reader.GetAttribute("Modello")
            Codice = reader.GetAttribute("Codice")
            idDB = CType(reader.GetAttribute("Id"), Long)
            GUID = reader.GetAttribute("GUID")
            Protetto = CType(reader.GetAttribute("Protetto"), Boolean)
            Bloccato = CType(reader.GetAttribute("Bloccato"), Boolean)
            Preferito = CType(reader.GetAttribute("Preferito"), Boolean)
            DataModifica = CType(reader.GetAttribute("dataModifica"), DateTime)
            Programma = reader.GetAttribute("Programma")
            Autore = reader.GetAttribute("Autore")
            Me.Cloud = CBool(reader.GetAttribute("Cloud"))
            ' MoveToAttribute leaves the reader on the attribute; ReadStartElement below first
            ' calls MoveToContent, which returns to the owning element.
            If reader.MoveToAttribute("sync") Then
                Sync = reader.GetAttribute("sync")
            Else
                Sync = False
            End If

            ' From here each ReadElementString expects the named element at the current position,
            ' so this order must match the one in WriteXml.
            reader.ReadStartElement("PannelloSolare")
            ' Numbers are parsed with Val, which always reads a period as the decimal point; for
            ' example "2.5" gives 2.5 whatever the culture.
            Costo = Val(reader.ReadElementString("Costo"))
            Sitoweb = reader.ReadElementString("SitoWeb")
            Depliant = reader.ReadElementString("Depliant")
            Note = reader.ReadElementString("Note")
            SupEsterna = Val(reader.ReadElementString("SupEsterna"))
            SupApertura = Val(reader.ReadElementString("SupApertura"))
            SupAssorbente = Val(reader.ReadElementString("SupAssorbente"))
            ' Tipo is converted from the element text by an implicit conversion and not by Val.
            Tipo = reader.ReadElementString("Tipo")
            ' k and angolok are read only to move the reader past them; their values are not
            ' copied into any property.
            Dim Attritoangolok As Single = Val(reader.ReadElementString("k"))
            Dim gradoattritok As Single = Val(reader.ReadElementString("angolok"))
            InclMin = Val(reader.ReadElementString("inclmin"))
            InclMax = Val(reader.ReadElementString("inclmax"))
            ContenutoAssorbitore = Val(reader.ReadElementString("ContenutoAssorbitore"))
            Peso = Val(reader.ReadElementString("Peso"))
            GradoRendimento = Val(reader.ReadElementString("GradoRendimento"))
            CapacitaTermica = Val(reader.ReadElementString("CapacitaTermica"))
            K1 = Val(reader.ReadElementString("K1"))
            K2 = Val(reader.ReadElementString("K2"))
            MaxTempEsercizio = Val(reader.ReadElementString("MaxTempEsercizio"))
            TempStagnazione = Val(reader.ReadElementString("TempStagnazione"))
            PortataVolumNominale = Val(reader.ReadElementString("PortataVolumNominale"))
            MaxSovrapressEserc = Val(reader.ReadElementString("MaxSovrapressEserc"))
            StimaApporto = Val(reader.ReadElementString("StimaApporto"))
            IAM = Val(reader.ReadElementString("IAM"))
            ' An optional sync element after IAM overrides the value from the attribute; WriteXml
            ' itself emits only the attribute.
            If reader.Name = "sync" Then
                Sync = reader.ReadElementString("sync")
            End If
            ' Consumes the closing PannelloSolare tag, leaving the reader on the node that follows
            ' this element.
            reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' Writes a PannelloSolare element: identity and state as attributes, then the numeric and text
    ''' data as child elements in the order ReadXml expects.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("PannelloSolare")
        writer.WriteAttributeString("Marca", Marca)
        writer.WriteAttributeString("Modello", Modello)
        writer.WriteAttributeString("Codice", Codice)
        writer.WriteAttributeString("Id", idDB)
        writer.WriteAttributeString("GUID", GUID)
        ' Booleans are converted to "True" or "False", which the CType conversions in ReadXml read
        ' back.
        writer.WriteAttributeString("Protetto", Protetto)
        writer.WriteAttributeString("Bloccato", Bloccato)
        writer.WriteAttributeString("Preferito", Preferito)
        writer.WriteAttributeString("dataModifica", DataModifica)
        writer.WriteAttributeString("Programma", Programma)
        writer.WriteAttributeString("Autore", Autore)
        writer.WriteAttributeString("Cloud", Me.Cloud)
        writer.WriteAttributeString("sync", Sync)
        ' Str always uses a period as the decimal point but puts a leading space before
        ' non-negative numbers, so Trim is needed: 2.5 becomes " 2.5", then "2.5", which Val reads
        ' back as 2.5.
        writer.WriteElementString("Costo", Str(Costo).Trim)
        writer.WriteElementString("SitoWeb", Sitoweb)
        writer.WriteElementString("Depliant", Depliant)
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("SupEsterna", Str(SupEsterna).Trim)
        writer.WriteElementString("SupApertura", Str(SupApertura).Trim)
        writer.WriteElementString("SupAssorbente", Str(SupAssorbente).Trim)
        writer.WriteElementString("Tipo", Tipo)
        ' k and angolok are always written as 0 so that ReadXml finds both elements in their
        ' expected positions.
        writer.WriteElementString("k", 0)
        writer.WriteElementString("angolok", 0)
        writer.WriteElementString("inclmin", Str(InclMin).Trim)
        writer.WriteElementString("inclmax", Str(InclMax).Trim)
        writer.WriteElementString("ContenutoAssorbitore", Str(ContenutoAssorbitore).Trim)
        writer.WriteElementString("Peso", Str(Peso).Trim)
        writer.WriteElementString("GradoRendimento", Str(GradoRendimento).Trim)
        writer.WriteElementString("CapacitaTermica", Str(CapacitaTermica).Trim)
        writer.WriteElementString("K1", Str(K1).Trim)
        writer.WriteElementString("K2", Str(K2).Trim)
        writer.WriteElementString("MaxTempEsercizio", Str(MaxTempEsercizio).Trim)
        writer.WriteElementString("TempStagnazione", Str(TempStagnazione).Trim)
        writer.WriteElementString("PortataVolumNominale", Str(PortataVolumNominale).Trim)
        writer.WriteElementString("MaxSovrapressEserc", Str(MaxSovrapressEserc).Trim)
        writer.WriteElementString("StimaApporto", Str(StimaApporto).Trim)
        writer.WriteElementString("IAM", Str(IAM).Trim)

        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Memberwise copy: every property is a string, a Date or a numeric or Boolean value, so the
    ''' copy can be changed on its own. It keeps the same GUID and idDB, so writeOnDB on the copy
    ''' updates the same row.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim ris As clPannelloSolare = CType(Me.MemberwiseClone, clPannelloSolare)
        Return ris
    End Function

End Class

End Namespace

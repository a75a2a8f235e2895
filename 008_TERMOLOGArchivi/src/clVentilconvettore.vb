' Models one fan-coil catalogue entry and moves it between three forms: a row of the SQL Server
' Compact table Ventilconvettori, an XML fragment, and a printable data sheet built from a Word
' template. readFromDB runs a parameterized SELECT and hands the reader to readDataFromRecord.
' writeOnDB builds UPDATE or INSERT text, and saveDataOnRecord binds the parameters @_c1 to @_c41
' that both statements share. Each database method either uses the connection it is given or opens
' one itself, and closes only the one it opened. ReadXml must consume elements in exactly the
' order WriteXml emits them, while Clone copies every serializable field through a binary round
' trip.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.SqlServerCe

Imports System.Xml.Schema
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports TERMOLOG.WordProcessor
Imports System.Text

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clHelperDBSqlCE
''' <summary>
''' Serializable is required because Clone round-trips the instance through BinaryFormatter, which
''' would reject an unmarked type. ICloneable is implemented by that same Clone, and the XML methods
''' override the base class's custom serialization.
''' </summary>
<Serializable()> Public Class clVentilconvettore
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' kvVal, kvDet, Watt and Percentuale travel only through XML and Clone; no database column
    ''' reads or writes them.
    ''' </summary>
    Public Property kvVal As Single
    Public Property kvDet As Single
    Public Property Watt As Single
    ''' <summary>
    ''' WattVentilazione, WattGenerati, WattGeneratiScenario, WattScenario and PortataScenario are
    ''' neither written to XML nor to the database, so only Clone carries them over; a
    ''' save-and-reload through either store resets them to 0.
    ''' </summary>
    Public Property WattVentilazione As Single
    Public Property WattGenerati As Single
    Public Property WattGeneratiScenario As Single
    Public Property WattScenario As Single
    Public Property PortataScenario As Single
    Public Property Percentuale As Single
    Public Property Larghezza As Single
    Public Property Profondità As Single

    ''' <summary>
    ''' This drawing-size and scale group is written unconditionally by WriteXml, but ReadXml treats
    ''' it as optional and falls back to defaults when the Maggiorazione element is absent.
    ''' </summary>
    Public Property DisegnaScala As Boolean
    Public Property Altezza As Single
    Public Property Maggiorazione As Single
    Public Property numElementi As Integer
    ''' <summary>
    ''' imponiPasso and PassoImposto are read only when their elements are present; otherwise
    ''' ReadXml sets False and 1.
    ''' </summary>
    Public Property imponiPasso As Boolean
    Public Property PassoImposto As Integer

    ''' <summary>
    ''' These identifiers are plain strings kept only in XML, initialised to empty so WriteXml never
    ''' receives Nothing.
    ''' </summary>
    Public Property ID_DB_Valvola As String = ""
    Public Property ID_DB_Detentore As String = ""



    Public Property GUID_Locale As String = ""

    ''' <summary>
    ''' Limits and warning flags are restored from XML only together with the Maggiorazione group;
    ''' without it NumElementiMax defaults to 1 and both flags to False.
    ''' </summary>
    Public Property AvvisaSeLMax As Boolean
    Public Property AvvisaSeNumMax As Boolean
    Public Property NumElementiMax As Integer
    Public Property LMax As Single

    ''' <summary>
    ''' Stored in the Marca column but serialized to XML under the element name Produttore.
    ''' </summary>
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Tipo As String = ""
    ''' <summary>
    ''' The coefficients a to d are Single here, bound as Decimal in the database, and written to
    ''' XML as culture-formatted text.
    ''' </summary>
    Public Property a As Single
    Public Property b As Single
    Public Property c As Single
    Public Property d As Single

    Public Property Filettatura As String = ""
    ''' <summary>
    ''' Maps to the database column Qn and the XML element Qn; QNomScenario has no persistence of
    ''' its own.
    ''' </summary>
    Public Property QNom As Single
    Public Property QNomScenario As Single
    ''' <summary>
    ''' The constructor sets n to 1, and readDataFromRecord overwrites it only for a non-null
    ''' column, so a null n in the table leaves 1.
    ''' </summary>
    Public Property n As Single

    Public Property Certificato As String = ""
    Public Property Acqua As Single
    Public Property Peso As Single

    Public Property Web As String = ""
    Public Property Catalogo As String = ""

    ''' <summary>
    ''' GNom maps to column and element gn; hn keeps the same name in both stores.
    ''' </summary>
    Public Property GNom As Single
    Public Property hn As Single

    ''' <summary>
    ''' TipoCorpo exists only in XML; CopiaDa and the database methods ignore it.
    ''' </summary>
    Public Property TipoCorpo As String = ""


    ''' <summary>
    ''' The base constructor runs first, then the object is tagged as a fan-coil type and the
    ''' exponent n starts at 1 instead of 0.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Me.TipoOggetto = E_TIPO_OGGETTO.VENTILCONVETTORI
        Me.n = 1
    End Sub

    ''' <summary>
    ''' Fills three independent lists with the distinct, sorted, non-null Marca, Modello and Tipo
    ''' values of the table. The ByRef lists are replaced with new empty ones before any check, so
    ''' callers always receive non-Nothing lists, empty when the connection is missing, closed or
    ''' broken. Because the three queries are independent, the lists are not correlated row by row.
    ''' </summary>
    Public Shared Sub MarcaModelloTipo(connection As SqlCeConnection, ByRef marca As List(Of String), ByRef modello As List(Of String), ByRef tipo As List(Of String))
        tipo = New List(Of String)
        marca = New List(Of String)
        modello = New List(Of String)


        ' Records whether this method opened the connection, so the Finally block closes only a
        ' connection it owns and leaves a caller's connection open.
        Dim CreatoDaFunzione As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            CreatoDaFunzione = True
        End If


        ' A connection passed in must already be open; a closed or broken one ends the method
        ' quietly with empty lists.
        If connection Is Nothing Then Exit Sub
        If connection.State = ConnectionState.Closed Then Exit Sub
        If connection.State = ConnectionState.Broken Then Exit Sub

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try


                ' DISTINCT with ORDER BY gives each brand once, alphabetically; the same pattern
                ' repeats for model and type.
                cmd.CommandText = "SELECT DISTINCT (Marca) FROM Ventilconvettori ORDER BY Marca"
                Dim dtr = cmd.ExecuteReader()
                ' NULL values are skipped, since GetString would throw on them.
                While dtr.Read
                    If Not dtr.IsDBNull(0) Then marca.Add(dtr.GetString(0))
                End While
                dtr.Close()
                cmd.CommandText = "SELECT DISTINCT (Modello) FROM Ventilconvettori ORDER BY Modello"
                dtr = cmd.ExecuteReader()
                While dtr.Read
                    If Not dtr.IsDBNull(0) Then modello.Add(dtr.GetString(0))
                End While
                dtr.Close()
                cmd.CommandText = "SELECT DISTINCT (Tipo) FROM Ventilconvettori ORDER BY Tipo"
                dtr = cmd.ExecuteReader()
                While dtr.Read
                    If Not dtr.IsDBNull(0) Then tipo.Add(dtr.GetString(0))
                End While
                dtr.Close()

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If CreatoDaFunzione Then
                    connection.Close()
                End If
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Loads the row whose id is _id into this instance and returns the resulting idDB. idDB is
    ''' cleared first, so every early exit and a missing row both yield 0, for example
    ''' readFromDB(15) returns 15 when row 15 exists and 0 otherwise.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer
        Me.idDB = 0

        Dim CreatoDaFunzione As Boolean
        ' Against an Integer, Nothing means 0, so an id of 0 returns 0 without touching the
        ' database.
        If _id = Nothing Then Return Nothing
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            CreatoDaFunzione = True
        End If

        If connection Is Nothing Then Return Nothing
        If connection.State = ConnectionState.Closed Then Return Nothing
        If connection.State = ConnectionState.Broken Then Return Nothing

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Ventilconvettori] WHERE [id]=@_c1"
                ' The id is bound as an Int parameter instead of being concatenated into the SQL
                ' text.
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim dtr As SqlCeDataReader = cmd.ExecuteReader
                ' Only the first row is read; id is expected to identify a single record.
                If dtr.Read Then
                    readDataFromRecord(dtr)
                End If
                dtr.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If CreatoDaFunzione Then
                    connection.Close()
                End If
            End Try
        End Using
        Return Me.idDB
    End Function
    ''' <summary>
    ''' Copies each named column of the current reader row into the matching property, skipping
    ''' DBNull so a null keeps the property's current value. Every listed column must exist in the
    ''' result set, since indexing the reader by an unknown name throws. Columns such as Portata or
    ''' PotenzaAssorbita, which writeOnDB writes as 0, are never read back.
    ''' </summary>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)
        ' The id column is converted to Long before being stored in idDB.
        If tabella("id") IsNot DBNull.Value Then Me.idDB = CType(tabella("id"), Long)
        If tabella("Marca") IsNot DBNull.Value Then Marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then Modello = tabella("Modello")
        If tabella("Tipo") IsNot DBNull.Value Then Tipo = tabella("Tipo")
        If tabella("Qn") IsNot DBNull.Value Then QNom = tabella("Qn")
        If tabella("dataModifica") IsNot DBNull.Value Then DataModifica = tabella("dataModifica")

        If tabella("note") IsNot DBNull.Value Then Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Immagine = tabella("immagine")
        If tabella("guid") IsNot DBNull.Value Then GUID = tabella("guid")

        If tabella("Costo") IsNot DBNull.Value Then Costo = tabella("Costo")
        If tabella("kv001") IsNot DBNull.Value Then kv001 = tabella("kv001")
        If tabella("a") IsNot DBNull.Value Then a = tabella("a")
        If tabella("b") IsNot DBNull.Value Then b = tabella("b")
        If tabella("c") IsNot DBNull.Value Then c = tabella("c")
        If tabella("d") IsNot DBNull.Value Then d = tabella("d")
        If tabella("Filettatura") IsNot DBNull.Value Then Filettatura = tabella("Filettatura")

        If tabella("Materiale") IsNot DBNull.Value Then Materiale = tabella("Materiale")
        If tabella("Preferito") IsNot DBNull.Value Then Preferito = tabella("Preferito")
        If tabella("n") IsNot DBNull.Value Then n = tabella("n")
        If tabella("certificato") IsNot DBNull.Value Then Certificato = tabella("certificato")
        If tabella("Acqua") IsNot DBNull.Value Then Acqua = tabella("Acqua")
        If tabella("capitolato") IsNot DBNull.Value Then Capitolato = tabella("capitolato")
        If tabella("peso") IsNot DBNull.Value Then Peso = tabella("peso")
        If tabella("web") IsNot DBNull.Value Then Web = tabella("web")
        If tabella("catalogo") IsNot DBNull.Value Then Catalogo = tabella("catalogo")

        If tabella("gn") IsNot DBNull.Value Then GNom = tabella("gn")
        If tabella("hn") IsNot DBNull.Value Then hn = tabella("hn")

        If tabella("Autore") IsNot DBNull.Value Then Autore = tabella("Autore")
        If tabella("Codice") IsNot DBNull.Value Then codice = tabella("Codice")
        If tabella("Protetto") IsNot DBNull.Value Then Protetto = tabella("Protetto")
        If tabella("Visibile") IsNot DBNull.Value Then Visibile = tabella("Visibile")
        If tabella("Bloccato") IsNot DBNull.Value Then Bloccato = tabella("Bloccato")
        If tabella("Programma") IsNot DBNull.Value Then Programma = tabella("Programma")
        If tabella("RicavatoDa") IsNot DBNull.Value Then RicavatoDa = tabella("RicavatoDa")
        If tabella("Percorso") IsNot DBNull.Value Then Percorso = tabella("Percorso")

        If tabella("Cloud") IsNot DBNull.Value Then Me.Cloud = tabella("Cloud")

    End Sub
    ''' <summary>
    ''' Copies the catalogue fields, including idDB, from another instance. With On Error Resume
    ''' Next a failing assignment is skipped and the rest continue, so a Nothing source leaves this
    ''' object unchanged. GUID, TipoCorpo and the project values such as Watt, Percentuale or
    ''' numElementi are not copied.
    ''' </summary>
    Public Sub CopiaDa(sorgente As clVentilconvettore)
        On Error Resume Next
        Me.idDB = sorgente.idDB
        Me.Marca = sorgente.Marca
        Me.Modello = sorgente.Modello
        Me.Tipo = sorgente.Tipo
        Me.QNom = sorgente.QNom
        Me.DataModifica = sorgente.DataModifica

        Me.Note = sorgente.Note
        Me.Immagine = sorgente.Immagine

        Me.Costo = sorgente.Costo
        Me.kv001 = sorgente.kv001
        Me.a = sorgente.a
        Me.b = sorgente.b
        Me.c = sorgente.c
        Me.d = sorgente.d
        Me.Filettatura = sorgente.Filettatura
        Me.Materiale = sorgente.Materiale
        Me.Preferito = sorgente.Preferito
        Me.n = sorgente.n
        Me.Certificato = sorgente.Certificato
        Me.Acqua = sorgente.Acqua
        Me.Capitolato = sorgente.Capitolato

        Me.Peso = sorgente.Peso
        Me.Web = sorgente.Web
        Me.Catalogo = sorgente.Catalogo
        Me.GNom = sorgente.GNom
        Me.hn = sorgente.hn

        Me.Autore = sorgente.Autore
        Me.codice = sorgente.codice
        Me.Protetto = sorgente.Protetto
        Me.Visibile = sorgente.Visibile
        Me.Bloccato = sorgente.Bloccato
        Me.Programma = sorgente.Programma
        Me.RicavatoDa = sorgente.RicavatoDa

        Me.Percorso = sorgente.Percorso
        Me.Cloud = sorgente.Cloud
    End Sub

    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer

        ' Same ownership rule as the other database methods: only a connection opened here is
        ' closed in Finally.
        Dim CreatoDaFunzione As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            CreatoDaFunzione = True
        End If

        If connection Is Nothing Then Return Nothing
        If connection.State = ConnectionState.Closed Then Return Nothing
        If connection.State = ConnectionState.Broken Then Return Nothing

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim stringa As New StringBuilder

                ' A positive idDB means the row already exists. CercaConGUID forces an UPDATE even
                ' when idDB is 0, matching the row by GUID instead.
                If Me.idDB > 0 OrElse CercaConGUID Then
                    stringa.Append("UPDATE [Ventilconvettori] SET ")
                    stringa.Append("Marca=@_c1,")
                    stringa.Append("Modello=@_c2,")
                    stringa.Append("Tipo=@_c3,")
                    stringa.Append("Qn=@_c4,")
                    ' Portata, Perdita, PortataAria, numVentilatori, PotenzaSonora and
                    ' PotenzaAssorbita have no property here; saveDataOnRecord binds 0 for them,
                    ' so every save overwrites those columns with 0.
                    stringa.Append("Portata=@_c5,")
                    stringa.Append("Perdita=@_c6,")
                    stringa.Append("PortataAria=@_c7,")
                    stringa.Append("numVentilatori=@_c8,")
                    stringa.Append("PotenzaSonora=@_c9,")
                    stringa.Append("dataModifica=@_c10,")
                    stringa.Append("note=@_c11,")
                    stringa.Append("immagine=@_c12,")
                    stringa.Append("guid=@_c13,")

                    stringa.Append("Costo=@_c14,")
                    stringa.Append("kv001=@_c15,")
                    stringa.Append("a=@_c16,")
                    stringa.Append("b=@_c17,")
                    stringa.Append("c=@_c18,")
                    stringa.Append("d=@_c19,")
                    stringa.Append("Filettatura=@_c20,")
                    stringa.Append("Materiale=@_c21,")
                    stringa.Append("Preferito=@_c22,")
                    stringa.Append("n=@_c23,")
                    stringa.Append("certificato=@_c24,")
                    stringa.Append("Acqua=@_c25,")
                    stringa.Append("capitolato=@_c26,")

                    stringa.Append("peso=@_c27,")
                    stringa.Append("web=@_c28,")
                    stringa.Append("catalogo=@_c29,")
                    stringa.Append("gn=@_c30,")
                    stringa.Append("hn=@_c31,")
                    stringa.Append("PotenzaAssorbita=@_c32,")

                    stringa.Append("Autore=@_c33,")
                    stringa.Append("Codice=@_c34,")
                    stringa.Append("Protetto=@_c35,")
                    stringa.Append("Visibile=@_c36,")
                    stringa.Append("Bloccato=@_c37,")
                    stringa.Append("Programma=@_c38,")
                    stringa.Append("RicavatoDa=@_c39,")
                    stringa.Append("Percorso=@_c40,")
                    stringa.Append("Cloud=@_c41")
                    stringa.Append(" WHERE ")

                    ' With CercaConGUID the WHERE clause compares the GUID column to this object's
                    ' GUID and idDB is not used; otherwise the id column is compared to idDB.
                    If CercaConGUID Then
                        stringa.Append("[GUID]=@_c0")
                        cmd.CommandText = stringa.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        stringa.Append("[id]=@_c0")
                        cmd.CommandText = stringa.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.idDB
                    End If
                Else
                    ' The INSERT column list must stay in the same order as the placeholders @_c1
                    ' to @_c41 below, because each placeholder is tied to a column by position.
                    stringa.Append("INSERT INTO [Ventilconvettori] (")
                    stringa.Append("Marca,")
                    stringa.Append("Modello,")
                    stringa.Append("Tipo,")
                    stringa.Append("Qn,")
                    stringa.Append("Portata,")
                    stringa.Append("Perdita,")
                    stringa.Append("PortataAria,")
                    stringa.Append("numVentilatori,")
                    stringa.Append("PotenzaSonora,")
                    stringa.Append("dataModifica,")
                    stringa.Append("note,")
                    stringa.Append("immagine,")
                    stringa.Append("[guid],")


                    stringa.Append("Costo,")
                    stringa.Append("kv001,")
                    stringa.Append("a,")
                    stringa.Append("b,")
                    stringa.Append("c,")
                    stringa.Append("d,")
                    stringa.Append("Filettatura,")
                    stringa.Append("Materiale,")
                    stringa.Append("Preferito,")
                    stringa.Append("n,")
                    stringa.Append("certificato,")
                    stringa.Append("Acqua,")
                    stringa.Append("capitolato,")

                    stringa.Append("peso,")
                    stringa.Append("web,")
                    stringa.Append("catalogo,")
                    stringa.Append("gn,")
                    stringa.Append("hn,")
                    stringa.Append("PotenzaAssorbita,")

                    stringa.Append("Autore,")
                    stringa.Append("Codice,")
                    stringa.Append("Protetto,")
                    stringa.Append("Visibile,")
                    stringa.Append("Bloccato,")
                    stringa.Append("Programma,")
                    stringa.Append("RicavatoDa,")
                    stringa.Append("Percorso,")
                    stringa.Append("Cloud")
                    ' Forty-one placeholders matching the forty-one columns above; adding a column
                    ' means adding a placeholder here, in the UPDATE list and in saveDataOnRecord.
                    stringa.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41)")

                    cmd.CommandText = stringa.ToString
                End If
                ' Both branches share the parameters @_c1 to @_c41 bound here; for an UPDATE the
                ' @_c0 key parameter was already added above.
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()

                ' For an UPDATE the known idDB is returned, which is 0 when the match was by GUID
                ' on an object without an id.
                If Me.idDB > 0 OrElse CercaConGUID Then
                    writeOnDB = Me.idDB
                Else
                    ' The identity is read with a separate command on the same connection right
                    ' after the insert. ExecuteScalar's result is converted implicitly to the
                    ' Integer return value.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    writeOnDB = cmd.ExecuteScalar
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If CreatoDaFunzione Then
                    connection.Close()
                End If
            End Try

        End Using

    End Function
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.QNom
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Int)).Value = 0
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = 0
        ' dataModifica is stamped with the current time on every save rather than taken from the
        ' DataModifica property.
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.DateTime)).Value = Date.Now
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = Me.GUID

        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Me.Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Decimal)).Value = Me.kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Me.a
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Me.b
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Me.c
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Me.d
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Filettatura, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Bit)).Value = Me.Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = Me.n
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Certificato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = Me.Acqua
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Me.Peso
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Web, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Catalogo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Me.GNom
        cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Me.hn
        cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = 0

        cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Bit)).Value = Me.Cloud

    End Sub


    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable convention when no schema is supplied.
    ''' </summary>
    Public Overrides Function GetSchema() As XmlSchema
        Return (Nothing)


    End Function


    ''' <summary>
    ''' Reads elements strictly in the order WriteXml writes them, after the base class has consumed
    ''' its own elements. ReadElementString with a name throws when the next element has another
    ''' name, and On Error Resume Next skips that assignment and goes on. Numbers written as text
    ''' are normalised by turning commas into dots before Val, because Val only accepts a dot as the
    ''' decimal separator: "12,5" becomes "12.5" and then 12.5.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)
        ' The brand is stored under the element name Produttore, matching WriteXml.
        Me.Marca = reader.ReadElementString("Produttore")
        Me.Modello = reader.ReadElementString("Modello")
        Me.Tipo = reader.ReadElementString("Tipo")
        Me.a = Val(Replace(reader.ReadElementString("a"), ",", "."))
        Me.b = Val(Replace(reader.ReadElementString("b"), ",", "."))
        Me.c = Val(Replace(reader.ReadElementString("c"), ",", "."))
        Me.d = Val(Replace(reader.ReadElementString("d"), ",", "."))
        Me.Filettatura = reader.ReadElementString("Filettatura")
        Me.QNom = Val(Replace(reader.ReadElementString("Qn"), ",", "."))
        Me.n = Val(Replace(reader.ReadElementString("n"), ",", "."))
        Me.Certificato = reader.ReadElementString("Certificato")
        Me.Acqua = Val(Replace(reader.ReadElementString("Acqua"), ",", "."))
        Me.Capitolato = reader.ReadElementString("Capitolato")
        Me.Peso = Val(Replace(reader.ReadElementString("Peso"), ",", "."))
        Me.Immagine = reader.ReadElementString("Immagine")
        Me.Web = reader.ReadElementString("Web")
        Me.Catalogo = reader.ReadElementString("Catalogo")

        Me.GNom = Val(Replace(reader.ReadElementString("gn"), ",", "."))
        Me.hn = Val(Replace(reader.ReadElementString("hn"), ",", "."))

        Me.TipoCorpo = reader.ReadElementString("TipoCorpo")

        Me.Percentuale = Val(Replace(reader.ReadElementString("Percentuale"), ",", "."))
        Me.ID_DB_Valvola = reader.ReadElementString("ID_DB_Valvola")
        Me.ID_DB_Detentore = reader.ReadElementString("ID_DB_Detentore")
        Me.GUID_Locale = reader.ReadElementString("GUID_Locale")

        Me.Watt = Val(Replace(reader.ReadElementString("Watt"), ",", "."))

        Me.kvDet = Val(Replace(reader.ReadElementString("kvDet"), ",", "."))
        Me.kvVal = Val(Replace(reader.ReadElementString("kvVal"), ",", "."))
        ' numElementi is parsed with CInt, without comma replacement, since an integer has no
        ' decimal separator.
        Me.numElementi = CInt(reader.ReadElementString("p_numElementi"))

        ' imponi and passoim are optional. The current element name is checked before reading, so
        ' documents without them get imponiPasso False and PassoImposto 1.
        If reader.Name = "imponi" Then Me.imponiPasso = CBool(reader.ReadElementString()) Else Me.imponiPasso = False
        ' WriteXml formats passoim with Str, which adds a leading space for non-negative values,
        ' for example " 5"; Val skips that space and returns 5.
        If reader.Name = "passoim" Then Me.PassoImposto = Val(reader.ReadElementString()) Else Me.PassoImposto = 1

        ' The whole drawing group is treated as present or absent based on whether the next
        ' element is Maggiorazione.
        If reader.Name = "Maggiorazione" Then
            ' Maggiorazione and InScala use CSng and CBool, which parse with the current culture,
            ' the same way WriteXml formatted them.
            Me.Maggiorazione = CSng(reader.ReadElementString("Maggiorazione"))
            Me.DisegnaScala = CBool(reader.ReadElementString("InScala"))
            Me.Larghezza = Val(Replace(reader.ReadElementString("pLarghezza"), ",", "."))
            Me.Altezza = Val(Replace(reader.ReadElementString("pAltezza"), ",", "."))
            Me.Profondità = Val(Replace(reader.ReadElementString("pProfondità"), ",", "."))
            Me.LMax = Val(Replace(reader.ReadElementString("pLmax"), ",", "."))
            Me.NumElementiMax = CInt(reader.ReadElementString("pNumElementiMax"))
            Me.AvvisaSeLMax = CBool(reader.ReadElementString("pAvvisaSeLMax"))
            Me.AvvisaSeNumMax = CBool(reader.ReadElementString("pAvvisaSeNumMax"))
        Else
            ' Defaults for documents without the drawing group; NumElementiMax defaults to 1
            ' rather than 0.
            Me.Maggiorazione = 0
            Me.DisegnaScala = False
            Me.Larghezza = 0
            Me.Altezza = 0
            Me.Profondità = 0
            Me.LMax = 0
            Me.NumElementiMax = 1
            Me.AvvisaSeLMax = False
            Me.AvvisaSeNumMax = False
        End If


    End Sub

    ''' <summary>
    ''' Writes the base class's elements first, then this class's in a fixed order that ReadXml
    ''' depends on. Numeric and Boolean values are converted implicitly to strings using the current
    ''' culture, so a decimal may be written with a comma; that is why ReadXml replaces commas.
    ''' Reordering or renaming an element here requires the same change in ReadXml.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)
        writer.WriteElementString("Produttore", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        writer.WriteElementString("Tipo", Me.Tipo)

        writer.WriteElementString("a", a)
        writer.WriteElementString("b", b)
        writer.WriteElementString("c", c)
        writer.WriteElementString("d", d)

        writer.WriteElementString("Filettatura", Me.Filettatura)
        writer.WriteElementString("Qn", Me.QNom)
        writer.WriteElementString("n", Me.n)
        writer.WriteElementString("Certificato", Me.Certificato)
        writer.WriteElementString("Acqua", Me.Acqua)
        writer.WriteElementString("Capitolato", Me.Capitolato)

        writer.WriteElementString("Peso", Me.Peso)


        writer.WriteElementString("Immagine", Me.Immagine)
        writer.WriteElementString("Web", Me.Web)
        writer.WriteElementString("Catalogo", Me.Catalogo)

        writer.WriteElementString("gn", Me.GNom)
        writer.WriteElementString("hn", Me.hn)


        writer.WriteElementString("TipoCorpo", Me.TipoCorpo)

        writer.WriteElementString("Percentuale", Me.Percentuale)
        writer.WriteElementString("ID_DB_Valvola", Me.ID_DB_Valvola)
        writer.WriteElementString("ID_DB_Detentore", Me.ID_DB_Detentore)
        writer.WriteElementString("GUID_Locale", Me.GUID_Locale)

        writer.WriteElementString("Watt", Me.Watt)

        writer.WriteElementString("kvDet", Me.kvDet)
        writer.WriteElementString("kvVal", Me.kvVal)
        writer.WriteElementString("p_numElementi", Me.numElementi)

        writer.WriteElementString("imponi", Me.imponiPasso)
        ' Str always uses a dot and adds a leading space for non-negative numbers; ReadXml reads
        ' this value with Val.
        writer.WriteElementString("passoim", Str(Me.PassoImposto))

        writer.WriteElementString("Maggiorazione", Me.Maggiorazione)
        writer.WriteElementString("InScala", Me.DisegnaScala)
        writer.WriteElementString("pLarghezza", Me.Larghezza)
        writer.WriteElementString("pAltezza", Me.Altezza)
        writer.WriteElementString("pProfondità", Me.Profondità)
        writer.WriteElementString("pLmax", Me.LMax)
        writer.WriteElementString("pNumElementiMax", Me.NumElementiMax)
        writer.WriteElementString("pAvvisaSeLMax", Me.AvvisaSeLMax)
        writer.WriteElementString("pAvvisaSeNumMax", Me.AvvisaSeNumMax)

    End Sub
    ''' <summary>
    ''' Fills the Scheda_ventilconvettori.doc template and saves it to a fixed file in Folder_Temp2,
    ''' returning that path, so each call overwrites the previous sheet. Template fields are matched
    ''' by their first parameter, compared in upper case so capitalisation in the template does not
    ''' matter.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next

        Dim fs As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_ventilconvettori.doc")


        Dim MyTextControl As New TXTextControl.TextControl
        MyTextControl.CreateControl()

        Dim settings As New TXTextControl.LoadSettings
        settings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.UnprocessedDOCFormat
        ' The loader is chosen from the extension, WordprocessingML for .docx and MSWord
        ' otherwise; with the fixed .doc path above, the MSWord branch is used.
        If fs.ToLower.EndsWith(".docx") Then
            MyTextControl.Load(fs, TXTextControl.StreamType.WordprocessingML, settings)
        Else
            MyTextControl.Load(fs, TXTextControl.StreamType.MSWord, settings)
        End If

        For Each field As TXTextControl.ApplicationField In MyTextControl.ApplicationFields
            ' Every field is cleared first, so a template field with an unrecognised parameter
            ' ends up empty.
            field.Text = ""
            Select Case field.Parameters(0).ToUpper
                Case "ImmagineVentilconvettore".ToUpper

                    Dim nmFileImage As String = Me.Immagine
                    ' A bare file name is resolved against Folder_ImmaginiPonti, while a value
                    ' containing a backslash is used as a full path. A missing file just leaves
                    ' the field empty.
                    If Not nmFileImage.Contains("\") Then nmFileImage = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, nmFileImage)
                    If System.IO.File.Exists(nmFileImage) Then

                        MyTextControl.Selection.Start = field.Start

                        ' The image is loaded only to measure its width and is disposed right
                        ' away; InserisciImmagine receives the file path.
                        Dim immagineDaInserire As Image = Immagini.CaricaImmagine(nmFileImage)

                        Dim LarghezzaPagina = MyTextControl.Sections().GetItem().Format.PageSize.Width
                        Dim LarghezzaImmagine = immagineDaInserire.Width * 0.026458
                        immagineDaInserire.Dispose()
                        ' The scale percentage sets the picture to 0.3 of the converted page
                        ' width. For example, a page width of 10000 and a 500-pixel image give 500
                        ' × 0.026458 = 13.229 and 0.3 × 10000 × 0.0254 = 76.2, so 100 × 76.2 /
                        ' 13.229 ≈ 576, then multiplied by MaggiorazioneCaratteri. The same
                        ' percentage is passed for both axes, keeping the aspect ratio.
                        Dim PercentualeDaRidurre As Double = 100 * (0.3 * (LarghezzaPagina * 0.0254) / LarghezzaImmagine) * GestoreTxtControl.MaggiorazioneCaratteri()

                        GestoreTxtControl.InserisciImmagine(MyTextControl, nmFileImage, True, PercentualeDaRidurre, PercentualeDaRidurre)

                    End If


                Case "ProduttoreEmissioneVentil".ToUpper
                    field.Text = Me.Marca
                Case "ModelloEmissioneVentil".ToUpper
                    field.Text = Me.Modello
                Case "MarcaEmissioneVentil".ToUpper
                    field.Text = Me.Tipo
                Case "ParametroA".ToUpper
                    field.Text = Me.a.ToString
                Case "ParametroB".ToUpper
                    field.Text = Me.b.ToString
                Case "ParametroC".ToUpper
                    field.Text = Me.c.ToString
                Case "ParametroD".ToUpper
                    field.Text = Me.d.ToString
                Case "PotenzaNominale".ToUpper
                    field.Text = Me.QNom.ToString
                Case "EsponenteN".ToUpper
                    field.Text = Me.n.ToString
                Case "CapacitàAcqua".ToUpper
                    field.Text = Me.Acqua.ToString
                Case "Peso".ToUpper
                    field.Text = Me.Peso.ToString
                Case "Costo".ToUpper
                    ' Costo is assigned to the text directly and converted implicitly, unlike the
                    ' other numbers, which call ToString.
                    field.Text = Me.Costo
                Case "Materiale".ToUpper
                    field.Text = Me.Materiale
            End Select
        Next


        Dim fsSalvataggio As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "VentilConvettore.doc")
        ' The file is saved before the control is disposed; the caller receives only the path to
        ' the saved file.
        GestoreTxtControl.SalvaFile(MyTextControl, fsSalvataggio)
        MyTextControl.Dispose()
        Return fsSalvataggio

    End Function
    ''' <summary>
    ''' Makes a deep copy by serializing this instance to memory and deserializing it, so every
    ''' serializable field is carried over, including values that XML and the database drop. If
    ''' serialization or deserialization fails, On Error Resume Next leaves ClonedObj as Nothing and
    ''' the method returns Nothing instead of throwing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone 'gestisce la clonazione
        On Error Resume Next
        Dim memoryStream = New MemoryStream()
        Dim Formatter = New BinaryFormatter()
        Formatter.Serialize(memoryStream, Me)
        ' The stream is rewound to the start, otherwise Deserialize would begin reading at its
        ' end.
        memoryStream.Seek(0, SeekOrigin.Begin)
        Dim ClonedObj As clVentilconvettore = (CType(Formatter.Deserialize(memoryStream), clVentilconvettore))
        memoryStream.Close()
        Return ClonedObj
    End Function
    ''' <summary>
    ''' Gives brand and model joined by a hyphen, for example Marca "M1" and Modello "K20" give
    ''' "M1-K20", and two empty strings give "-".
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        Dim stringa As String = "{0}-{1}"

        stringa = String.Format(stringa, Me.Marca, Me.Modello)

        Return stringa
    End Function
End Class

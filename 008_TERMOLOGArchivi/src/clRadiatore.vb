' Describes one radiator model together with its installation settings. Catalogue data (make,
' model, dimensions, nominal output Qn, exponent n) is loaded from and saved to the Caloriferi
' table of a SQL Server Compact database, while project settings are stored through
' XmlReader/XmlWriter. GetCoefficienti turns the connection, paint, protection and altitude
' choices into one multiplier. The database methods use an open connection passed in or get one
' from clHelperDBSqlCE, and they close only a connection they got themselves. readFromDB fills the
' object through readDataFromRecord, and writeOnDB picks UPDATE or INSERT from idDB and fills its
' parameters through saveDataOnRecord. ReadXml must read elements in the exact order WriteXml
' writes them, Stampa fills a document template, and Clone makes a deep copy by binary
' serialization.
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Strumenti
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' The attribute is required by Clone, which copies the object through BinaryFormatter; every field
''' reachable from the object, including those of clClasseBase, must be serializable too.
''' </summary>
<Serializable()>
Public Class clRadiatore
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' The explicit values matter because WriteXml stores the enum as its number and ReadXml
    ''' converts that number back, so renumbering would change the meaning of saved files.
    ''' </summary>
    Public Enum E_PROTEZIONE
        NESSUNA = 0
        MENSOLA = 1
        NICCHIA = 2
        CARTER_APERTO = 3
        LAMIERA_FORATA = 4
    End Enum

    ''' <summary>
    ''' Members take the implicit values 0, 1 and 2, which is what WriteXml stores; inserting a
    ''' member in the middle would shift them.
    ''' </summary>
    Public Enum E_VERNICIATURA
        NESSUNA
        OLIO
        ALLUMINIO_BRONZO
    End Enum

    ''' <summary>
    ''' Only ALTO_BASSO and NON_SPECIFICATA give a connection coefficient of 1 in GetCoefficienti;
    ''' both BASSO values give 0.67.
    ''' </summary>
    Public Enum E_POSIZIONE_TUBI
        NON_SPECIFICATA = 0
        ALTO_BASSO = 1
        BASSO_STESSO_LATO = 2
        BASSO_OPPOSTI = 3
    End Enum

    Public Sub New()
        ' Sets the base-class type tag so code working on clClasseBase can tell this object is a
        ' radiator.
        TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE
    End Sub

    Public Property PezzoUnico As Boolean

    Public Property PosizioneTubi As E_POSIZIONE_TUBI = E_POSIZIONE_TUBI.NON_SPECIFICATA

    Public Property Verniciatura As E_VERNICIATURA = E_VERNICIATURA.NESSUNA

    Public Property Protezione As E_PROTEZIONE = E_PROTEZIONE.NESSUNA

    Public Property CalcolaPerAltezza As Boolean

    Public Property CodiceRipartitore As String = ""

    Public Property Tipo10200 As Integer

    Public Property ImponiPasso As Boolean

    ''' <summary>
    ''' Defaults to 1, the same value ReadXml assigns when the passoim element is missing.
    ''' </summary>
    Public Property PassoImposto As Single = 1


    Public Property DTTest As Double

    Public Property kvVal As Single

    Public Property kvDet As Single


    Public Property Watt As Single


    Public Property WattScenario As Single

    Public Property WattVentilazione As Single

    Public Property WattGenerati As Single


    Public Property WattGeneratiScenario As Single

    Public Property EfficienzaScenario As Single

    Public Property Efficienza As Single


    Public Property PortataScenario As Single


    Public Property Percentuale As Single

    Public Property Larghezza As Single

    Public Property Profondità As Single

    Public Property DisegnaScala As Boolean

    Public Property Altezza As Single


    Public Property Maggiorazione As Single

    Public Property numElementi As Integer

    Public Property ID_DB_Valvola As String = ""

    Public Property ID_DB_Detentore As String = ""


    Public Property GUID_Locale As String = ""

    Public Property AvvisaSeLMax As Boolean

    Public Property AvvisaSeNumMax As Boolean

    Public Property NumElementiMax As Integer

    Public Property LMax As Single

    ''' <summary>
    ''' Builds a display label from ToString plus Qn, rounded to whole watts with the current
    ''' culture's group separator: Marca "X", Modello "Y" and Qn 1234.6 give "X-Y - Q = 1,235 W" in
    ''' an English culture.
    ''' </summary>
    ReadOnly Property Text As String
        Get
            Return ToString() & String.Format(" - Q = {0} W", Qn.ToString("N0"))
        End Get
    End Property

    Public Property Marca As String = ""

    Public Property Modello As String = ""

    Public Property Tipo As String = ""

    Public Property a As Single

    Public Property b As Single


    Public Property c As Single

    Public Property d As Single

    Public Property Filettatura As String = ""

    'Portata termica nominale
    Public Property Qn As Single

    'Esponente n
    Public Property n As Single

    Public Property Certificato As String = ""

    'Capacità d'acqua
    Public Property Acqua As Single

    Public Property Peso As Single

    Public Property Web As String = ""

    Public Property Catalogo As String = ""


    Public Property gn As Single

    Public Property hn As Single


    Public Property TipoCorpo As String = ""


    ''' <summary>
    ''' Sets each ByRef coefficient and returns their product. Example: BASSO_STESSO_LATO (0.67),
    ''' ALLUMINIO_BRONZO (0.85), NICCHIA (0.92) and no altitude correction give 0.67 × 0.85 × 0.92 ≈
    ''' 0.524.
    ''' </summary>
    Public Function GetCoefficienti(ByRef coeffAttacchi As Double, ByRef coeffVernice As Double, ByRef coeffProtezione As Double, ByRef coeffAltezza As Double, Optional altezza As Double = 0) As Double

        ' Any failing statement is skipped, so a coefficient whose Select matches no case keeps
        ' the value the caller passed in.
        On Error Resume Next

        If Me.PosizioneTubi = E_POSIZIONE_TUBI.NON_SPECIFICATA Then
            coeffAttacchi = 1
        Else
            ' IIf evaluates both branches and returns an Object, which is then converted to
            ' Double.
            coeffAttacchi = IIf(Me.PosizioneTubi = E_POSIZIONE_TUBI.ALTO_BASSO, 1, 0.67)
        End If

        Select Case Me.Verniciatura
            Case E_VERNICIATURA.NESSUNA : coeffVernice = 1
            Case E_VERNICIATURA.OLIO : coeffVernice = 1
            Case E_VERNICIATURA.ALLUMINIO_BRONZO : coeffVernice = 0.85
        End Select

        Select Case Me.Protezione
            Case E_PROTEZIONE.NESSUNA : coeffProtezione = 1
            Case E_PROTEZIONE.MENSOLA : coeffProtezione = 0.95
            Case E_PROTEZIONE.NICCHIA : coeffProtezione = 0.92
            Case E_PROTEZIONE.LAMIERA_FORATA : coeffProtezione = 0.75
            Case E_PROTEZIONE.CARTER_APERTO : coeffProtezione = 0.95
        End Select
        coeffAltezza = 1
        ' With altezza 0 the divisor is 131.69 − 0.3 × 101.3 = 101.3, so the coefficient is
        ' exactly 1. With altezza 1000 it is 101.3 / (131.69 − 0.3 × 90) = 101.3 / 104.69 ≈ 0.968,
        ' so the coefficient falls as altezza grows. When CalcolaPerAltezza is False it stays 1
        ' whatever altezza is.
        If Me.CalcolaPerAltezza Then coeffAltezza = 101.3 / (131.69 - 0.3 * (101.3 - 0.0113 * altezza))
        GetCoefficienti = coeffAltezza * coeffAttacchi * coeffProtezione * coeffVernice
    End Function


    ''' <summary>
    ''' Fills three lists with the distinct makes, models and types in the Caloriferi table, each
    ''' sorted. The lists are replaced before any check, so a missing or closed connection leaves
    ''' the caller with empty lists rather than old contents.
    ''' </summary>
    Public Shared Sub MarcaModelloTipo(connection As SqlCeConnection, ByRef marca As List(Of String), ByRef modello As List(Of String), ByRef tipo As List(Of String))
        tipo = New List(Of String)
        marca = New List(Of String)
        modello = New List(Of String)

        Dim _newConnection As Boolean
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : _newConnection = True
        ' A connection that is Nothing, closed or broken ends the call at this point, with the
        ' three lists still empty.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub

        ' One command is reused for the three queries; each reader must be closed before the next
        ' ExecuteReader on the same connection.
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT DISTINCT (Marca) FROM Caloriferi ORDER BY Marca"
                Dim rs2 As SqlCeDataReader = cmd.ExecuteReader
                While rs2.Read
                    ' NULL values are skipped, since GetString would throw on them.
                    If Not rs2.IsDBNull(0) Then marca.Add(rs2.GetString(0))
                End While
                rs2.Close()

                cmd.CommandText = "SELECT DISTINCT (Modello) FROM Caloriferi ORDER BY Modello"
                rs2 = cmd.ExecuteReader
                While rs2.Read
                    If Not rs2.IsDBNull(0) Then modello.Add(rs2.GetString(0))
                End While
                rs2.Close()

                cmd.CommandText = "SELECT DISTINCT (Tipo) FROM Caloriferi ORDER BY Tipo"
                rs2 = cmd.ExecuteReader
                While rs2.Read
                    If Not rs2.IsDBNull(0) Then tipo.Add(rs2.GetString(0))
                End While
                rs2.Close()

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' Closes only a connection obtained above; one passed in by the caller stays open
                ' for further use.
                If _newConnection Then connection.Close()
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Loads the row whose id is _id and returns the id read from it. The result is 0 when _id is
    ''' 0, the connection is unusable, no row matches, or the query fails before the id column is
    ''' read.
    ''' </summary>
    Public Function readFromDB(_id As Integer, Optional connection As SqlCeConnection = Nothing) As Integer
        ' Reset first so that a missing row or an early failure returns 0 instead of the id of a
        ' previously loaded radiator.
        idDB = 0
        Dim _newConnection As Boolean
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : _newConnection = True
        If (_id = 0) OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            If _newConnection AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Caloriferi] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim reader = cmd.ExecuteReader
                ' Only the first row is used; id is the key, so at most one row is expected.
                If reader.Read Then readDataFromRecord(reader)
                reader.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If _newConnection Then connection.Close()
            End Try
            ' The Return comes after the Finally has run, so a connection opened here is already
            ' closed when the value goes back.
            Return idDB
        End Using
    End Function

    ''' <summary>
    ''' Copies every column of the current row into the matching property. A NULL column leaves the
    ''' property at its current value, so values loaded earlier survive. Each named column must be
    ''' present in the result set, so the reader must come from a query that returns them all, such
    ''' as the SELECT * in readFromDB.
    ''' </summary>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)
        ' Values are assigned through implicit conversion from Object, so each column type must
        ' convert to the property's type.
        If Not tabella("id") Is DBNull.Value Then idDB = tabella("id")
        If Not tabella("Marca") Is DBNull.Value Then Marca = tabella("Marca")
        If Not tabella("Modello") Is DBNull.Value Then Modello = tabella("Modello")
        If Not tabella("Tipo") Is DBNull.Value Then Tipo = tabella("Tipo")
        If Not tabella("a") Is DBNull.Value Then a = tabella("a")
        If Not tabella("b") Is DBNull.Value Then b = tabella("b")
        If Not tabella("c") Is DBNull.Value Then c = tabella("c")
        If Not tabella("d") Is DBNull.Value Then d = tabella("d")
        If Not tabella("Filettatura") Is DBNull.Value Then Filettatura = tabella("Filettatura")
        If Not tabella("Qn") Is DBNull.Value Then Qn = tabella("Qn")
        If Not tabella("n") Is DBNull.Value Then n = tabella("n")
        If Not tabella("certificato") Is DBNull.Value Then Certificato = tabella("certificato")
        If Not tabella("Acqua") Is DBNull.Value Then Acqua = tabella("Acqua")
        If Not tabella("capitolato") Is DBNull.Value Then Capitolato = tabella("capitolato")
        If Not tabella("peso") Is DBNull.Value Then Peso = tabella("peso")
        If Not tabella("immagine") Is DBNull.Value Then Immagine = tabella("immagine")
        If Not tabella("web") Is DBNull.Value Then Web = tabella("web")
        If Not tabella("catalogo") Is DBNull.Value Then Catalogo = tabella("catalogo")
        If Not tabella("gn") Is DBNull.Value Then gn = tabella("gn")
        If Not tabella("hn") Is DBNull.Value Then hn = tabella("hn")
        If Not tabella("TipoCorpo") Is DBNull.Value Then TipoCorpo = tabella("TipoCorpo")

        If Not tabella("Preferito") Is DBNull.Value Then Preferito = tabella("Preferito")

        If Not tabella("dataModifica") Is DBNull.Value Then DataModifica = tabella("dataModifica")
        If Not tabella("Materiale") Is DBNull.Value Then Materiale = tabella("Materiale")
        If Not tabella("note") Is DBNull.Value Then Note = tabella("note")
        If Not tabella("guid") Is DBNull.Value Then GUID = tabella("guid")
        If Not tabella("costo") Is DBNull.Value Then Costo = tabella("costo")
        If Not tabella("kv001") Is DBNull.Value Then kv001 = tabella("kv001")
        If Not tabella("Csi") Is DBNull.Value Then Csi = tabella("Csi")
        If Not tabella("DTTest") Is DBNull.Value Then DTTest = tabella("DTTest")
        If Not tabella("Autore") Is DBNull.Value Then Autore = tabella("Autore")
        If Not tabella("Codice") Is DBNull.Value Then Codice = tabella("Codice")

        If Not tabella("Protetto") Is DBNull.Value Then Protetto = tabella("Protetto")
        If Not tabella("Visibile") Is DBNull.Value Then Visibile = tabella("Visibile")
        If Not tabella("Bloccato") Is DBNull.Value Then Bloccato = tabella("Bloccato")
        If Not tabella("Programma") Is DBNull.Value Then Programma = tabella("Programma")
        If Not tabella("RicavatoDa") Is DBNull.Value Then RicavatoDa = tabella("RicavatoDa")
        If Not tabella("Cloud") Is DBNull.Value Then Cloud = tabella("Cloud")
        If Not tabella("Percorso") Is DBNull.Value Then Percorso = tabella("Percorso")

        If Not tabella("PezzoUnico") Is DBNull.Value Then PezzoUnico = tabella("PezzoUnico")
        If Not tabella("CodiceRipartitore") Is DBNull.Value Then CodiceRipartitore = tabella("CodiceRipartitore")
        If Not tabella("Tipo10200") Is DBNull.Value Then Tipo10200 = tabella("Tipo10200")
    End Sub

    ''' <summary>
    ''' Copies the catalogue data of another radiator, including its database id and GUID-free
    ''' metadata, but not installation settings such as PosizioneTubi, Verniciatura, Protezione,
    ''' Watt or numElementi, which stay as they were.
    ''' </summary>
    Public Sub CopiaDa(sorgente As clRadiatore)
        ' If sorgente is Nothing every line throws and is skipped, so the call changes nothing.
        On Error Resume Next

        idDB = sorgente.idDB

        Marca = sorgente.Marca
        Modello = sorgente.Modello
        Tipo = sorgente.Tipo
        a = sorgente.a
        b = sorgente.b
        c = sorgente.c
        d = sorgente.d
        Filettatura = sorgente.Filettatura
        Qn = sorgente.Qn
        n = sorgente.n
        Certificato = sorgente.Certificato
        Acqua = sorgente.Acqua
        Capitolato = sorgente.Capitolato
        Peso = sorgente.Peso
        Immagine = sorgente.Immagine
        Web = sorgente.Web
        Catalogo = sorgente.Catalogo
        gn = sorgente.gn
        hn = sorgente.hn
        TipoCorpo = sorgente.TipoCorpo

        Preferito = sorgente.Preferito
        DataModifica = sorgente.DataModifica
        Materiale = sorgente.Materiale
        Costo = sorgente.Costo
        kv001 = sorgente.kv001
        Csi = sorgente.Csi
        DTTest = sorgente.DTTest
        Autore = sorgente.Autore
        Codice = sorgente.Codice

        Protetto = sorgente.Protetto
        Visibile = sorgente.Visibile
        Bloccato = sorgente.Bloccato
        Programma = sorgente.Programma
        RicavatoDa = sorgente.RicavatoDa
        Cloud = sorgente.Cloud
        Percorso = sorgente.Percorso

        PezzoUnico = sorgente.PezzoUnico
        CodiceRipartitore = sorgente.CodiceRipartitore
        Tipo10200 = sorgente.Tipo10200
    End Sub

    ''' <summary>
    ''' Saves the catalogue data and returns the record id. An UPDATE is used when idDB is positive
    ''' or CercaConGUID is set, otherwise an INSERT. When the update is matched by GUID the return
    ''' value is the current idDB, which may be 0. Any exception is logged and the function returns
    ''' 0.
    ''' </summary>
    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer
        Dim _newConnection As Boolean
        If connection Is Nothing Then connection = clHelperDBSqlCE.getConnection : _newConnection = True
        ' A connection that is Nothing, closed or broken returns 0 without running any statement.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim idRecord As Integer

                Dim sql As New Text.StringBuilder
                ' Both statements use the same parameter names @_c1 to @_c42 for the same columns,
                ' so saveDataOnRecord can fill either one.
                If idDB > 0 OrElse CercaConGUID Then
                    sql.Append("UPDATE [Caloriferi] SET ")
                    sql.Append("Marca=@_c1,")
                    sql.Append("Modello=@_c2,")
                    sql.Append("Tipo=@_c3,")
                    sql.Append("a=@_c4,")
                    sql.Append("b=@_c5,")
                    sql.Append("c=@_c6,")
                    sql.Append("d=@_c7,")
                    sql.Append("Filettatura=@_c8,")
                    sql.Append("Qn=@_c9,")
                    sql.Append("n=@_c10,")
                    sql.Append("certificato=@_c11,")
                    sql.Append("Acqua=@_c12,")
                    sql.Append("capitolato=@_c13,")
                    sql.Append("peso=@_c14,")
                    sql.Append("immagine=@_c15,")
                    sql.Append("web=@_c16,")
                    sql.Append("catalogo=@_c17,")
                    sql.Append("gn=@_c18,")
                    sql.Append("hn=@_c19,")
                    sql.Append("TipoCorpo=@_c20,")
                    sql.Append("Preferito=@_c21,")
                    sql.Append("dataModifica=@_c22,")
                    sql.Append("Materiale=@_c23,")
                    sql.Append("note=@_c24,")
                    sql.Append("guid=@_c25,")
                    sql.Append("costo=@_c26,")
                    sql.Append("kv001=@_c27,")
                    sql.Append("km=@_c28,")
                    sql.Append("Csi=@_c29,")
                    sql.Append("DTTest=@_c30,")
                    sql.Append("Autore=@_c31,")
                    sql.Append("Codice=@_c32,")

                    sql.Append("Protetto=@_c33,")
                    sql.Append("Visibile=@_c34,")
                    sql.Append("Bloccato=@_c35,")
                    sql.Append("Programma=@_c36,")
                    sql.Append("RicavatoDa=@_c37,")
                    sql.Append("Cloud=@_c38,")
                    sql.Append("Percorso=@_c39,")

                    sql.Append("PezzoUnico=@_c40,")
                    sql.Append("CodiceRipartitore=@_c41,")
                    sql.Append("Tipo10200=@_c42")

                    sql.Append(" WHERE ")
                    ' Matching by GUID lets a record be updated when its local id is unknown, for
                    ' example when the object came from XML rather than from this database.
                    If CercaConGUID Then
                        sql.Append("[GUID]=@_c0")
                        cmd.CommandText = sql.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                    Else
                        sql.Append("[id]=@_c0")
                        cmd.CommandText = sql.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = idDB
                    End If
                Else
                    ' The INSERT has no id column, so the database assigns the key and the new
                    ' value is read back afterwards.
                    sql.Append("INSERT INTO [Caloriferi] (")
                    sql.Append("Marca,")
                    sql.Append("Modello,")
                    sql.Append("Tipo,")
                    sql.Append("a,")
                    sql.Append("b,")
                    sql.Append("c,")
                    sql.Append("d,")
                    sql.Append("Filettatura,")
                    sql.Append("Qn,")
                    sql.Append("n,")
                    sql.Append("certificato,")
                    sql.Append("Acqua,")
                    sql.Append("capitolato,")
                    sql.Append("peso,")
                    sql.Append("immagine,")
                    sql.Append("web,")
                    sql.Append("catalogo,")
                    sql.Append("gn,")
                    sql.Append("hn,")
                    sql.Append("TipoCorpo,")
                    sql.Append("Preferito,")
                    sql.Append("dataModifica,")
                    sql.Append("Materiale,")
                    sql.Append("note,")
                    sql.Append("[guid],")
                    sql.Append("costo,")
                    sql.Append("kv001,")
                    sql.Append("km,")
                    sql.Append("Csi,")
                    sql.Append("DTTest,")
                    sql.Append("Autore,")
                    sql.Append("Codice,")

                    sql.Append("Protetto,")
                    sql.Append("Visibile,")
                    sql.Append("Bloccato,")
                    sql.Append("Programma,")
                    sql.Append("RicavatoDa,")
                    sql.Append("Cloud,")
                    sql.Append("Percorso,")

                    sql.Append("PezzoUnico,")
                    sql.Append("CodiceRipartitore,")
                    sql.Append("Tipo10200")
                    sql.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42)")
                    cmd.CommandText = sql.ToString
                End If

                ' Parameters are added after the CommandText is set; for an UPDATE, @_c0 is
                ' already present, and the names carry the match, not the order.
                Call saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()
                If idDB > 0 OrElse CercaConGUID Then
                    idRecord = idDB
                Else
                    ' Reuses the same command on the same connection right after the insert, so
                    ' @@IDENTITY returns the id just generated. The leftover parameters are not
                    ' referenced by this query.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    ' The new id is returned but not stored in idDB, so the caller must assign it;
                    ' otherwise a second call would insert another row.
                    idRecord = cmd.ExecuteScalar
                End If
                Return idRecord
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If _newConnection Then connection.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Adds the 42 value parameters used by both statements in writeOnDB. Text fields go through
    ''' ControlliStringhe.controlloStringaDaRegistrare before saving, while GUID is written
    ''' unchanged.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        ' A parameter that fails to be created is skipped and the rest are still added.
        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = a
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = b
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = c
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = d
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Filettatura, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Qn
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = n
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Certificato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = Acqua
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Peso
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Web, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Catalogo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = gn
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = hn
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(TipoCorpo, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Bit)).Value = Preferito
        ' The modification date is always the moment of saving, not the DataModifica value held by
        ' the object.
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.DateTime)).Value = DateTime.Now
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = kv001
        ' The km column is always written as 0; no property feeds it.
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = 0
        cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = DTTest
        cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.Bit)).Value = PezzoUnico
        cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(CodiceRipartitore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Int)).Value = Tipo10200

    End Sub

    ''' <summary>
    ''' Returning Nothing is what the XmlSerializer expects from IXmlSerializable.GetSchema.
    ''' </summary>
    Public Overrides Function GetSchema() As Xml.Schema.XmlSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the elements in the exact order WriteXml writes them, after the base-class elements.
    ''' Some groups are optional and are detected by checking reader.Name, so files written without
    ''' them still load. Because errors are skipped, an element that fails to read leaves its
    ''' property unchanged and reading continues from wherever the reader stands.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As Xml.XmlReader)
        On Error Resume Next

        MyBase.ReadXml(reader)
        ' The make is stored under the element name Produttore, not Marca.
        Marca = reader.ReadElementString("Produttore")
        Modello = reader.ReadElementString("Modello")
        Tipo = reader.ReadElementString("Tipo")
        ' WriteXml formats numbers with CStr, which uses the current culture and can write a comma
        ' as the decimal separator. Replacing commas with dots lets Val, which only accepts a dot,
        ' read both forms: "12,5" becomes 12.5.
        a = Val(Replace(reader.ReadElementString("a"), ",", "."))
        b = Val(Replace(reader.ReadElementString("b"), ",", "."))
        c = Val(Replace(reader.ReadElementString("c"), ",", "."))
        d = Val(Replace(reader.ReadElementString("d"), ",", "."))
        Filettatura = reader.ReadElementString("Filettatura")
        Qn = Val(Replace(reader.ReadElementString("Qn"), ",", "."))
        n = Val(Replace(reader.ReadElementString("n"), ",", "."))
        Certificato = reader.ReadElementString("Certificato")
        Acqua = Val(Replace(reader.ReadElementString("Acqua"), ",", "."))

        Capitolato = reader.ReadElementString("Capitolato")

        Peso = Val(Replace(reader.ReadElementString("Peso"), ",", "."))
        Immagine = reader.ReadElementString("Immagine")
        Web = reader.ReadElementString("Web")
        Catalogo = reader.ReadElementString("Catalogo")
        gn = Val(Replace(reader.ReadElementString("gn"), ",", "."))
        hn = Val(Replace(reader.ReadElementString("hn"), ",", "."))
        TipoCorpo = reader.ReadElementString("TipoCorpo")
        ' These four elements are optional. When absent, the property keeps its previous value
        ' instead of being reset, unlike the groups further down. Enum values are read back from
        ' the number WriteXml stored.
        If reader.Name = "PosizioneTubi" Then PosizioneTubi = reader.ReadElementString
        If reader.Name = "Verniciatura" Then Verniciatura = reader.ReadElementString
        If reader.Name = "Protezione" Then Protezione = reader.ReadElementString
        If reader.Name = "CalcolaPerAltezza" Then CalcolaPerAltezza = reader.ReadElementString
        Percentuale = reader.ReadElementString("Percentuale")
        ID_DB_Valvola = reader.ReadElementString("ID_DB_Valvola")
        ID_DB_Detentore = reader.ReadElementString("ID_DB_Detentore")
        GUID_Locale = reader.ReadElementString("GUID_Locale")
        Watt = Val(Replace(reader.ReadElementString("Watt"), ",", "."))
        kvDet = Val(Replace(reader.ReadElementString("kvDet"), ",", "."))
        kvVal = Val(Replace(reader.ReadElementString("kvVal"), ",", "."))

        ' CInt of an empty or non-numeric text throws, and the error is skipped, so numElementi
        ' keeps its previous value.
        numElementi = CInt(reader.ReadElementString("p_numElementi"))

        ' The whole block of nine elements is treated as present or absent together, keyed on its
        ' first element.
        If reader.Name = "Maggiorazione" Then
            Maggiorazione = reader.ReadElementString("Maggiorazione")
            DisegnaScala = reader.ReadElementString("InScala")
            Larghezza = Val(Replace(reader.ReadElementString("pLarghezza"), ",", "."))
            Altezza = Val(Replace(reader.ReadElementString("pAltezza"), ",", "."))
            Profondità = Val(Replace(reader.ReadElementString("pProfondità"), ",", "."))
            LMax = Val(Replace(reader.ReadElementString("pLmax"), ",", "."))
            NumElementiMax = reader.ReadElementString("pNumElementiMax")
            AvvisaSeLMax = reader.ReadElementString("pAvvisaSeLMax")
            AvvisaSeNumMax = reader.ReadElementString("pAvvisaSeNumMax")

        Else
            Maggiorazione = 0
            DisegnaScala = False
            Larghezza = 0
            Altezza = 0
            Profondità = 0
            LMax = 0
            ' The default maximum element count is 1, not 0.
            NumElementiMax = 1
            AvvisaSeLMax = False
            AvvisaSeNumMax = False
        End If

        ' Without imponi the imposed pitch is turned off. Without passoim it returns to 1,
        ' matching the property default.
        If reader.Name = "imponi" Then ImponiPasso = CBool(reader.ReadElementString) Else ImponiPasso = False
        ' WriteXml writes this value with Str, which always uses a dot and puts a leading space
        ' before positive numbers; Val reads that form directly, so no comma replacement is
        ' needed.
        If reader.Name = "passoim" Then PassoImposto = Val(reader.ReadElementString) Else PassoImposto = 1

        ' CodiceRipartitore and Tipo10200 are written as a pair, so Tipo10200 is read by position
        ' right after it without checking its name.
        If reader.Name = "CodiceRipartitore" Then
            CodiceRipartitore = reader.ReadElementString
            Tipo10200 = CInt(reader.ReadElementString)
        Else
            CodiceRipartitore = ""
            Tipo10200 = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes every element unconditionally, including the ones ReadXml treats as optional, so
    ''' files written here always take the full read path.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As Xml.XmlWriter)
        On Error Resume Next

        MyBase.WriteXml(writer)
        writer.WriteElementString("Produttore", Marca)
        writer.WriteElementString("Modello", Modello)
        writer.WriteElementString("Tipo", Tipo)
        ' CStr follows the current culture, so the decimal separator may be a comma; ReadXml
        ' accepts both.
        writer.WriteElementString("a", CStr(a))
        writer.WriteElementString("b", CStr(b))
        writer.WriteElementString("c", CStr(c))
        writer.WriteElementString("d", CStr(d))
        writer.WriteElementString("Filettatura", Filettatura)
        writer.WriteElementString("Qn", CStr(Qn))
        writer.WriteElementString("n", CStr(n))
        writer.WriteElementString("Certificato", Certificato)
        writer.WriteElementString("Acqua", CStr(Acqua))
        writer.WriteElementString("Capitolato", Capitolato)
        writer.WriteElementString("Peso", CStr(Peso))
        writer.WriteElementString("Immagine", Immagine)
        writer.WriteElementString("Web", Web)
        writer.WriteElementString("Catalogo", Catalogo)
        writer.WriteElementString("gn", CStr(gn))
        writer.WriteElementString("hn", CStr(hn))
        writer.WriteElementString("TipoCorpo", TipoCorpo)
        ' CStr of an enum gives its number, for example "2" for BASSO_STESSO_LATO, which is why
        ' the enum values must stay fixed.
        writer.WriteElementString("PosizioneTubi", CStr(PosizioneTubi))
        writer.WriteElementString("Verniciatura", CStr(Verniciatura))
        writer.WriteElementString("Protezione", CStr(Protezione))
        writer.WriteElementString("CalcolaPerAltezza", CStr(CalcolaPerAltezza))
        writer.WriteElementString("Percentuale", CStr(Percentuale))
        writer.WriteElementString("ID_DB_Valvola", ID_DB_Valvola)
        writer.WriteElementString("ID_DB_Detentore", ID_DB_Detentore)
        writer.WriteElementString("GUID_Locale", GUID_Locale)
        writer.WriteElementString("Watt", CStr(Watt))
        writer.WriteElementString("kvDet", CStr(kvDet))
        writer.WriteElementString("kvVal", CStr(kvVal))
        writer.WriteElementString("p_numElementi", CStr(numElementi))
        writer.WriteElementString("Maggiorazione", CStr(Maggiorazione))
        writer.WriteElementString("InScala", CStr(DisegnaScala))
        writer.WriteElementString("pLarghezza", CStr(Larghezza))
        writer.WriteElementString("pAltezza", CStr(Altezza))
        writer.WriteElementString("pProfondità", CStr(Profondità))
        writer.WriteElementString("pLmax", CStr(LMax))
        writer.WriteElementString("pNumElementiMax", CStr(NumElementiMax))
        writer.WriteElementString("pAvvisaSeLMax", CStr(AvvisaSeLMax))
        writer.WriteElementString("pAvvisaSeNumMax", CStr(AvvisaSeNumMax))
        writer.WriteElementString("imponi", CStr(ImponiPasso))
        ' Str is used here instead of CStr, so this value always has a dot and a leading space for
        ' positive numbers.
        writer.WriteElementString("passoim", Str(PassoImposto))

        writer.WriteElementString("CodiceRipartitore", CodiceRipartitore)
        writer.WriteElementString("Tipo10200", CStr(Tipo10200))
    End Sub

    ''' <summary>
    ''' Fills the Scheda_Radiatori template from the templates folder with this radiator's data,
    ''' saves the result as Radiatore.doc in a temporary folder, and returns that path. Each call
    ''' overwrites the previous file. Errors are skipped, so the path is returned even if loading or
    ''' saving failed.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next

        Dim pathNomeFile = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_Radiatori.doc")
        Dim TextControl1 As New TXTextControl.TextControl
        TextControl1.CreateControl()
        Dim settings As New TXTextControl.LoadSettings
        settings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord Or TXTextControl.ApplicationFieldFormat.Heiler Or TXTextControl.ApplicationFieldFormat.MSWordTXFormFields
        ' The file format is chosen from the extension: .docx is loaded as WordprocessingML,
        ' anything else as the binary Word format.
        If pathNomeFile.ToLower.EndsWith(".docx") Then
            TextControl1.Load(pathNomeFile, TXTextControl.StreamType.WordprocessingML, settings)
        Else
            TextControl1.Load(pathNomeFile, TXTextControl.StreamType.MSWord, settings)
        End If

        ' Every field is blanked first, so template fields with no matching case appear empty in
        ' the output. Fields are matched on their first parameter with both sides upper-cased, so
        ' the match ignores case.
        For Each appField As TXTextControl.ApplicationField In TextControl1.ApplicationFields
            appField.Text = ""
            Select Case appField.Parameters(0).ToUpper
                Case "ImmagineRadiatore".ToUpper
                    Dim pathImmagine As String = Immagine
                    ' A value with no backslash is taken as a bare file name in the images folder;
                    ' one with a backslash is used as a full path. The image is inserted only if
                    ' the file exists; otherwise the field just stays empty.
                    If Not pathImmagine.Contains("\") Then pathImmagine = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), pathImmagine)
                    If System.IO.File.Exists(pathImmagine) Then
                        TextControl1.Selection.Start = appField.Start
                        Dim imm = Immagini.CaricaImmagine(pathImmagine)
                        Dim Wsection As Double = TextControl1.Sections.GetItem.Format.PageSize.Width
                        Dim Wimm As Double = imm.Width * 0.026458
                        ' The scale grows with the page width and shrinks as the image gets wider,
                        ' then is multiplied by GestoreTxtControl.MaggiorazioneCaratteri. The same
                        ' value is passed for both dimensions, so the image keeps its proportions.
                        Dim triangolo_simileImmagineNuova = 100 * (0.3 * (Wsection * 0.0254) / (Wimm)) * GestoreTxtControl.MaggiorazioneCaratteri()
                        Call GestoreTxtControl.InserisciImmagine(TextControl1, pathImmagine, True, CInt(triangolo_simileImmagineNuova), CInt(triangolo_simileImmagineNuova))
                    End If

                Case "ProduttoreEmissione".ToUpper : appField.Text = Me.Marca
                Case "ModelloEmissione".ToUpper : appField.Text = Me.Modello
                ' The MarcaEmissione field receives Tipo, while Marca fills ProduttoreEmissione.
                Case "MarcaEmissione".ToUpper : appField.Text = Me.Tipo
                Case "ParametroA".ToUpper : appField.Text = Me.a.ToString
                Case "ParametroB".ToUpper : appField.Text = Me.b.ToString
                Case "ParametroC".ToUpper : appField.Text = Me.c.ToString
                Case "ParametroD".ToUpper : appField.Text = Me.d.ToString
                Case "PotenzaNominale".ToUpper : appField.Text = Me.Qn.ToString
                Case "EsponenteN".ToUpper : appField.Text = Me.n.ToString
                Case "CapacitàAcqua".ToUpper : appField.Text = Me.Acqua.ToString
                Case "PesoRadiatori".ToUpper : appField.Text = Me.Peso.ToString
                ' Costo is assigned to the text field through implicit conversion to String.
                Case "Costo_Radiatore".ToUpper : appField.Text = Me.Costo
                Case "Materiale".ToUpper : appField.Text = Me.Materiale
            End Select
        Next

        Dim NomeFile = System.IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "Radiatore.doc")
        Call GestoreTxtControl.SalvaFile(TextControl1, NomeFile)
        Stampa = NomeFile
    End Function

    'clona
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim tempOperatore As New MemoryStream()
        Dim tempBinaryFormatter As New BinaryFormatter()
        tempBinaryFormatter.Serialize(tempOperatore, Me)
        ' The stream must be rewound to its start before Deserialize, which reads from the current
        ' position.
        tempOperatore.Seek(0, SeekOrigin.Begin)
        Dim res As clRadiatore = CType(tempBinaryFormatter.Deserialize(tempOperatore), clRadiatore)
        tempOperatore.Close()
        Clone = res
    End Function

    ''' <summary>
    ''' Returns "Marca-Modello"; an empty make or model just leaves that side of the dash empty. The
    ''' Text property builds on this value.
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next

        Dim Istruzione As String = "{0}-{1}"
        Return String.Format(Istruzione, Me.Marca, Me.Modello)
    End Function

End Class

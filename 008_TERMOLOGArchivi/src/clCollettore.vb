' Describes a manifold item and keeps it in three forms: a row of the SQL Server CE table
' Collettori, an XML block, and a printed sheet. readFromDB opens or borrows a connection, runs a
' SELECT by id and passes the reader to readDataFromRecord. writeOnDB builds an UPDATE or INSERT
' whose @_c1..@_c34 slots are filled by saveDataOnRecord, so the SQL text and the parameter list
' must stay in step. ReadXml and WriteXml read and write the same elements in the same order after
' the base class's own elements, and the XML lists the optional elements last. CopiaDa, Clone and
' Stampa work only on the in-memory properties.
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Xml.Serialization

<Serializable()>
Public Class clCollettore
    Inherits clClasseBase
    Implements ICloneable

    ''' <summary>
    ''' Selector for the material, diameter and producer characteristics; nothing in this class
    ''' reads it.
    ''' </summary>
    Public Enum E_COSA
        MATERIALE = 0
        DIAMETRO = 1
        PRODUTORE = 2
    End Enum

    ''' <summary>
    ''' Drawing style of the manifold; the stored number is what WriteXml writes in element "s", so
    ''' existing values must keep their numbers.
    ''' </summary>
    Public Enum E_STILE
        NORMALE = 0
        PANNELLI_2019 = 1
        ' named by part 016 (IG)
        CLASSICO = 2
        stile_orizzontale = 3
        stile_verticale = 4
    End Enum
    ''' <summary>
    ''' A new object starts as PANNELLI_2019, but ReadXml sets NORMALE when the XML has no "s"
    ''' element, so older files load with the plain style.
    ''' </summary>
    Public Property Stile As E_STILE = E_STILE.PANNELLI_2019
    Public Property Interasse As Single
    Public Property Altezza As Single
    Public Property Larghezza As Single
    Public Property Profondita As Single
    ''' <summary>
    ''' Supply-side value; it is stored in DB column "kv001" and XML element "Perdita", while DB
    ''' column "Perdita" holds the base kv001 instead.
    ''' </summary>
    Public Property kv001_mandata As Single
    ''' <summary>
    ''' Return-side counterpart of kv001_mandata, stored in column kv001_ritorno and XML element
    ''' Perdita_ritorno.
    ''' </summary>
    Public Property kv001_ritorno As Single
    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Derivazioni As Int16
    Public Property DiametroInterno As Single
    Public Property DiametroDerivazioni As String = ""
    Public Property DiametroCommerciale As String = ""
    ''' <summary>
    ''' Maps the Materiale text to a number for XML: only the exact text "Acciaio" reads as 0, and
    ''' any other text, empty included, reads as 1. Setting 0 writes "Acciaio" and any other number
    ''' writes "Rame", so a read and a write cycle reduces every material to one of these two.
    ''' </summary>
    Public Property MaterialeDB As Integer
        Get
            If Materiale = "Acciaio" Then Return 0
            Return 1
        End Get
        Set(value As Integer)
            If value = 0 Then
                Materiale = "Acciaio"
            Else
                Materiale = "Rame"
            End If
        End Set
    End Property
    Public Property NPorte As Int16 = 4
    Public Property MostraPorte As Boolean = True
    Public Property PorteAlterne As Boolean

    ''' <summary>
    ''' Marks the object as a manifold for the base class and sets the default loss method; the port
    ''' defaults repeat the property initializers.
    ''' </summary>
    Public Sub New()
        TipoOggetto = E_TIPO_OGGETTO.COLLETTORE
        MostraPorte = True
        NPorte = 4
        MetodoDiCalcolo = E_METODO_CALCOLO_PERDITE.METODO_PORTATE_NOMINALI
    End Sub


    ''' <summary>
    ''' Loads the row with the given id into this object and returns the idDB that the read leaves
    ''' behind. An id of 0 (Nothing) returns 0 without touching the database. A caller's connection
    ''' must already be open and is left open; one obtained here is closed in Finally. Any
    ''' exception, including a missing column, is logged and not rethrown.
    ''' </summary>
    Public Function readFromDB(_id As Integer,
                               Optional connection As SqlCeConnection = Nothing) As Integer
        ' Cleared first, so when no row matches the id the returned value is the default and not a
        ' previous id.
        idDB = Nothing

        Dim daChiudere As Boolean

        If _id = Nothing Then Return Nothing

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            daChiudere = True
        End If

        ' A closed or broken connection, whether passed in or obtained, ends the call with 0
        ' before any query runs.
        If connection Is Nothing Then Return Nothing
        If connection.State = Data.ConnectionState.Closed Then Return Nothing
        If connection.State = Data.ConnectionState.Broken Then Return Nothing

        '////////////////////////////////////////////////////////////////////
        'Leggo il record richiesto
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Collettori] WHERE [id]=@_c1"
                Dim idparam = cmd.Parameters.Add(New SqlCeParameter("@_c1", Data.SqlDbType.Int))
                idparam.Value = _id

                Dim reader As SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first row is read; id is the key, so at most one is expected.
                If reader.Read Then
                    readDataFromRecord(reader)
                End If

                reader.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If daChiudere Then connection.Close()
            End Try
        End Using

        Return idDB
    End Function

    ''' <summary>
    ''' Copies one reader row into the properties; the reader must already be on a row. A DBNull
    ''' column leaves the matching property at its current value, so loading over a used object
    ''' keeps old values where the row has nulls. A missing column makes Item throw, which
    ''' readFromDB logs.
    ''' </summary>
    Public Sub readDataFromRecord(tabella As SqlCeDataReader)

        'Prelevo tutti i dati dall'archivio tabella e li travaso negli oggetti fisici
        If Not tabella.Item("id") Is DBNull.Value Then idDB = CLng(tabella.Item("id"))
        If Not tabella.Item("Marca") Is DBNull.Value Then Marca = CStr(tabella.Item("Marca"))
        If Not tabella.Item("Codice") Is DBNull.Value Then
            codice = CStr(tabella.Item("Codice"))
        End If
        If Not tabella.Item("Derivazioni") Is DBNull.Value Then Derivazioni = CShort(tabella.Item("Derivazioni"))
        If Not tabella.Item("Diametro") Is DBNull.Value Then DiametroCommerciale = CStr(tabella.Item("Diametro"))
        If Not tabella.Item("Descrizione") Is DBNull.Value Then Descrizione = CStr(tabella.Item("Descrizione"))
        ' Column "Perdita" feeds the base kv001, not kv001_mandata; the pairing matches @_c6 in
        ' saveDataOnRecord.
        If Not tabella.Item("Perdita") Is DBNull.Value Then kv001 = CDbl(tabella.Item("Perdita"))
        If Not tabella.Item("Materiale") Is DBNull.Value Then Materiale = CStr(tabella.Item("Materiale"))
        If Not tabella.Item("Preferito") Is DBNull.Value Then Preferito = CBool(tabella.Item("Preferito"))
        If Not tabella.Item("dataModifica") Is DBNull.Value Then DataModifica = CDate(tabella.Item("dataModifica"))
        If Not tabella.Item("note") Is DBNull.Value Then Note = CStr(tabella.Item("note"))
        If Not tabella.Item("guid") Is DBNull.Value Then GUID = CStr(tabella.Item("guid"))
        If Not tabella.Item("immagine") Is DBNull.Value Then Immagine = CStr(tabella.Item("immagine"))
        If Not tabella.Item("costo") Is DBNull.Value Then Costo = CSng(tabella.Item("costo"))
        ' Column "kv001" feeds kv001_mandata, the pairing used for @_c14 when saving.
        If Not tabella.Item("kv001") Is DBNull.Value Then kv001_mandata = CSng(tabella.Item("kv001"))
        If Not tabella.Item("Altezza") Is DBNull.Value Then Altezza = CSng(tabella.Item("Altezza"))
        If Not tabella.Item("Larghezza") Is DBNull.Value Then Larghezza = CSng(tabella.Item("Larghezza"))
        If Not tabella.Item("Profondita") Is DBNull.Value Then Profondita = CSng(tabella.Item("Profondita"))
        If Not tabella.Item("Interasse") Is DBNull.Value Then Interasse = CSng(tabella.Item("Interasse"))
        ' Column Fint holds the inner diameter, written back as @_c19.
        If Not tabella.Item("Fint") Is DBNull.Value Then DiametroInterno = CSng(tabella.Item("Fint"))
        If Not tabella.Item("Csi") Is DBNull.Value Then Csi = CDbl(tabella.Item("Csi"))
        If Not tabella.Item("Modello") Is DBNull.Value Then Modello = CStr(tabella.Item("Modello"))
        If Not tabella.Item("Autore") Is DBNull.Value Then Autore = CStr(tabella.Item("Autore"))
        If Not tabella.Item("Protetto") Is DBNull.Value Then Protetto = CBool(tabella.Item("Protetto"))
        If Not tabella.Item("Visibile") Is DBNull.Value Then Visibile = CBool(tabella.Item("Visibile"))
        If Not tabella.Item("Bloccato") Is DBNull.Value Then Bloccato = CBool(tabella.Item("Bloccato"))
        If Not tabella.Item("Programma") Is DBNull.Value Then Programma = CStr(tabella.Item("Programma"))
        If Not tabella.Item("RicavatoDa") Is DBNull.Value Then RicavatoDa = CStr(tabella.Item("RicavatoDa"))
        If Not tabella.Item("Percorso") Is DBNull.Value Then Percorso = CStr(tabella.Item("Percorso"))
        If Not tabella.Item("Cloud") Is DBNull.Value Then Me.Cloud = CBool(tabella.Item("Cloud"))


        If Not tabella.Item("Capitolato") Is DBNull.Value Then Capitolato = CStr(tabella.Item("Capitolato"))


        If Not tabella.Item("kv001_ritorno") Is DBNull.Value Then kv001_ritorno = CSng(tabella.Item("kv001_ritorno"))
        If Not tabella.Item("DiametroDerivazioni") Is DBNull.Value Then DiametroDerivazioni = CStr(tabella.Item("DiametroDerivazioni"))
        If Not tabella.Item("CsiRitorno") Is DBNull.Value Then CsiRitorno = CDbl(tabella.Item("CsiRitorno"))

        ' The stored integer is cast straight to the enum, so a number outside
        ' E_METODO_CALCOLO_PERDITE passes unchecked.
        If Not tabella.Item("Metodo") Is DBNull.Value Then MetodoDiCalcolo = CType(tabella.Item("Metodo"), E_METODO_CALCOLO_PERDITE)
    End Sub

    ''' <summary>
    ''' Copies the technical and catalog data of another manifold into this one. idDB, GUID,
    ''' Preferito, Note, Autore, the protection and visibility flags and the drawing settings
    ''' (Stile, NPorte, MostraPorte, PorteAlterne) are not copied, so the target keeps its own
    ''' identity and layout.
    ''' </summary>
    Public Sub CopiaDa(collettore As clCollettore)
        Derivazioni = collettore.Derivazioni
        kv001_mandata = collettore.kv001_mandata
        kv001_ritorno = collettore.kv001_ritorno
        DiametroCommerciale = collettore.DiametroCommerciale
        Altezza = collettore.Altezza
        Larghezza = collettore.Larghezza
        Profondita = collettore.Profondita
        Interasse = collettore.Interasse
        Costo = collettore.Costo
        DiametroInterno = collettore.DiametroInterno
        DiametroDerivazioni = collettore.DiametroDerivazioni


        Csi = collettore.Csi
        CsiRitorno = collettore.CsiRitorno
        Materiale = collettore.Materiale
        Marca = collettore.Marca
        Modello = collettore.Modello
        kv001 = collettore.kv001
        MetodoDiCalcolo = collettore.MetodoDiCalcolo
        codice = collettore.codice
        Descrizione = collettore.Descrizione
        Immagine = collettore.Immagine

    End Sub

    '**************************************************************************
    ' ' writeOnDB
    ' Salva il record nella tabella
    '**************************************************************************
    Public Function writeOnDB(connection As SqlCeConnection,
                               Optional CercaConGUID As Boolean = False) As Integer

        ' Set only when the connection is opened here, so a caller's connection is never closed by
        ' this method.
        Dim daChiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            daChiudere = True
        End If


        If connection Is Nothing Then Return Nothing
        If connection.State = Data.ConnectionState.Closed Then Return Nothing
        If connection.State = Data.ConnectionState.Broken Then Return Nothing

        '////////////////////////////////////////////////////////////////////
        'Scrivo il record
        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim sqlstring As New Text.StringBuilder
                ' A positive idDB, or a GUID lookup, means the row already exists and is updated;
                ' otherwise a new row is inserted. With CercaConGUID the update matches on GUID
                ' even when idDB is 0.
                If idDB > 0 OrElse CercaConGUID Then
                    '************************* UPDATE
                    sqlstring.Append("UPDATE [Collettori] SET ")
                    sqlstring.Append("Marca=@_c1,")
                    sqlstring.Append("Codice=@_c2,")
                    sqlstring.Append("Derivazioni=@_c3,")
                    sqlstring.Append("Diametro=@_c4,")
                    sqlstring.Append("Descrizione=@_c5,")
                    sqlstring.Append("Perdita=@_c6,")
                    sqlstring.Append("Materiale=@_c7,")
                    sqlstring.Append("Preferito=@_c8,")
                    sqlstring.Append("dataModifica=@_c9,")
                    sqlstring.Append("note=@_c10,")
                    sqlstring.Append("guid=@_c11,")
                    sqlstring.Append("immagine=@_c12,")
                    sqlstring.Append("costo=@_c13,")
                    sqlstring.Append("kv001=@_c14,")

                    sqlstring.Append("Altezza=@_c15,")
                    sqlstring.Append("Larghezza=@_c16,")
                    sqlstring.Append("Profondita=@_c17,")
                    sqlstring.Append("Interasse=@_c18,")
                    sqlstring.Append("Fint=@_c19,")

                    sqlstring.Append("Csi=@_c20,")
                    sqlstring.Append("Modello=@_c21,")
                    sqlstring.Append("Autore=@_c22,")
                    sqlstring.Append("Protetto=@_c23,")
                    sqlstring.Append("Visibile=@_c24,")
                    sqlstring.Append("Bloccato=@_c25,")
                    sqlstring.Append("Programma=@_c26,")
                    sqlstring.Append("RicavatoDa=@_c27,")
                    sqlstring.Append("Percorso=@_c28,")
                    sqlstring.Append("Cloud=@_c29,")
                    sqlstring.Append("Capitolato=@_c30,")
                    sqlstring.Append("kv001_ritorno=@_c31,")
                    sqlstring.Append("DiametroDerivazioni=@_c32,")
                    sqlstring.Append("CsiRitorno=@_c33,")
                    ' No trailing comma on the last SET item, because WHERE follows directly.
                    sqlstring.Append("Metodo=@_c34")
                    sqlstring.Append(" WHERE ")

                    ' @_c0 is added here, before saveDataOnRecord adds @_c1..@_c34, so every name
                    ' in the SQL has a parameter when the command runs.
                    If CercaConGUID Then
                        sqlstring.Append("[GUID]=@_c0")
                        cmd.CommandText = sqlstring.ToString()
                        Dim _idparam = cmd.Parameters.Add(New SqlCeParameter("@_c0", Data.SqlDbType.NVarChar))
                        _idparam.Value = GUID
                    Else
                        sqlstring.Append("[id]=@_c0")
                        cmd.CommandText = sqlstring.ToString()
                        Dim _idparam = cmd.Parameters.Add(New SqlCeParameter("@_c0", Data.SqlDbType.Int))
                        _idparam.Value = idDB
                    End If

                Else

                    '************************* INSERT
                    sqlstring.Append("INSERT INTO [Collettori] (")
                    sqlstring.Append("Marca,")
                    sqlstring.Append("Codice,")
                    sqlstring.Append("Derivazioni,")
                    sqlstring.Append("Diametro,")
                    sqlstring.Append("Descrizione,")
                    sqlstring.Append("Perdita,")
                    sqlstring.Append("Materiale,")
                    sqlstring.Append("Preferito,")
                    sqlstring.Append("dataModifica,")
                    sqlstring.Append("note,")
                    sqlstring.Append("[guid],")
                    sqlstring.Append("immagine,")
                    sqlstring.Append("costo,")
                    sqlstring.Append("kv001,")

                    sqlstring.Append("Altezza,")
                    sqlstring.Append("Larghezza,")
                    sqlstring.Append("Profondita,")
                    sqlstring.Append("Interasse,")
                    sqlstring.Append("Fint,")

                    sqlstring.Append("Csi,")
                    sqlstring.Append("Modello,")
                    sqlstring.Append("Autore,")
                    sqlstring.Append("Protetto,")
                    sqlstring.Append("Visibile,")
                    sqlstring.Append("Bloccato,")
                    sqlstring.Append("Programma,")
                    sqlstring.Append("RicavatoDa,")
                    sqlstring.Append("Percorso,")
                    sqlstring.Append("Cloud,")
                    sqlstring.Append("Capitolato,")
                    sqlstring.Append("kv001_ritorno,")
                    sqlstring.Append("DiametroDerivazioni,")
                    sqlstring.Append("CsiRitorno,")
                    sqlstring.Append("Metodo")
                    ' The VALUES list must name the same 34 slots in the same order as the column
                    ' list above; adding a column means adding it here, in the UPDATE and in
                    ' saveDataOnRecord.
                    sqlstring.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34)")
                    cmd.CommandText = sqlstring.ToString()
                End If

                '////////////////////////////////////////////////////////////////////
                'Salvo i dati sul database
                saveDataOnRecord(cmd)

                ' Runs the UPDATE or INSERT; an UPDATE that matches no row does not raise, so
                ' nothing is inserted in that case.
                cmd.ExecuteNonQuery()

                '////////////////////////////////////////////////////////////////////
                'Se è stato registrato con un UPDATE, ricavo l'ID
                If idDB > 0 OrElse CercaConGUID Then
                    Return idDB
                Else
                    ' SELECT @@IDENTITY runs on the same connection right after the INSERT, so it
                    ' yields the key just created. idDB is not set here: the caller must store the
                    ' returned id, or a second writeOnDB call inserts another row.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    Return cmd.ExecuteScalar()
                End If
            Catch ex As Exception
                ' After logging, control leaves the Try without a Return, so a failed write
                ' returns 0.
                LogWriter.Log.WriteException(ex)
            Finally
                If daChiudere Then connection.Close()
            End Try

        End Using

    End Function

    '///////////////////////////////////////////////////////////////////////////////////////////
    'salvo il valore dei campi relativi al percorso corrente
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        ' With On Error Resume Next, a failing value expression skips only that statement and the
        ' remaining parameters are still added.
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(codice, False)
        ' Derivazioni is an Int16 here but is sent as text, as the Derivazioni column is written
        ' as NVarChar.
        cmd.Parameters.Add(New SqlCeParameter("@_c3", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(CStr(Derivazioni), False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(DiametroCommerciale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", Data.SqlDbType.Decimal)).Value = kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c7", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c8", Data.SqlDbType.Bit)).Value = Preferito
        ' The modification date is always the time of saving, not the DataModifica property read
        ' earlier.
        cmd.Parameters.Add(New SqlCeParameter("@_c9", Data.SqlDbType.DateTime)).Value = DateTime.Now 'data modifica
        cmd.Parameters.Add(New SqlCeParameter("@_c10", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)
        ' GUID bypasses the string check the other text fields go through and is sent as it is.
        cmd.Parameters.Add(New SqlCeParameter("@_c11", Data.SqlDbType.NVarChar)).Value = CStr(GUID) 'uso GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c12", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c13", Data.SqlDbType.Decimal)).Value = Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c14", Data.SqlDbType.Decimal)).Value = kv001_mandata

        cmd.Parameters.Add(New SqlCeParameter("@_c15", Data.SqlDbType.Decimal)).Value = Altezza
        cmd.Parameters.Add(New SqlCeParameter("@_c16", Data.SqlDbType.Decimal)).Value = Larghezza
        cmd.Parameters.Add(New SqlCeParameter("@_c17", Data.SqlDbType.Decimal)).Value = Profondita
        cmd.Parameters.Add(New SqlCeParameter("@_c18", Data.SqlDbType.Decimal)).Value = Interasse
        cmd.Parameters.Add(New SqlCeParameter("@_c19", Data.SqlDbType.Decimal)).Value = DiametroInterno

        cmd.Parameters.Add(New SqlCeParameter("@_c20", Data.SqlDbType.Decimal)).Value = Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c21", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", Data.SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c24", Data.SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c25", Data.SqlDbType.Bit)).Value = Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c26", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c27", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c28", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c29", Data.SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c30", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c31", Data.SqlDbType.Decimal)).Value = kv001_ritorno
        cmd.Parameters.Add(New SqlCeParameter("@_c32", Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(DiametroDerivazioni, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c33", Data.SqlDbType.Decimal)).Value = CsiRitorno
        ' The enum is sent by its underlying integer, the form readDataFromRecord casts back.
        cmd.Parameters.Add(New SqlCeParameter("@_c34", Data.SqlDbType.Int)).Value = MetodoDiCalcolo
    End Sub

    ''' <summary>
    ''' Returning Nothing from GetSchema is the usual IXmlSerializable convention; the layout is
    ''' fixed by ReadXml and WriteXml.
    ''' </summary>
    Public Overrides Function GetSchema() As Xml.Schema.XmlSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the elements that WriteXml writes, in the same order, after the base class has read
    ''' its own. ReadElementString(name) needs the reader to be on that element; optional elements
    ''' are tested with reader.Name first, so older files that lack them still load. On Error Resume
    ''' Next lets a missing required element skip its statement and go on.
    ''' </summary>
    Public Overrides Sub ReadXml(reader As Xml.XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)

        Marca = reader.ReadElementString("Produttore")
        codice = reader.ReadElementString("Codice")
        Descrizione = reader.ReadElementString("Descrizione")
        Derivazioni = reader.ReadElementString("Derivazioni")
        DiametroCommerciale = reader.ReadElementString("Diametro")
        If reader.Name = "DiametroDerivazioni" Then DiametroDerivazioni = reader.ReadElementString()

        ' Val only accepts a dot as decimal separator, so a comma written under a comma-decimal
        ' culture is turned into a dot first: "0,35" becomes "0.35" and then 0.35.
        kv001_mandata = CSng(Val(Replace(reader.ReadElementString("Perdita"), ",", ".")))
        If reader.Name = "Perdita_ritorno" Then kv001_ritorno = CSng(Val(Replace(reader.ReadElementString("Perdita_ritorno"), ",", ".")))

        ' Passing through MaterialeDB turns 0 into "Acciaio" and any other number into "Rame".
        MaterialeDB = reader.ReadElementString("MaterialeDB")

        ' Altezza acts as a marker: when present, Larghezza, Profondita and Interasse are expected
        ' to follow in that order.
        If reader.Name = "Altezza" Then
            Altezza = Val(Replace(reader.ReadElementString("Altezza"), ",", "."))
            Larghezza = Val(Replace(reader.ReadElementString("Larghezza"), ",", "."))
            Profondita = Val(Replace(reader.ReadElementString("Profondita"), ",", "."))
            Interasse = Val(Replace(reader.ReadElementString("Interasse"), ",", "."))
        End If
        If reader.Name = "FiInt" Then DiametroInterno = Val(Replace(reader.ReadElementString("FiInt"), ",", "."))

        NPorte = reader.ReadElementString("NPorte")
        If reader.Name = "MostraNPorte" Then MostraPorte = reader.ReadElementString()
        If reader.Name = "PorteAlterne" Then PorteAlterne = reader.ReadElementString()
        If reader.Name = "Modello" Then Modello = reader.ReadElementString()
        ' Files without "s" get NORMALE, not the PANNELLI_2019 property default.
        If reader.Name = "s" Then
            Stile = reader.ReadElementString
        Else
            Stile = E_STILE.NORMALE
        End If

        If reader.Name = "m" Then
            MetodoDiCalcolo = reader.ReadElementString
        Else
            MetodoDiCalcolo = E_METODO_CALCOLO_PERDITE.METODO_PORTATE_NOMINALI
        End If

        ' "csi" and "csir" are read as a pair; without "csi" both are set to 0.
        If reader.Name = "csi" Then
            Csi = Val(Replace(reader.ReadElementString("csi"), ",", "."))
            CsiRitorno = Val(Replace(reader.ReadElementString("csir"), ",", "."))
        Else
            Csi = Nothing
            CsiRitorno = Nothing
        End If
        '//////////////////////////////////////////////////////////////////////////////////////
        'Compatibilita con le vecchie librerie di collettori
        Dim s As String
        ' Strips the " mm" suffix so a metric diameter such as "25 mm" becomes "25" and passes
        ' IsNumeric.
        s = Replace(DiametroCommerciale, " mm", "")
        ' The inner diameter is derived only when the file gave none (still 0). A numeric diameter
        ' is used as is; an inch size maps to a nominal millimetre value, for example 3/4" gives
        ' 20 and 1-1/4" gives 32. Any other text falls through to 20.
        If DiametroInterno = 0 Then
            If IsNumeric(s) Then
                DiametroInterno = CSng(s)
            Else
                Select Case DiametroCommerciale
                    Case "1/8""" : DiametroInterno = 6
                    Case "1/4""" : DiametroInterno = 8
                    Case "3/8""" : DiametroInterno = 10
                    Case "1/2""" : DiametroInterno = 15
                    Case "3/4""" : DiametroInterno = 20
                    Case "1""" : DiametroInterno = 25
                    Case "1-1/4""" : DiametroInterno = 32
                    Case "1-1/2""" : DiametroInterno = 40
                    Case "2""" : DiametroInterno = 50
                    Case "2-1/2""" : DiametroInterno = 65
                    Case "3""" : DiametroInterno = 80
                    Case "3-1/2""" : DiametroInterno = 90
                    Case "4""" : DiametroInterno = 100
                    Case "5""" : DiametroInterno = 125
                    Case "6""" : DiametroInterno = 150
                End Select
            End If
            If DiametroInterno = 0 Then
                DiametroInterno = 20
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the base class's elements and then these in the order ReadXml expects, optional ones
    ''' included. Numbers are turned into text with the current culture, which is why ReadXml
    ''' accepts a decimal comma. The two enums are written as their numeric values, and booleans as
    ''' True/False.
    ''' </summary>
    Public Overrides Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)

        writer.WriteElementString("Produttore", Marca)
        writer.WriteElementString("Codice", codice)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Derivazioni", Derivazioni)
        writer.WriteElementString("Diametro", DiametroCommerciale)
        writer.WriteElementString("DiametroDerivazioni", DiametroDerivazioni)
        ' The XML "Perdita" element holds kv001_mandata, while the DB column of the same name
        ' holds the base kv001.
        writer.WriteElementString("Perdita", Me.kv001_mandata)
        writer.WriteElementString("Perdita_ritorno", Me.kv001_ritorno)
        writer.WriteElementString("MaterialeDB", MaterialeDB)

        writer.WriteElementString("Altezza", Altezza)
        writer.WriteElementString("Larghezza", Larghezza)
        writer.WriteElementString("Profondita", Profondita)
        writer.WriteElementString("Interasse", Interasse)

        writer.WriteElementString("FiInt", DiametroInterno)

        writer.WriteElementString("NPorte", NPorte)
        writer.WriteElementString("MostraNPorte", MostraPorte)
        writer.WriteElementString("PorteAlterne", PorteAlterne)
        writer.WriteElementString("Modello", Modello)
        writer.WriteElementString("s", Stile)
        writer.WriteElementString("m", MetodoDiCalcolo)

        writer.WriteElementString("csi", Csi)
        writer.WriteElementString("csir", CsiRitorno)
    End Sub

    ''' <summary>
    ''' Fills the manifold sheet template and saves it to the temp folder, returning that path. Each
    ''' application field is first emptied, then filled by matching its first parameter
    ''' case-insensitively (both sides are upper-cased), so a field with an unknown parameter prints
    ''' blank. On Error Resume Next lets any failing step be skipped, so a partial sheet can still
    ''' be saved.
    ''' </summary>
    Public Function Stampa() As String

        On Error Resume Next
        Dim template As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Scheda_Collettore.doc")

        Dim textControl1 As TXTextControl.TextControl
        textControl1 = New TXTextControl.TextControl
        textControl1.CreateControl()

        Dim loadSettings1 As TXTextControl.LoadSettings
        loadSettings1 = New TXTextControl.LoadSettings


        loadSettings1.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        ' The template name ends in ".doc", so the internal Unicode format branch is the one
        ' taken; the WordprocessingML branch covers a ".docx" name.
        If (template.ToLower.EndsWith(".docx")) Then
            textControl1.Load(template, TXTextControl.StreamType.WordprocessingML, loadSettings1)
        Else
            textControl1.Load(template, TXTextControl.StreamType.InternalUnicodeFormat, loadSettings1)
        End If

        Dim oField As TXTextControl.ApplicationField
        For Each oField In textControl1.ApplicationFields

            oField.Text = ""
            Select Case oField.Parameters(0).ToUpper
                Case "ImmagineCollettore".ToUpper
                    Dim nfile As String = Me.Immagine
                    ' A bare file name is looked up in the images folder; a value that contains a
                    ' backslash is used as a full path.
                    If Not nfile.Contains("\") Then nfile = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti(), nfile)
                    If File.Exists(nfile) Then
                        textControl1.Selection.Start = oField.Start
                        Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nfile)
                        Dim largPag As Double = textControl1.Sections.GetItem.Format.PageSize.Width
                        ' The image width in pixels is multiplied by 0.026458, the centimetres per
                        ' pixel at 96 dpi.
                        Dim largP As Double = img.Width * 0.026458
                        img.Dispose()
                        ' Scale percent = 100 × 0.3 × (page width × 0.0254) / image width × the
                        ' font factor. With a factor of 1, a page term of 21 and an image term of
                        ' 10.5 give 100 × 0.3 × 21 / 10.5 = 60 percent, applied to both
                        ' dimensions.
                        Dim percLogo As Double = 100 * ((0.3 * (largPag * 0.0254)) / largP) * GestoreTxtControl.MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(textControl1, nfile,
                                                           True, CInt(percLogo), CInt(percLogo))
                    End If

                Case "ProduttoreCollettore".ToUpper
                    oField.Text = Marca
                ' The model field shows codice, not the Modello property.
                Case "ModelloCollettore".ToUpper
                    oField.Text = codice
                Case "MarcaCollettore".ToUpper
                    oField.Text = Marca
                Case "Collettore".ToUpper
                    oField.Text = Descrizione
                Case "Materiale_Coll".ToUpper
                    oField.Text = Materiale
                Case "Diametro_Coll".ToUpper
                    oField.Text = DiametroCommerciale
                Case "derivazioni".ToUpper
                    oField.Text = Derivazioni
                Case "Costo_Coll".ToUpper
                    ' Two decimals with thousands grouping and a euro sign, so 1234.5 prints as
                    ' "1,234.50 €" or "1.234,50 €" depending on the culture.
                    oField.Text = Costo.ToString("#,##0.00") & " €"
                Case "kv001".ToUpper
                    oField.Text = kv001_mandata.ToString("0.0")
                Case "csi".ToUpper
                    oField.Text = Csi.ToString("0.0")
                Case "Altezza_coll".ToUpper
                    oField.Text = Altezza.ToString("0")
                Case "Larghezza_coll".ToUpper
                    oField.Text = Larghezza.ToString("0")
                Case "Profondità_coll".ToUpper
                    oField.Text = Profondita.ToString("0")
                Case "Interasse_coll".ToUpper
                    oField.Text = Interasse.ToString("0")

            End Select
        Next

        'salvo
        Dim nomeFile As String
        ' A fixed name in the temp folder, so each call overwrites the sheet from the previous
        ' one.
        nomeFile = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2(), "collettore.doc")
        'aggiungo pié di pagina
        StampaGenerica.AggiungiPieDiPagina(textControl1, False, False, Nothing)
        GestoreTxtControl.SalvaFile(textControl1, nomeFile)
        textControl1.Dispose()
        Return nomeFile
    End Function


    ''' <summary>
    ''' Deep copy by binary serialization into memory and back, which needs every field of the
    ''' object graph to be serializable. If a step fails, On Error Resume Next lets the method go on
    ''' and return Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim ms As New MemoryStream
        Dim binary As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        binary.Serialize(ms, Me)
        ms.Seek(0, SeekOrigin.Begin)
        Dim obj As clCollettore = binary.Deserialize(ms)
        ms.Close()
        Return obj
    End Function
    '***************************************************************************
    ' ToString
    '***************************************************************************
    Public Overrides Function ToString() As String
        On Error Resume Next
        ' Producer and description joined with a dash, for example a Marca "ABC" and a Descrizione
        ' "Manifold 4" give "ABC-Manifold 4".
        Dim s As String = "{0}-{1}"
        s = String.Format(s, Marca, Descrizione)
        Return s
    End Function

End Class 'clCollettore

Imports TERMOLOG.Strumenti
Imports System.Data.Sqlserverce
Imports System.Xml.Serialization
''' <summary>
''' Classe generatore in archivio, contiene le informazioni del generatore come presente nell'Archivio.
''' E' creata e compilata a partire dai database relativi alla relazione.
''' Legata ad un generatore (300300) tramite GUID
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class clGeneratore_DB
    Implements Xml.Serialization.IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Identificativo del generatore nella tabella database InfoListaGeneratori
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ID As Integer
    ''' <summary>
    ''' GUID del centrale termica a cui lo Generatore è legata
    ''' </summary>
    ''' <remarks></remarks>
    Public Property GUIDCentraleTermica As String = ""
    Public Property Categoria As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
    Public Property NomeGeneratore As String = ""

    ''' <summary>
    ''' GUID del Generatore XML legato al genrator di archivio
    ''' </summary>
    ''' <remarks></remarks>
    Public Property GUID_XML As String = ""

    ''' <summary>
    ''' Stato del generatore ATTIVO, NON ATTIVO, NUOVO, MANUTENUTO
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Stato As String = "STATODIFATTO"

    Public Property Priorita As Integer
    ''' <summary>
    ''' Definisce se il generatore è alternato agli altri
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property boolAlternato As Boolean = False

    ''' <summary>
    ''' Definisce se il generatore  è legata ad una PDC reversibile
    ''' </summary>
    ''' <value>GUID della PDC reversibile</value>
    ''' <returns>GUID della PDC reversibile</returns>
    ''' <remarks></remarks>
    Public Property GUIDPDCReversibile As String = ""

    ''' <summary>
    ''' Definisce se il generatore  è legata ad una PDC reversibile
    ''' </summary>
    ''' <value>boolean se generatore è un recuperatore della PDC o un generatore di Free cooling</value>
    ''' <returns>boolean se generatore è un recuperatore della PDC o un generatore di Free cooling</returns>
    ''' <remarks></remarks>
    Public Property boolReversibile As Boolean = False

    Dim folderTemp As String = ""


    ReadOnly Property Text As String
        Get
            Return NomeGeneratore
        End Get
    End Property
    ''' <summary>
    ''' Funzione che restituisce Genratore XML associato
    ''' </summary>
    ''' <param name="progettoCorrente"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetGeneratoreXML(ByVal progettoCorrente As clProgetto) As clGeneratoreBase_XML

        On Error Resume Next
        Dim genxml As clGeneratoreBase_XML = Nothing
        ' A category with no Case here, such as GENERATORE_LEGGE90_SENZAIMPIANTO set by
        ' Configura_EdificioSenzaImpianto, leaves genxml Nothing. The error from CaricaDaXML
        ' is skipped, and the function returns Nothing.
        Select Case Categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                ' Every category is built with service H. The generator stored under GUID_XML
                ' and GUIDCentraleTermica is loaded next.
                genxml = New clGeneratore_Gas_CombustibileFossile(folderTemp, GUIDCentraleTermica, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                genxml = New clGeneratore_Biomassa(folderTemp, GUIDCentraleTermica, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                genxml = New clPompaDiCalore(folderTemp, GUIDCentraleTermica, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                genxml = New clPompaDiCalore(folderTemp, GUIDCentraleTermica, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                genxml = New clCogeneratori(folderTemp, GUIDCentraleTermica, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                genxml = New clTeleriscaldamento(folderTemp, GUIDCentraleTermica, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                genxml = New clGeneratore_EnergiaElettrica(folderTemp, GUIDCentraleTermica, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        End Select
        genxml.CaricaDaXML(GUID_XML, GUIDCentraleTermica)
        Return genxml
    End Function

    ''' <summary>
    ''' Ritorna il servizio  (H,W) del Generatore corrente
    ''' </summary>
    ''' <param name="progettoCorrente"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetServizio(ByVal progettoCorrente As clProgetto) As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        On Error Resume Next
        ' When GetGeneratoreXML returns Nothing, reading Servizio fails under Resume Next. The
        ' function then returns the enum's zero value instead of raising an error.
        Dim genxml As clGeneratoreBase_XML = GetGeneratoreXML(progettoCorrente)
        Return genxml.Servizio
    End Function
    ''' <summary>
    ''' Imposta il Servizio (H,W) relativo nel generatore
    ''' </summary>
    ''' <param name="servizio"></param>
    ''' <param name="progettoCorrente"></param>
    ''' <remarks></remarks>
    Sub SetServizio(ByVal servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal progettoCorrente As clProgetto)
        On Error Resume Next
        ' Without a generator for the category, the assignment and save are skipped silently.
        Dim genxml As clGeneratoreBase_XML = GetGeneratoreXML(progettoCorrente)
        genxml.Servizio = servizio
        genxml.SalvaXML(GUID_XML)
        genxml = Nothing


    End Sub
    ''' <summary>
    ''' Funzione che configura il generatore per EdificioSenzaImpianto
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Configura_EdificioSenzaImpianto(ByVal GUID_CT As String, ByVal nomeGen As String)
        On Error Resume Next

        Stato = "SENZAIMPIANTO"
        GUIDCentraleTermica = GUID_CT
        ' This category has no detailed generator in GetGeneratoreXML, so GetServizio and
        ' SetServizio have nothing to act on for it.
        Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_LEGGE90_SENZAIMPIANTO
        NomeGeneratore = nomeGen
        ' A building without a plant has a single generator, first in priority and not
        ' alternated.
        Priorita = 1
        boolAlternato = False

    End Sub

    ''' <summary>
    ''' Override della funzionalità Clone quando siamo costretti a fare una copia manuale di un generatore
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Clone() As Object Implements ICloneable.Clone
        ' The copy is shallow, but every field is a string or a value type, so it shares no
        ' mutable state. It keeps the same ID and GUID_XML, so saving it without resetting
        ' them writes over the same row and the same generator XML.
        Dim genDB As clGeneratore_DB = MyBase.MemberwiseClone()
        Return genDB
    End Function
#Region "Gestione DB"

    ''' <summary>
    ''' Salva su DataBase i dati del Generatore  in archivio
    ''' </summary>
    ''' <param name="connection">Connessione corrente per la lettura del generatore</param>
    ''' <remarks></remarks>
    Sub writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection)
        On Error Resume Next

        Dim closeConnection As Boolean
        ' A connection is opened here only when none is passed. Only a connection opened here
        ' is closed afterwards; a caller's connection stays open.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(Programma.Nome_dbRelazioneCorrente(folderTemp))
            closeConnection = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub
        ' ID 0 marks a record not yet in the table. After the INSERT, the new ID is stored so
        ' the next save becomes an UPDATE.
        Dim nuovo As Boolean = ID = 0
        Dim cmdText As String = SalvaDati(nuovo)

        Using cmdSQL2 As SqlCeCommand = connection.CreateCommand
            cmdSQL2.CommandText = cmdText
            Dim righe As Integer = cmdSQL2.ExecuteNonQuery()
            If nuovo AndAlso righe > 0 Then 'è nuovo
                'recupera l'ID appena inserito.
                cmdSQL2.CommandText = "SELECT @@IDENTITY"
                ID = cmdSQL2.ExecuteScalar
            End If
        End Using
        If closeConnection Then connection.Close()
    End Sub

    ''' <summary>
    ''' Carica i dati del generatore dall'archivio
    ''' </summary>
    ''' <param name="connection"></param>
    ''' <param name="ID"></param>
    ''' <remarks></remarks>
    Sub readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal ID As Integer)


        On Error Resume Next
        Dim closeConnection As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
            closeConnection = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub
        Using cmdSQL2 As SqlCeCommand = connection.CreateCommand
            ' ID here is the parameter, not the property. The property is set from the row,
            ' and the object is unchanged when no row matches.
            cmdSQL2.CommandText = "SELECT * FROM InfoListaGeneratori WHERE ID=" & ID.ToString
            Dim rs As SqlCeDataReader = cmdSQL2.ExecuteReader
            If rs.Read Then
                RecuperaDati(rs)
            End If
            rs.Close()
        End Using
        If closeConnection Then connection.Close()
    End Sub

    ''' <summary>
    ''' Carica i dati dello clGeneratore_DB
    ''' </summary>
    ''' <param name="rs"></param>
    ''' <remarks></remarks>
    Sub RecuperaDati(ByVal rs As SqlCeDataReader)
        On Error Resume Next
        ID = rs.Item("ID")
        ' DBNull columns keep the current value of the property. GUID_EI holds
        ' GUIDCentraleTermica.
        If Not rs.Item("GUID_EI") Is DBNull.Value Then GUIDCentraleTermica = rs.Item("GUID_EI")
        If Not rs.Item("Categoria") Is DBNull.Value Then Categoria = CType(rs.Item("Categoria"), clGeneratoreBase_XML.E_CATEGORIA_GENERATORE)
        If Not rs.Item("NomeGeneratore") Is DBNull.Value Then NomeGeneratore = rs.Item("NomeGeneratore")
        If Not rs.Item("Priorita") Is DBNull.Value Then Priorita = CType(rs.Item("Priorita"), Integer)
        If Not rs.Item("boolAlternato") Is DBNull.Value Then boolAlternato = CType(rs.Item("boolAlternato"), Boolean)
        If Not rs.Item("GUID_XML") Is DBNull.Value Then GUID_XML = rs.Item("GUID_XML")
        ' Stato is stored upper-case by SalvaDati as well, so comparisons such as
        ' "STATODIFATTO" match whatever casing was entered.
        If Not rs.Item("Stato") Is DBNull.Value Then Stato = rs.Item("Stato").ToString.ToUpper
        If Not rs.Item("GUIDPDCRev") Is DBNull.Value Then GUIDPDCReversibile = rs.Item("GUIDPDCRev")
        If Not rs.Item("boolPDCRev") Is DBNull.Value Then boolReversibile = CType(rs.Item("boolPDCRev"), Boolean)
    End Sub

    ''' <summary>
    ''' Raddoppia gli apici per l'inserimento di un testo in una stringa SQL
    ''' </summary>
    Private Shared Function TestoSQL(ByVal valore As String) As String
        ' Doubling the quote keeps text inside the SQL literal: Caldaia 'A' becomes Caldaia
        ' ''A''. A Nothing value is formatted as an empty literal.
        If valore Is Nothing Then Return valore
        Return valore.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Ritorna la stringa di salvataggio dati dell'oggetto nel generatore
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SalvaDati(ByVal nuova As Boolean) As String
        On Error Resume Next
        Dim strSQL As New System.Text.StringBuilder
        If nuova Then
            ' The column list and the values appended below must stay in the same order and
            ' count (ten).
            strSQL.Append("INSERT INTO [InfoListaGeneratori] (GUID_EI,boolGenACS,Categoria,NomeGeneratore,Priorita,boolAlternato,GUID_XML,Stato,GUIDPDCRev,boolPDCRev) VALUES (")
            strSQL.Append(String.Format("'{0}'", TestoSQL(GUIDCentraleTermica)))
            strSQL.Append(",")
            ' boolGenACS is written as 0 in both INSERT and UPDATE.
            strSQL.Append("0")
            strSQL.Append(",")
            strSQL.Append(String.Format("{0}", CInt(Categoria).ToString))
            strSQL.Append(",")
            strSQL.Append(String.Format("'{0}'", TestoSQL(NomeGeneratore)))
            strSQL.Append(",")
            strSQL.Append(String.Format("{0}", Priorita))
            strSQL.Append(",")
            ' Booleans are written as 1 or 0 for the bit columns.
            strSQL.Append(String.Format("{0}", IIf(boolAlternato, "1", "0")))
            strSQL.Append(",")
            strSQL.Append(String.Format("'{0}'", TestoSQL(GUID_XML)))
            strSQL.Append(",")
            strSQL.Append(String.Format("'{0}'", TestoSQL(Stato.ToUpper)))
            strSQL.Append(",")
            strSQL.Append(String.Format("'{0}'", TestoSQL(GUIDPDCReversibile)))
            strSQL.Append(",")
            strSQL.Append(String.Format("{0}", IIf(boolReversibile, "1", "0")))
            strSQL.Append(")")
        Else
            strSQL.Append("UPDATE [InfoListaGeneratori] SET ")
            strSQL.Append(String.Format("GUID_EI='{0}'", TestoSQL(GUIDCentraleTermica)))
            strSQL.Append(",")
            strSQL.Append("boolGenACS=0")
            strSQL.Append(",")
            strSQL.Append(String.Format("Categoria={0}", CInt(Categoria).ToString))
            strSQL.Append(",")
            strSQL.Append(String.Format("NomeGeneratore='{0}'", TestoSQL(NomeGeneratore)))
            strSQL.Append(",")
            strSQL.Append(String.Format("Priorita={0}", Priorita))
            strSQL.Append(",")
            strSQL.Append(String.Format("boolAlternato={0}", IIf(boolAlternato, "1", "0")))
            strSQL.Append(",")
            strSQL.Append(String.Format("GUID_XML='{0}'", TestoSQL(GUID_XML)))
            strSQL.Append(",")
            strSQL.Append(String.Format("Stato='{0}'", TestoSQL(Stato.ToUpper)))
            strSQL.Append(",")
            strSQL.Append(String.Format("GUIDPDCRev='{0}'", TestoSQL(GUIDPDCReversibile)))
            strSQL.Append(",")
            strSQL.Append(String.Format("boolPDCRev={0}", IIf(boolReversibile, "1", "0")))
            ' The UPDATE touches only the row whose ID is held in memory. ID 0 goes through
            ' the INSERT branch instead.
            strSQL.Append(String.Format(" WHERE ID={0}", ID.ToString))
        End If
        Return strSQL.ToString
    End Function

#End Region

    ''' <summary>
    ''' folderTemp selects the relation database and is passed to the generator built in
    ''' GetGeneratoreXML.
    ''' </summary>
    Sub New(ByVal _folderTemp As String)
        folderTemp = _folderTemp
        ' Each generator built with a folder gets a fresh GUID_XML, which links it to its own
        ' generator XML.
        GUID_XML = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' The parameterless constructor serves XML deserialization. folderTemp and GUID_XML are
    ''' then restored from "f" and "x".
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Serializzazione dell'oggetto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Fields are read strictly in the order WriteXml writes them, each If testing only the
    ''' current element, so reordering either method loses data. Long and one-letter names are
    ''' both accepted.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "folderTemp" Or reader.Name = "f" Then folderTemp = reader.ReadElementString(reader.Name)

        If reader.Name = "ID" Then ID = Val(reader.ReadElementString("ID"))
        If reader.Name = "GUID_appartenenza" Or reader.Name = "g" Then GUIDCentraleTermica = reader.ReadElementString(reader.Name)
        If reader.Name = "Categoria" Or reader.Name = "c" Then Categoria = Val(reader.ReadElementString(reader.Name)) Else Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
        If reader.Name = "NomeGeneratore" Or reader.Name = "n" Then NomeGeneratore = reader.ReadElementString(reader.Name)
        If reader.Name = "GUID_XML" Or reader.Name = "x" Then GUID_XML = reader.ReadElementString(reader.Name)
        ' Stato and Categoria are reset to their defaults when their element is absent. A
        ' missing "b", "r" or "rb" leaves the current value unchanged, which is the declared
        ' default only on a newly built object.
        If reader.Name = "Stato" Or reader.Name = "s" Then Stato = reader.ReadElementString(reader.Name) Else Stato = "STATODIFATTO"
        If reader.Name = "Priorita" Or reader.Name = "p" Then Priorita = Val(reader.ReadElementString(reader.Name))
        If reader.Name = "boolAlternato" Or reader.Name = "b" Then boolAlternato = reader.ReadElementString(reader.Name)
        If reader.Name = "GUIDPDCRev" Or reader.Name = "r" Then GUIDPDCReversibile = reader.ReadElementString(reader.Name)
        If reader.Name = "boolPDCRev" Or reader.Name = "rb" Then boolReversibile = reader.ReadElementString(reader.Name)

    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteElementString("f", folderTemp)
        ' Str puts a leading space before non-negative numbers (7 gives " 7"). Val in ReadXml
        ' skips it on the way back.
        writer.WriteElementString("ID", Str(ID))
        writer.WriteElementString("g", GUIDCentraleTermica)
        ' An enum in an If is true only when nonzero, so "c" is left out for category value 0.
        ' ReadXml sets the gas/fossil-fuel category whenever "c" is absent.
        If Categoria Then writer.WriteElementString("c", Str(Categoria))
        writer.WriteElementString("n", NomeGeneratore)
        writer.WriteElementString("x", GUID_XML)
        ' Stato is written only when it differs from its default, which ReadXml restores when
        ' "s" is absent.
        If Not Stato = "STATODIFATTO" Then writer.WriteElementString("s", Stato)
        writer.WriteElementString("p", Str(Priorita))
        If boolAlternato Then writer.WriteElementString("b", Str(boolAlternato))
        If Not GUIDPDCReversibile = "" Then writer.WriteElementString("r", GUIDPDCReversibile)
        If boolReversibile Then writer.WriteElementString("rb", Str(boolReversibile))

    End Sub
End Class

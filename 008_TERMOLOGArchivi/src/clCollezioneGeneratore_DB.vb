' Holds a list of clGeneratore_DB generator records and manages their rows in the
' InfoListaGeneratori table of a SQL Server Compact database, together with each record's XML
' file, whose path comes from clGeneratoreBase_XML.NomeFileXMLGeneratore. The shared methods can
' delete one generator along with its paired NOR/REV row, or delete all generators of a plant,
' optionally only the combustion and biomass ones; they remove the XML files first and then the
' rows. RetrieveFromDB_2013 fills the list using the folder and plant GUID passed to the
' two-argument constructor, while the shared RetrieveFromDB loads a single record by ID. The
' IXmlSerializable members write and read the list as a Generatori_DB element that wraps one
' Generatore_DB element per item.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

<Serializable()> _
Public Class clCollezioneGeneratore_DB
    Inherits List(Of clGeneratore_DB)
    Implements IXmlSerializable

    ''' <summary>
    ''' Temporary working folder, used to find the current relation database and handed to every
    ''' generator built by RetrieveFromDB_2013; it stays empty when the parameterless constructor is
    ''' used.
    ''' </summary>
    Private folderTemp As String = ""
    ''' <summary>
    ''' Plant GUID matched against the GUID_EI column on load; when it is empty, RetrieveFromDB_2013
    ''' filters by Stato instead.
    ''' </summary>
    Private GUIDCentraleTermica As String = ""

    ''' <summary>
    ''' Linear scan that returns True as soon as one item has the given category, and False for an
    ''' empty list or when nothing matches.
    ''' </summary>
    Public Function UsoCategoria(ByVal categoriaGeneratore As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE) As Boolean
        On Error Resume Next
        For Each gen As clGeneratore_DB In Me
            If gen.Categoria = categoriaGeneratore Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Deletes one generator row by ID and, when that row is flagged boolPDCRev with a GUIDPDCRev
    ''' value, also deletes the other row sharing that GUIDPDCRev; it can optionally delete both XML
    ''' files first. IDRev is written only when such a partner row is found, and any nonzero value
    ''' it holds triggers the second DELETE, so the caller can read it back to learn which partner
    ''' ID was removed.
    ''' </summary>
    Public Shared Sub CancellaGeneratore_RecordDB_FileXML(ByVal progettoCorrente As clProgetto, ByVal cancellaAncheFileXML As Boolean, ByVal folderTemp As String, ByVal ID As Integer, ByRef IDRev As Integer)
        ' Under On Error Resume Next a failing statement is skipped and execution continues with
        ' the next one, so a missing row or value leaves the locals at their empty defaults
        ' instead of stopping the method.
        On Error Resume Next
        Dim nomeFileGeneratoreXML As String = String.Empty
        Dim nomeFileGeneratoreRevXML As String = String.Empty
        Dim gUIDPDCRev As String = ""
        Dim haGeneratoreRev As Boolean
        Dim connectionWrite As SqlCeConnection
        Dim dr As SqlCeDataReader

        connectionWrite = clHelperDBSqlCE.getConnectionWrite(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))

        'Devo estrarre il GUIDPDCRev da InfoListaGeneratori
        Using cmd As SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = "SELECT * FROM InfoListaGeneratori WHERE ID=" & ID
            dr = cmd.ExecuteReader()
            ' Only the first row for the ID is read; if none exists, the file name stays empty and
            ' haGeneratoreRev stays False, so the partner lookup below does not run.
            If dr.Read Then
                nomeFileGeneratoreXML = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, dr.Item("GUID_XML"))
                gUIDPDCRev = dr.Item("GUIDPDCRev")
                haGeneratoreRev = dr.Item("boolPDCRev")
            End If
            dr.Close()
        End Using

        'Sto cancellando un NOR devo cancellare anche REV e viceversa
        If haGeneratoreRev AndAlso (gUIDPDCRev <> "") Then
            Using cmd As SqlCeCommand = connectionWrite.CreateCommand()
                ' Excluding the current ID makes the query return the other half of the pair, for
                ' example deleting ID 7 whose GUIDPDCRev is shared by ID 8 yields ID 8 here.
                cmd.CommandText = "SELECT * FROM InfoListaGeneratori WHERE ID<>" & ID & " AND GUIDPDCRev=@GUIDPDCRev"
                cmd.Parameters.AddWithValue("@GUIDPDCRev", gUIDPDCRev)
                dr = cmd.ExecuteReader()
                If dr.Read Then
                    nomeFileGeneratoreRevXML = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, dr.Item("GUID_XML"))
                    IDRev = dr.Item("ID")
                End If
                dr.Close()
            End Using
        End If


        ' Files are removed before the rows because their names were built from the GUID_XML
        ' values read above; File.Exists also filters out the empty name left when no row was
        ' found.
        If cancellaAncheFileXML Then
            If File.Exists(nomeFileGeneratoreXML) Then
                File.Delete(nomeFileGeneratoreXML)
            End If
            If File.Exists(nomeFileGeneratoreRevXML) Then
                File.Delete(nomeFileGeneratoreRevXML)
            End If
        End If
        Using cmd As SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = "DELETE FROM InfoListaGeneratori WHERE ID=" & ID
            cmd.ExecuteNonQuery()
            ' The same command object is reused with new text to remove the partner row.
            If IDRev <> 0 Then
                cmd.CommandText = "DELETE FROM InfoListaGeneratori WHERE ID=" & IDRev
                cmd.ExecuteNonQuery()
            End If
        End Using

        connectionWrite.Close()
    End Sub

    ''' <summary>
    ''' Removes every row whose GUID_XML matches, opening the database named directly rather than
    ''' one derived from a folder; XML files are not touched. A Nothing GUID is sent as an empty
    ''' string.
    ''' </summary>
    Public Shared Sub deleteFromDB(ByVal NuovoGen_guid_xml As String, ByVal nomeDB As String)
        On Error Resume Next
        Dim connectionWrite As SqlCeConnection

        connectionWrite = clHelperDBSqlCE.getConnectionWrite(nomeDB)

        Using cmd As SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = "DELETE  FROM InfoListaGeneratori WHERE GUID_XML=@GUID_XML"
            cmd.Parameters.AddWithValue("@GUID_XML", If(NuovoGen_guid_xml, ""))
            cmd.ExecuteNonQuery()
        End Using

        connectionWrite.Close()
    End Sub
    ''' <summary>
    ''' Deletes all generators of one plant (GUID_EI) in a given state, which defaults to
    ''' STATODIFATTO. When cancellaAncheFilesXML is True, the matching rows are read first so their
    ''' XML files can be deleted, and the DELETE then uses the same filter.
    ''' </summary>
    Public Shared Sub CancellaTuttiIGeneratori_RecordDB_FileXML(ByVal GUID_Centrale As String, ByVal cancellaAncheFilesXML As Boolean, ByVal folderTemp As String, Optional ByVal SoloGenCOMBUSTIONE_BIOMASSA As Boolean = False, Optional ByVal Stato As String = "STATODIFATTO")
        On Error Resume Next
        Dim connectionWrite As System.Data.SqlServerCe.SqlCeConnection
        Dim dr As System.Data.SqlServerCe.SqlCeDataReader
        Dim sSql As String
        Dim nomeFileGeneratoreXML As String

        connectionWrite = clHelperDBSqlCE.getConnectionWrite(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))

        'Estraggo l'elenco dei file xml e li cancello
        sSql = ""
        If cancellaAncheFilesXML Then
            sSql = "SELECT * FROM InfoListaGeneratori WHERE Stato = @Stato AND GUID_EI = @GUID_EI"
            'aggiunta possibilità di cancellare un CCR solo se generatore di combustione e biomassa
            If SoloGenCOMBUSTIONE_BIOMASSA Then
                ' Restricts the query to categories 0 and 1; with the flag set, a category-2
                ' generator of the same plant keeps both its file and its row.
                sSql &= " AND (Categoria = 0 OR Categoria = 1)"
            End If
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connectionWrite.CreateCommand()
                cmd.CommandText = sSql
                cmd.Parameters.AddWithValue("@Stato", If(Stato, ""))
                cmd.Parameters.AddWithValue("@GUID_EI", If(GUID_Centrale, ""))
                dr = cmd.ExecuteReader()
                Do While dr IsNot Nothing AndAlso dr.Read()
                    nomeFileGeneratoreXML = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, dr.Item("GUID_XML"))
                    If File.Exists(nomeFileGeneratoreXML) Then
                        File.Delete(nomeFileGeneratoreXML)
                    End If
                Loop
                dr.Close()
            End Using
        End If

        ' Rebuilt with the same WHERE clause as the SELECT, including the optional category
        ' filter, so the rows deleted are exactly the set that query lists.
        sSql = "DELETE  FROM InfoListaGeneratori WHERE Stato = @Stato AND GUID_EI = @GUID_EI"
        'aggiunta possibilità di cancellare un CCR solo se generatore di combustione e biomassa
        If SoloGenCOMBUSTIONE_BIOMASSA Then
            sSql &= " AND (Categoria = 0 OR Categoria = 1)"
        End If

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = sSql
            cmd.Parameters.AddWithValue("@Stato", If(Stato, ""))
            cmd.Parameters.AddWithValue("@GUID_EI", If(GUID_Centrale, ""))
            cmd.ExecuteNonQuery()
        End Using

        connectionWrite.Close()
    End Sub

    ''' <summary>
    ''' Same two-phase delete as CancellaTuttiIGeneratori_RecordDB_FileXML, except that the database
    ''' file is passed by name and the XML files are always deleted before the rows.
    ''' </summary>
    Public Shared Sub CancellaTuttiIGeneratoridiEI_RecordDB_FileXML(ByVal nomeDB As String, ByVal GUID_EI As String, ByVal folderTemp As String, Optional ByVal SoloGenCOMBUSTIONE_BIOMASSA As Boolean = False, Optional ByVal Stato As String = "STATODIFATTO")
        On Error Resume Next
        Dim connectionWrite As System.Data.SqlServerCe.SqlCeConnection
        Dim dr As System.Data.SqlServerCe.SqlCeDataReader
        Dim sSql As String
        Dim nomeFileGeneratoreXML As String

        connectionWrite = clHelperDBSqlCE.getConnectionWrite(nomeDB)

        'Estraggo l'elenco dei file xml e li cancello
        sSql = ""
        sSql = "SELECT * FROM InfoListaGeneratori WHERE Stato = @Stato AND GUID_EI = @GUID_EI"
        'aggiunta possibilità di cancellare un CCR solo se generatore di combustione e biomassa
        If SoloGenCOMBUSTIONE_BIOMASSA Then
            sSql &= " AND (Categoria = 0 OR Categoria = 1)"
        End If
        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = sSql
            cmd.Parameters.AddWithValue("@Stato", If(Stato, ""))
            cmd.Parameters.AddWithValue("@GUID_EI", If(GUID_EI, ""))
            dr = cmd.ExecuteReader()
            Do While dr IsNot Nothing AndAlso dr.Read()
                nomeFileGeneratoreXML = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, dr.Item("GUID_XML"))
                If File.Exists(nomeFileGeneratoreXML) Then
                    File.Delete(nomeFileGeneratoreXML)
                End If
            Loop
            dr.Close()
        End Using

        sSql = "DELETE  FROM InfoListaGeneratori WHERE Stato = @Stato AND GUID_EI = @GUID_EI"
        'aggiunta possibilità di cancellare un CCR solo se generatore di combustione e biomassa
        If SoloGenCOMBUSTIONE_BIOMASSA Then
            sSql &= " AND (Categoria = 0 OR Categoria = 1)"
        End If

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connectionWrite.CreateCommand()
            cmd.CommandText = sSql
            cmd.Parameters.AddWithValue("@Stato", If(Stato, ""))
            cmd.Parameters.AddWithValue("@GUID_EI", If(GUID_EI, ""))
            cmd.ExecuteNonQuery()
        End Using

        connectionWrite.Close()
    End Sub
    ''' <summary>
    ''' Clears the list and reloads it in Priorita order. Rows are filtered by GUIDCentraleTermica
    ''' when it is set, and otherwise every STATODIFATTO row is taken regardless of plant. A
    ''' connection supplied by the caller is left open, while one opened here is closed at the end.
    ''' </summary>
    Public Sub RetrieveFromDB_2013(_progettoCorrente As clProgetto, Optional ByVal connection As SqlCeConnection = Nothing)
        On Error Resume Next
        Me.Clear()

        Dim dr As SqlCeDataReader
        Dim sSql As String
        Dim gen As clGeneratore_DB
        Dim closeConnection As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_dbRelazioneCorrente(Me.folderTemp))
            closeConnection = True
        End If

        ' If no usable connection is available, the list stays empty, because Clear has already
        ' run.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If


        sSql = "SELECT * FROM InfoListaGeneratori WHERE "

        ' With an empty GUID the text becomes SELECT * FROM InfoListaGeneratori WHERE
        ' Stato='STATODIFATTO' ORDER BY Priorita; with a GUID it uses @GUID_EI, which is added as
        ' a parameter only in that case.
        If GUIDCentraleTermica = "" Then
            sSql &= String.Format("Stato='{0}'", "STATODIFATTO")
        Else
            sSql &= "GUID_EI = @GUID_EI"
        End If

        sSql &= " ORDER BY Priorita"
        Using cmd As SqlCeCommand = connection.CreateCommand()
            cmd.CommandText = sSql
            If GUIDCentraleTermica <> "" Then
                cmd.Parameters.AddWithValue("@GUID_EI", GUIDCentraleTermica)
            End If
            dr = cmd.ExecuteReader()
            While dr IsNot Nothing AndAlso dr.Read
                ' Each generator receives this collection's folderTemp and fills itself from the
                ' current reader row through RecuperaDati.
                gen = New clGeneratore_DB(folderTemp)
                gen.RecuperaDati(dr)
                Me.Add(gen)
                gen = Nothing
            End While
            dr.Close()
        End Using

        If closeConnection Then
            connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads one generator by id into a new instance. When no connection is usable or no row
    ''' matches, the freshly constructed, unfilled object is returned rather than Nothing; a
    ''' supplied connection is left open.
    ''' </summary>
    Public Shared Function RetrieveFromDB(ByVal id As Integer, folderTemp As String, Optional ByVal connection As SqlCeConnection = Nothing) As clGeneratore_DB
        On Error Resume Next
        Dim edc As clGeneratore_DB = New clGeneratore_DB(folderTemp)
        Dim dr As SqlCeDataReader
        Dim sSql As String
        Dim closeConnection As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            closeConnection = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return edc
        End If

        sSql = String.Format("SELECT * FROM InfoListaGeneratori WHERE id={0}", id.ToString())
        Using cmd As SqlCeCommand = connection.CreateCommand()
            cmd.CommandText = sSql
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                edc.RecuperaDati(dr)
            End If
            dr.Close()
        End Using

        If closeConnection Then
            connection.Close()
        End If

        Return edc
    End Function


    ''' <summary>
    ''' These Shadows members only forward to List; because they shadow rather than override, calls
    ''' made through a List(Of clGeneratore_DB) reference reach the base members directly.
    ''' </summary>
    Shadows Sub Add(ByVal item As clGeneratore_DB)
        MyBase.Add(item)
    End Sub

    Default Public Shadows Property Item(ByVal index As Integer) As clGeneratore_DB
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clGeneratore_DB)
            MyBase.Item(index) = value
        End Set
    End Property

    Shadows Function Remove(ByVal item As clGeneratore_DB) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Returns the first item with the given ID, or Nothing when none matches.
    ''' </summary>
    Public Function FindById(ByVal Id As Integer) As clGeneratore_DB
        For i As Integer = 0 To Me.Count - 1
            If MyBase.Item(i).ID = Id Then
                Return MyBase.Item(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first item whose GUID_XML equals the argument, or Nothing when none matches.
    ''' </summary>
    Public Function FindByGUID_XML(ByVal GUID_XML As String) As clGeneratore_DB
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If MyBase.Item(i).GUID_XML = GUID_XML Then
                Return MyBase.Item(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a new list of the items whose plant GUID equals the argument; it is empty when none
    ''' match, and changing it does not change this collection.
    ''' </summary>
    Public Function FindByCentrale(ByVal GUID_Centrale As String) As List(Of clGeneratore_DB)
        Return (From cen In Me Where cen.GUIDCentraleTermica = GUID_Centrale).ToList()
    End Function

    ''' <summary>
    ''' Removes the item at the given index through the Remove(item) overload, which drops the first
    ''' equal occurrence. An out-of-range index raises an error that On Error Resume Next skips, so
    ''' the list is left unchanged.
    ''' </summary>
    Shadows Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub
    ''' <summary>
    ''' Leaves both fields empty, so a later RetrieveFromDB_2013 filters by Stato rather than by
    ''' plant.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the folder and plant GUID that RetrieveFromDB_2013 uses to locate the database and
    ''' filter rows.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, ByVal _GUID_appartenenza As String)
        folderTemp = _folderTemp
        GUIDCentraleTermica = _GUID_appartenenza
    End Sub

#Region "XML"
    ''' <summary>
    ''' Returning Nothing supplies no schema.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads only when the reader is positioned on Generatori_DB, and does nothing otherwise. Items
    ''' are appended without clearing the list first, and each item reads its own content between
    ''' the Generatore_DB tags consumed here.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "Generatori_DB" Then
            reader.ReadStartElement("Generatori_DB")
            Do While reader.Name = "Generatore_DB"
                reader.ReadStartElement("Generatore_DB")
                Dim gen As New clGeneratore_DB
                gen.ReadXml(reader)
                Me.Add(gen)
                gen = Nothing
                reader.ReadEndElement()
            Loop
            ' The closing tag is consumed only when the loop stopped on it, leaving the reader
            ' past the whole collection.
            If reader.Name = "Generatori_DB" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the wrapper and per-item elements in the layout ReadXml expects, and each item writes
    ''' its own content inside its Generatore_DB element.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Generatori_DB")
        For Each gen As clGeneratore_DB In Me
            writer.WriteStartElement("Generatore_DB")
            gen.WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub

#End Region

End Class

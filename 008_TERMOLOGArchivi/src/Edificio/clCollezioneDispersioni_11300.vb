' Holds a list of surface rows (clDispersione_11300) and, through shared helpers, reads, sums,
' rewrites and deletes rows of the Dispersioni and DispersioniNon tables in a SQL Server Compact
' project database. The instance loaders clear the list and refill it in query order. Each one
' opens its own connection from folderTemp when given none, so the two-argument constructor or
' SettaProgettoCorrente must have set that folder first. Most shared helpers open a connection
' from a path or from ClGlobal, run their commands, close it, and use On Error Resume Next, so a
' failing statement is skipped and whatever was gathered so far is returned. Many also read zones,
' units and structures from the project properties (prog, ClGlobal or a passed clProgetto) to
' decide which rows count.
Option Explicit On

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.WordProcessor
Imports System.Xml.Linq
Imports WW
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing
Imports clipper_library
Imports TERMOLOG.Computi
Imports Newtonsoft.Json.JsonConvert
Imports TERMOLOG.Archivi.Locale


Namespace Edificio
    ''' <summary>
    ''' The class is itself a List of clDispersione_11300, so instance methods query Me directly
    ''' with LINQ and loaders refill it in place with Clear and Add rather than returning a new
    ''' list; Serializable lets the whole list travel with its items.
    ''' </summary>
    <Serializable()>
    Public Class clCollezioneDispersioni_11300
        Inherits List(Of clDispersione_11300)

        ''' <summary>
        ''' Folder from which Programma.Nome_dbRelazioneCorrente derives the report database path
        ''' whenever an instance loader receives Nothing as connection. XmlIgnore keeps it out of
        ''' XML serialization, so after deserializing it stays empty until SettaProgettoCorrente or
        ''' the two-argument constructor sets it again.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Private folderTemp As String = ""
        ''' <summary>
        ''' Project set by the constructor or SettaProgettoCorrente; like folderTemp it is excluded
        ''' from XML serialization and is Nothing after deserializing until assigned again.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Private progettocorrente As clProgetto


        ''' <summary>
        ''' Both values are stored as given with no checks; a Nothing project and an empty folder
        ''' are accepted.
        ''' </summary>
        Sub New(_progettocorrente As clProgetto, _folderTemp As String)
            progettocorrente = _progettocorrente
            folderTemp = _folderTemp
        End Sub
        ''' <summary>
        ''' Chains to the main constructor with Nothing and an empty folder; a parameterless
        ''' constructor is also what XML serialization needs to rebuild the list.
        ''' </summary>
        Sub New()
            MyClass.New(Nothing, String.Empty)
        End Sub

        ''' <summary>
        ''' The project is assigned first, then its folderTemp is copied. Under On Error Resume
        ''' Next, passing Nothing makes the second read fail silently, so progettocorrente becomes
        ''' Nothing while folderTemp keeps its previous value.
        ''' </summary>
        Public Sub SettaProgettoCorrente(prog As clProgetto)
            On Error Resume Next

            progettocorrente = prog
            folderTemp = progettocorrente.folderTemp
        End Sub
        ''' <summary>
        ''' Linear scan in list order that returns the first element whose IDDispersione matches.
        ''' With duplicate ids the later ones are never returned, and Nothing comes back when there
        ''' is no match, so callers must test for Nothing.
        ''' </summary>
        Public Function Find(IdDispersione As Integer) As clDispersione_11300
            For Each d As clDispersione_11300 In Me
                If d.IDDispersione = IdDispersione Then
                    Return d
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Counts, for each id in GuidPontiAssociati, how many non-PONTE elements with a non-empty
        ''' GUIDStrutturaAssociata refer to it. Example: element A lists id 5 and element B lists 5
        ''' and 7, giving {5: 2.0, 7: 1.0}. An id repeated inside one element's list counts once per
        ''' repetition; PONTE elements and those with an empty association are ignored, and an empty
        ''' list yields an empty dictionary.
        ''' </summary>
        Public Function GetUsoPonti() As Dictionary(Of Integer, Double)
            On Error Resume Next

            Dim diz As New Dictionary(Of Integer, Double)
            For Each disp In Me.Where(Function(x) x.tipoStrutt <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso Not String.IsNullOrEmpty(x.GUIDStrutturaAssociata))
                For Each idp As Integer In disp.GuidPontiAssociati
                    If diz.ContainsKey(idp) Then
                        diz(idp) = diz(idp) + 1.0
                    Else
                        diz.Add(idp, 1.0R)
                    End If
                Next
            Next
            Return diz

        End Function
        ''' <summary>
        ''' Returns the distinct Verso strings of the loaded elements in order of first appearance;
        ''' Distinct compares strings exactly, so values differing only in case or trailing spaces
        ''' stay separate.
        ''' </summary>
        Public Function GetVersiDispersione() As List(Of String)
            On Error Resume Next

            Return (From d In Me Select d.Verso).Distinct.ToList
        End Function
        ''' <summary>
        ''' Walks the unheated zones of prog.IstanzaProprieta with the 1-based index gb_ZoneNon
        ''' uses, up to gb_numZoneNon, keeping only zones with TipoZNR 0. A zone is returned when
        ''' its Nome equals exactly some Verso of the loaded elements, so the list must be loaded
        ''' first; an empty list gives an empty result.
        ''' </summary>
        Public Function GetZNRconfinanti() As List(Of Integer)
            On Error Resume Next

            Dim elencoZNR As New List(Of Integer)
            Dim elencoVersiDispersione As List(Of String) = Me.GetVersiDispersione()
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZoneNon
                If prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR <> 0 Then Continue For
                If elencoVersiDispersione.Contains(prog.IstanzaProprieta.gb_ZoneNon(i).Nome) Then elencoZNR.Add(CInt(prog.IstanzaProprieta.gb_ZoneNon(i).id))
            Next

            Return elencoZNR
        End Function
        ''' <summary>
        ''' True when at least one loaded element has both this structure id and this type; it only
        ''' looks at what the last loader put in memory, not at the database.
        ''' </summary>
        Public Function StrutturaDisperde(IDStruttura As Integer, tipo As clProprietaProgetto.E_TIPO_STRUTTURA) As Boolean
            On Error Resume Next

            Return (Me.GetDispersioniStruttura(IDStruttura, tipo).Count > 0)
        End Function
        ''' <summary>
        ''' Filters the in-memory list on both IDStruttura and tipoStrutt, keeping list order; no
        ''' match gives an empty list, not Nothing.
        ''' </summary>
        Public Function GetDispersioniStruttura(IDStruttura As Integer, tipo As clProprietaProgetto.E_TIPO_STRUTTURA) As List(Of clDispersione_11300)
            On Error Resume Next

            Return (From d In Me Where d.IDStruttura = IDStruttura AndAlso d.tipoStrutt = tipo).ToList
        End Function
        ''' <summary>
        ''' Single-zone overload that forwards to the ParamArray version, swapping the arguments
        ''' into its order.
        ''' </summary>
        Public Sub RetrieveFromDB_DispersioniDiZonaNON(ID_ZNR As Integer, connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            RetrieveFromDB_DispersioniDiZonaNON(connection, ID_ZNR)
        End Sub
        ''' <summary>
        ''' Replaces the list content with rows of DispersioniNon. With no ids every row is read,
        ''' with one id an equality filter is used, with several an IN list: ids 3 and 8 give WHERE
        ''' IDZona IN (3,8). Rows come ordered by zone then Crono, and each becomes an element
        ''' through RecuperaDati_DispersioniDiZonaNON.
        ''' </summary>
        Public Sub RetrieveFromDB_DispersioniDiZonaNON(connection As SqlServerCe.SqlCeConnection, ParamArray ID_ZNR() As Integer)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            ' A connection opened here from folderTemp is marked so that it alone is closed at the
            ' end; a connection the caller passes in is left open for the caller.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            ' Work proceeds only on an open, non-broken connection; otherwise nothing happens and
            ' the list keeps its previous content, because Clear comes after this test.
            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = "SELECT * FROM DispersioniNon"
                ' The empty branch deliberately adds no WHERE clause, so an empty ParamArray reads
                ' the whole table.
                If ID_ZNR.Length = 0 Then
                ElseIf ID_ZNR.Length = 1 Then
                    qry &= String.Format(" WHERE IDZona = {0}", ID_ZNR(0))
                Else
                    qry &= String.Format(" WHERE IDZona IN ({0})", String.Join(",", ID_ZNR))
                End If
                qry &= " ORDER BY idzona,Crono"
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    ' Each row is handed to a new element to read its own columns while the reader
                    ' is positioned on it; the reader is closed explicitly before the Using block
                    ' disposes the command.
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiZonaNON(connection, rs)
                        Me.Add(d)
                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' Forwards a single heated-zone id to the ParamArray overload.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(IDZona As Integer, connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(connection, IDZona)
        End Sub
        ''' <summary>
        ''' Loads Dispersioni rows for the given heated zones, ordered by zone, room and Crono, each
        ''' read through RecuperaDati_DispersioniDiLocale.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(connection As SqlServerCe.SqlCeConnection, ParamArray IDZona() As Integer)
            On Error Resume Next
            ' An empty argument list, or exactly one id equal to 0, means every zone and is handed
            ' to RetrieveFromDB_TutteLeDispersioni, which orders by Crono alone. A 0 mixed with
            ' other ids, such as 0 and 4, is not special and becomes IN (0,4).
            If IDZona.Length = 0 OrElse (IDZona.Length = 1 AndAlso IDZona(0) = 0) Then
                RetrieveFromDB_TutteLeDispersioni(connection)
                Return
            End If
            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = "SELECT * FROM Dispersioni"
                ' Only non-zero single ids and lists of two or more reach here, so one id uses
                ' equality and more use an IN list.
                If IDZona.Length = 1 Then
                    qry &= String.Format(" WHERE IDZona = {0}", IDZona(0))
                Else
                    qry &= String.Format(" WHERE IDZona IN ({0})", String.Join(",", IDZona))
                End If
                qry &= " ORDER BY idzona,idlocale,Crono"
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiLocale(connection, rs)
                        Me.Add(d)
                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' Replaces the list with the graphic rows of Dispersioni, ordered by room then Crono
        ''' without the zone, so rows of different zones sharing a room id sort together.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioniGrafiche(connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If
            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then

                Me.Clear()

                ' Here a surface counts as graphic when its Crono is at least 10000. Other members
                ' use GUIDGrafica = '-1' instead.
                Dim qry As String = "SELECT * FROM Dispersioni WHERE Crono >= 10000"
                qry &= " ORDER BY idlocale,Crono"
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiLocale(connection, rs)
                        Me.Add(d)
                        ' Clearing the local variable does not affect the element already added to
                        ' the list.
                        d = Nothing
                    End While
                    rs.Close()
                End Using
                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' Counts the units of structure |idFinestra| in replaceable rows (nonsostituibile=0,
        ''' tipostru 2), so a negative and a positive id give the same count. A row counts only if
        ''' its IDZona is a heated zone of prog.IstanzaProprieta and, when calcolaSoloUNAUI is set,
        ''' that zone's GUIDUI_ZR equals GUID_UI_daCalcolare. NElementi is added, a NULL counting as
        ''' 1: rows with 3, NULL and 2 give 6. The connection is opened from nomedb and closed here.
        ''' </summary>
        Public Shared Function ContaFinestre(nomedb As String, idFinestra As Integer, calcolaSoloUNAUI As Boolean, GUID_UI_daCalcolare As String) As Integer
            On Error Resume Next

            Dim tot As Integer
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)

            Dim qry As String = "SELECT IDZona,NElementi FROM Dispersioni where nonsostituibile=0 AND (IDStruttura = " & System.Math.Abs(idFinestra) & " And tipostru = 2)"
            Using com1 As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                com1.CommandText = qry
                Dim rs1 As SqlServerCe.SqlCeDataReader = com1.ExecuteReader()
                While rs1.Read()
                    Dim trovato As Boolean = False
                    ' The zone lookup is a 1-based scan; a row whose zone is not found, or belongs
                    ' to another unit while filtering, leaves trovato False and adds nothing.
                    For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                        If prog.IstanzaProprieta.gb_Zone(i).id = rs1("IDZona") Then
                            If calcolaSoloUNAUI = False OrElse prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = GUID_UI_daCalcolare Then
                                trovato = True
                                Exit For
                            End If
                        End If
                    Next

                    If trovato Then
                        If rs1("NElementi") Is DBNull.Value Then
                            tot += 1
                        Else
                            tot += rs1("NElementi")
                        End If

                    End If
                End While
                rs1.Close()
            End Using

            connection.Close()

            Return tot
        End Function
        ''' <summary>
        ''' Returns the highest Crono in Dispersioni, 0 when the table is empty (MAX yields NULL),
        ''' and the starting value 1 when the connection is not open or the read fails.
        ''' DispersioniNon is not consulted.
        ''' </summary>
        Public Shared Function GetMaxCrono(pFolderTemp As String) As Integer
            On Error Resume Next

            Dim crono As Integer = 1
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp))
            If connection.State <> ConnectionState.Closed Then
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = "SELECT MAX(crono) AS MAXIMUM FROM Dispersioni"
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    If rs.Read() Then
                        If Not rs("MAXIMUM") Is DBNull.Value Then
                            crono = CType(rs("MAXIMUM"), Integer)
                        Else
                            crono = 0
                        End If
                    End If
                    rs.Close()
                End Using
            End If

            connection.Close()

            Return crono

        End Function

        ''' <summary>
        ''' Scans every Codice in Dispersioni and raises the args slot of its two-letter prefix,
        ''' matched after upper-casing, to the largest number seen: PT slot 0, SE 1, CO 2, PA 3, PV
        ''' 4, SO 5, PO 6, CA 7, the layout GetProgressivoMassimo reads. Slots are only raised,
        ''' never lowered, so the caller's values act as a floor, and args needs at least eight
        ''' elements. NULL codes and other prefixes are ignored.
        ''' </summary>
        Public Shared Sub caricaCodiciDispersioni(pFolderTemp As String, ByRef args() As Integer)
            On Error Resume Next

            Dim codice, prefisso As String

            Dim numero As Integer
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp))
            If connection.State <> ConnectionState.Closed Then
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = "SELECT Codice FROM Dispersioni"
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        If Not rs("Codice") Is DBNull.Value Then
                            codice = CStr(rs("Codice"))
                            ' Val reads leading digits and stops at the first other character:
                            ' 'PT12' gives 12 and 'PA7b' gives 7. A bridge code such as 'pta0003'
                            ' leaves 'a0003', which Val reads as 0, so those codes never raise the
                            ' PT slot.
                            numero = CInt(Val(codice.Substring(2)))
                            prefisso = codice.Substring(0, 2).ToUpper
                            Select Case prefisso
                                Case "PT"
                                    If numero > args(0) Then args(0) = numero
                                Case "SE"
                                    If numero > args(1) Then args(1) = numero
                                Case "CO"
                                    If numero > args(2) Then args(2) = numero
                                Case "PA"
                                    If numero > args(3) Then args(3) = numero
                                Case "PV"
                                    If numero > args(4) Then args(4) = numero
                                Case "SO"
                                    If numero > args(5) Then args(5) = numero
                                Case "PO"
                                    If numero > args(6) Then args(6) = numero
                                Case "CA"
                                    If numero > args(7) Then args(7) = numero
                            End Select
                        End If
                    End While
                    rs.Close()
                End Using
            End If

            connection.Close()

        End Sub

        ''' <summary>
        ''' Returns the largest progressive number stored for a code prefix, compared
        ''' case-insensitively; an unknown prefix or an empty table gives 0. Example: codes SE3 and
        ''' SE10 make 'se' return 10.
        ''' </summary>
        Public Shared Function GetProgressivoMassimo(pFolderTemp As String, prefisso As String) As Integer
            On Error Resume Next

            ' Dim args(8) creates nine zeroed slots, 0 to 8, of which caricaCodiciDispersioni
            ' fills 0 to 7, so every maximum starts from 0.
            Dim args(8) As Integer

            caricaCodiciDispersioni(pFolderTemp, args)

            Select Case prefisso.ToUpper()
                Case "PT"
                    Return args(0)
                Case "SE"
                    Return args(1)
                Case "CO"
                    Return args(2)
                Case "PA"
                    Return args(3)
                Case "PV"
                    Return args(4)
                Case "SO"
                    Return args(5)
                Case "PO"
                    Return args(6)
                Case "CA"
                    Return args(7)
                Case Else
                    Return 0
            End Select
        End Function
        ''' <summary>
        ''' Replaces the list with the rows of one room, filtered on both locale.IdZona and
        ''' locale.Id because room ids are always paired with their zone here, ordered by Crono.
        ''' </summary>
        Public Sub RetrieveFromDB_DispersioniDiLocale(locale As clLocale_11300, connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = "SELECT * FROM Dispersioni where IDZona=" & locale.IdZona & " AND idLocale =" & locale.Id
                qry &= " ORDER BY Crono"
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiLocale(connection, rs)
                        Me.Add(d)
                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' Replaces the list with every row of Dispersioni in global Crono order, without grouping
        ''' by zone or room.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioni(connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = "SELECT * FROM Dispersioni ORDER BY Crono"

                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiLocale(connection, rs)
                        Me.Add(d)
                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub

        ''' <summary>
        ''' Same whole-table load for DispersioniNon, whose rows are read through
        ''' RecuperaDati_DispersioniDiZonaNON instead.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioniNon(connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = "SELECT * FROM DispersioniNon ORDER BY Crono"

                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiZonaNON(connection, rs)
                        Me.Add(d)
                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub

        ''' <summary>
        ''' Replaces the list with the Dispersioni rows whose tipostru equals the enum's integer
        ''' value, ordered by Crono; DispersioniNon is not read.
        ''' </summary>
        Public Sub RetrieveFromDB_TutteLeDispersioniPerTipo(connection As SqlServerCe.SqlCeConnection, TIPO_STRUTTURA As clProprietaProgetto.E_TIPO_STRUTTURA)
            On Error Resume Next

            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then


                Me.Clear()

                Dim qry As String = String.Format("SELECT * FROM Dispersioni WHERE (tipostru={0}) ORDER BY Crono", CInt(TIPO_STRUTTURA))
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        Dim d As New clDispersione_11300
                        d.RecuperaDati_DispersioniDiLocale(connection, rs)
                        Me.Add(d)

                    End While
                    rs.Close()
                End Using

                If closeAlaFine_connection Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' Writes each element in list order through its own WriteOnDB on one shared writable
        ''' connection, passing zoneNon on. A connection opened here with getConnectionWrite is
        ''' closed afterwards; a supplied one stays open. This method runs no DELETE itself, so any
        ''' replacement of existing rows happens per element.
        ''' </summary>
        Public Sub WriteOnDB(nomeDB As String, Optional zoneNon As Boolean = True, Optional connection As SqlServerCe.SqlCeConnection = Nothing)
            On Error Resume Next

            Dim doClose As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                doClose = True
            End If
            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
                For i As Integer = 0 To Count - 1
                    Me(i).WriteOnDB(connection, zoneNon)
                Next
                If doClose Then connection.Close()
            End If
        End Sub
        ''' <summary>
        ''' For each zone-id key, stores the dictionary's string in GUIDUIEI of every row of that
        ''' zone, doubling single quotes so the value fits in the SQL literal. One command object is
        ''' reused for all updates; the connection must already be open and is left open. An empty
        ''' dictionary does nothing.
        ''' </summary>
        Public Shared Sub SistemaGUIDUIEI(connection As SqlServerCe.SqlCeConnection, dizionarioUI As Dictionary(Of Integer, String))
            On Error Resume Next

            Dim qry As String
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                For Each kvp As KeyValuePair(Of Integer, String) In dizionarioUI
                    qry = String.Format("UPDATE Dispersioni SET GUIDUIEI='{0}' WHERE idZona={1}", Replace(kvp.Value, "'", "''"), kvp.Key.ToString())
                    comm.CommandText = qry
                    comm.ExecuteNonQuery()
                Next

            End Using

        End Sub
        ''' <summary>
        ''' Refreshes the k column of both tables from the current structure lists. A row with
        ''' tipostru 1 takes U of the first Opaca whose Nome equals the row's nome, tipostru 2 the
        ''' first Finestra with that name; other types and rows with NULL nome or tipostru are
        ''' untouched, and names compare exactly. UPDATE texts are only collected while readers are
        ''' open and run at the end, when no reader is open on the reused command.
        ''' </summary>
        Public Shared Sub SistemaTrasmittanzeDispersioni(connection As SqlServerCe.SqlCeConnection, listaOpache As List(Of Elementi.Opaca), listaFinestre As List(Of Elementi.Finestra))
            On Error Resume Next

            Dim listaQRY As New List(Of String)

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT * FROM Dispersioni"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs.Read()
                    If rs("nome") Is DBNull.Value Or rs("tipostru") Is DBNull.Value Then Continue While
                    Dim nome As String = CStr(rs("nome"))

                    Select Case CInt(rs("tipostru"))
                        Case 1
                            For Each op As Elementi.Opaca In listaOpache
                                If op.Nome = nome Then
                                    ' Str always writes a period as decimal separator whatever the
                                    ' culture, which the SQL text needs, and Trim removes the
                                    ' leading space Str puts before positive numbers: U 0.35
                                    ' becomes k=0.35.
                                    listaQRY.Add(String.Format("UPDATE Dispersioni SET k={0} WHERE id={1}", Str(op.U).Trim(), rs("id").ToString))
                                    Exit For
                                End If
                            Next
                        Case 2
                            For Each f As Elementi.Finestra In listaFinestre
                                If f.Nome = nome Then
                                    listaQRY.Add(String.Format("UPDATE Dispersioni SET k={0} WHERE id={1}", Str(f.U).Trim(), rs("id").ToString))
                                    Exit For
                                End If
                            Next

                    End Select

                End While

                rs.Close()
                comm.CommandText = "SELECT * FROM DispersioniNon"
                rs = comm.ExecuteReader()
                While rs.Read()
                    If rs("nome") Is DBNull.Value Or rs("tipostru") Is DBNull.Value Then Continue While
                    Dim nome As String = CStr(rs("nome"))

                    Select Case CInt(rs("tipostru"))
                        Case 1
                            For Each op As Elementi.Opaca In listaOpache
                                If op.Nome = nome Then
                                    listaQRY.Add(String.Format("UPDATE DispersioniNon SET k={0} WHERE id={1}", Str(op.U).Trim(), rs("id").ToString))
                                    Exit For
                                End If
                            Next
                        Case 2
                            For Each f As Elementi.Finestra In listaFinestre
                                If f.Nome = nome Then
                                    listaQRY.Add(String.Format("UPDATE DispersioniNon SET k={0} WHERE id={1}", Str(f.U).Trim(), rs("id").ToString))
                                    Exit For
                                End If
                            Next

                    End Select

                End While

                rs.Close()

                If listaQRY.Count > 0 Then
                    For Each qry As String In listaQRY
                        comm.CommandText = qry
                        comm.ExecuteNonQuery()
                    Next

                End If

            End Using

        End Sub

        ''' <summary>
        ''' Deletes non-graphic Dispersioni rows whose zone id is not a key of dizioZone or whose
        ''' room id is not a key of dizioLocali; the dictionaries' values are not used. Ids are
        ''' gathered first and deleted one by one after the reader is closed. Rows with NULL
        ''' GUIDGRAFICA fail the &lt;&gt; test in SQL and are never examined.
        ''' </summary>
        Public Shared Sub Depura(connection As SqlServerCe.SqlCeConnection, dizioZone As Dictionary(Of Integer, Integer), dizioLocali As Dictionary(Of Integer, Integer))
            On Error Resume Next

            Dim listaIDDaCancellare As New List(Of Integer)()

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT * From Dispersioni WHERE GUIDGRAFICA<>'-1'"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim IdZona As Integer
                Dim IDLocale As Integer
                While rs.Read()
                    ' Resetting to 0 before each conversion means that if reading the column fails
                    ' under On Error Resume Next, the check sees 0 rather than the previous row's
                    ' value.
                    IdZona = 0
                    IdZona = CInt(rs("idzona"))
                    IDLocale = 0
                    IDLocale = CInt(rs("idLocale"))
                    ' Or evaluates both sides, which does no harm here because ContainsKey has no
                    ' side effects.
                    If Not dizioZone.ContainsKey(IdZona) Or Not dizioLocali.ContainsKey(IDLocale) Then listaIDDaCancellare.Add(CInt(rs("id")))
                End While
                rs.Close()
                Dim ct As Integer = listaIDDaCancellare.Count - 1
                For i As Integer = 0 To ct
                    comm.CommandText = String.Format("DELETE FROM Dispersioni WHERE id={0}", listaIDDaCancellare(i).ToString())
                    comm.ExecuteNonQuery()

                Next

            End Using

        End Sub
        ''' <summary>
        ''' Renames the O, SO and NO directions to W, SW and NW with gamma 90, 45 and 135 in both
        ''' tables. The renaming runs only when Dispersioni holds at least one O, NO or SO row;
        ''' DispersioniNon is updated in that case but never checked on its own. Then, in every
        ''' case, NULL GUIDDispersione values become empty strings in both tables. The caller owns
        ''' the open connection.
        ''' </summary>
        Public Shared Sub SistemaOvestWest(connection As SqlServerCe.SqlCeConnection)
            On Error Resume Next

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT * FROM Dispersioni WHERE Direzione='O' OR Direzione='NO' OR Direzione='SO'"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim query As String
                If rs.Read() Then
                    ' The reader is closed before the same command is reused for the updates.
                    rs.Close()
                    query = "UPDATE Dispersioni SET Direzione="
                    comm.CommandText = query & "'W',gamma=90 WHERE Direzione='O'"
                    comm.ExecuteNonQuery()
                    comm.CommandText = query & "'SW',gamma=45 WHERE Direzione='SO'"
                    comm.ExecuteNonQuery()
                    comm.CommandText = query & "'NW',gamma=135 WHERE Direzione='NO'"
                    comm.ExecuteNonQuery()

                    query = "UPDATE DispersioniNon SET Direzione="
                    comm.CommandText = query & "'W',gamma=90 WHERE Direzione='O'"
                    comm.ExecuteNonQuery()
                    comm.CommandText = query & "'SW',gamma=45 WHERE Direzione='SO'"
                    comm.ExecuteNonQuery()
                    comm.CommandText = query & "'NW',gamma=135 WHERE Direzione='NO'"
                    comm.ExecuteNonQuery()

                Else
                    rs.Close()

                End If

                comm.CommandText = "UPDATE Dispersioni SET GUIDDispersione='' WHERE GUIDDispersione IS NULL"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE DispersioniNon SET GUIDDispersione='' WHERE GUIDDispersione IS NULL"
                comm.ExecuteNonQuery()

            End Using

        End Sub
        ''' <summary>
        ''' Sets k of rows with tipostru 7 from two dictionaries keyed by idstruttura, and does
        ''' nothing unless both are non-empty. Only values above 0 are written. All updates are
        ''' collected first and run at the end, then the writable connection opened here is closed.
        ''' </summary>
        Public Shared Sub SistemaDispersioniSuTerreno13370(nomeDB_RELAZIONE As String, dictionary_Ube As Dictionary(Of Integer, Double), dictionary_Ubi As Dictionary(Of Integer, Double))
            On Error Resume Next

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB_RELAZIONE)
            Dim listaQry As New List(Of String)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()

                If dictionary_Ube.Count > 0 And dictionary_Ubi.Count > 0 Then
                    comm.CommandText = "SELECT id,idlocale,tipostru,k,idstruttura FROM Dispersioni WHERE tipostru=7 ORDER BY idLocale"
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    Dim rs1 As SqlServerCe.SqlCeDataReader
                    Dim vk As Double
                    If Not rs.IsClosed Then
                        While rs.Read()
                            ' For a Dispersioni row the choice depends on whether its room also
                            ' has a row with verso 'Esterno': with Ube(3)=0.35 and Ubi(3)=0.5,
                            ' structure 3 in a room with such a row gets 0.35, otherwise 0.5.
                            comm.CommandText = "SELECT * FROM Dispersioni WHERE verso='Esterno' AND idlocale=" & rs("idlocale")
                            rs1 = comm.ExecuteReader()
                            ' No 'Esterno' row in the same room selects the dictionary_Ubi value;
                            ' one or more select dictionary_Ube.
                            If Not rs1.Read Then
                                vk = dictionary_Ubi(CInt(rs("idstruttura")))
                                If vk > 0 Then
                                    listaQry.Add(String.Format("UPDATE Dispersioni Set k={0} WHERE id={1}", Str(vk), rs("id").ToString))
                                End If
                            Else
                                vk = dictionary_Ube(CInt(rs("idstruttura")))
                                If vk > 0 Then
                                    listaQry.Add(String.Format("UPDATE Dispersioni Set k={0} WHERE id={1}", Str(vk), rs("id").ToString))
                                End If
                            End If
                            rs1.Close()
                        End While
                        rs.Close()
                    End If
                End If


                If dictionary_Ube.Count > 0 And dictionary_Ubi.Count > 0 Then
                    comm.CommandText = "SELECT id,idzona,tipostru,k,idstruttura FROM DispersioniNon WHERE tipostru=7 ORDER BY idZona"
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    Dim rs1 As SqlServerCe.SqlCeDataReader
                    Dim vk As Double

                    If Not rs.IsClosed Then
                        While rs.Read()
                            ' For DispersioniNon rows the existence test still queries
                            ' Dispersioni, matching on the row's idZona instead of a room.
                            comm.CommandText = "SELECT * FROM Dispersioni WHERE verso='Esterno' AND idZona=" & rs("idZona")
                            rs1 = comm.ExecuteReader()
                            If Not rs1.Read Then
                                vk = dictionary_Ubi(CInt(rs("idstruttura")))
                                If vk > 0 Then
                                    listaQry.Add(String.Format("UPDATE DispersioniNon Set k={0} WHERE id={1}", Str(vk), rs("id").ToString))
                                End If
                            Else
                                vk = dictionary_Ube(CInt(rs("idstruttura")))
                                If vk > 0 Then
                                    listaQry.Add(String.Format("UPDATE DispersioniNon Set k={0} WHERE id={1}", Str(vk), rs("id").ToString))
                                End If
                            End If
                            rs1.Close()
                        End While
                    End If

                    rs.Close()
                End If

                If listaQry.Count > 0 Then
                    For Each qry As String In listaQry
                        comm.CommandText = qry
                        comm.ExecuteNonQuery()
                    Next

                End If
            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Counts Dispersioni rows. Both flags on, or both off, count everything; grafiche alone
        ''' counts GUIDGrafica '-1'; tabellari alone counts the rest. Rows with NULL guidgrafica
        ''' match neither filter, so they appear only in the unfiltered count. DispersioniNon is not
        ''' counted.
        ''' </summary>
        Public Shared Function NumDispTot(folder As String, Optional grafiche As Boolean = True, Optional tabellari As Boolean = True) As Integer
            On Error Resume Next

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folder))
            Dim qry As String = "SELECT COUNT(*) AS Conta FROM Dispersioni {0}"

            If (grafiche And tabellari) Or (Not grafiche And Not tabellari) Then
                qry = String.Format(qry, "")
            Else
                If grafiche And Not tabellari Then
                    qry = String.Format(qry, "WHERE guidgrafica='-1'")
                ElseIf Not grafiche And tabellari Then
                    qry = String.Format(qry, "WHERE guidgrafica<>'-1'")
                End If
            End If

            Dim tot As Integer
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                tot = CInt(comm.ExecuteScalar())
            End Using
            connection.Close()
            Return tot
        End Function
        ''' <summary>
        ''' Sums the area of dispersing surfaces into a clSuperficie for one room, one heated zone
        ''' or one unit, chosen by cosa, with GUID_EI holding the room id, zone id or unit GUID. SQL
        ''' drops PONTE rows, tipo 3 and rows facing 'Locale interno alla zona'; code then rechecks
        ''' each row, filters it by what it faces and adds its area to the surface class given by
        ''' its structure. The connection is closed only if opened here; an unusable connection
        ''' returns Nothing.
        ''' </summary>
        Public Shared Function CalcolaSuperficieLordaDisperdente(cosa As clDati.E_CalcolaSLordaDisperdente, GUID_EI As String, folder As String, progettoCorrente As clProgetto, Optional connection As SqlServerCe.SqlCeConnection = Nothing) As clSuperficie
            On Error Resume Next

            Dim doClose As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folder))
                doClose = True
            End If
            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
                Dim sup As New clSuperficie

                ' Lower-cased names of the exterior and ground directions, compared with the
                ' trimmed, lower-cased verso of each row.
                Dim strVersoESTERNO As String = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower
                Dim strVersoTerreno As String = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower

                Dim qry As String
                Dim verso_Minuscolo As String

                Select Case cosa
                    Case clDati.E_CalcolaSLordaDisperdente.SingoloLOCALE
                        ' For a room or zone, GUID_EI is pasted into the SQL as a number, so it
                        ' must hold the integer id.
                        qry = "WHERE (tipostru<>" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND tipo<>3 AND verso <> 'Locale interno alla zona' AND Idlocale=" & GUID_EI & ") ORDER BY idZona"
                    Case clDati.E_CalcolaSLordaDisperdente.SingolaZR
                        qry = "WHERE (tipostru<>" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND tipo<>3 AND verso <> 'Locale interno alla zona' AND IDZona=" & GUID_EI & ") ORDER BY idlocale"
                    Case Else
                        Dim idZonaMax As Integer
                        Dim idZonaMin As Integer
                        '0 I SEGUENTI CONTROLLI SI RENDONO NECESSARI CON LA VECCHIA MODALITA' DI SELEZIONE 
                        If progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax Is Nothing Then progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax = New Dictionary(Of String, Integer)
                        ' Missing dictionaries are created empty on the project itself, so a unit
                        ' absent from them leaves idZonaMin and idZonaMax at 0.
                        If progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin Is Nothing Then progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin = New Dictionary(Of String, Integer)

                        If progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin.ContainsKey(GUID_EI) Then idZonaMin = progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMin(GUID_EI)
                        If progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax.ContainsKey(GUID_EI) Then idZonaMax = progettoCorrente.IstanzaProprieta.DizionarioUIIdZonaMax(GUID_EI)

                        '1 CORREGGIAMO IL PROBLEMA DELLE ZONE NON AGGIUNTE ECCETERA....
                        If idZonaMax = 0 Or idZonaMin = 0 Then
                            ' If either bound is 0 no zone filter is applied and the per-row unit
                            ' check below does all the selecting. Equal bounds read one zone;
                            ' otherwise the inclusive range from idZonaMin to idZonaMax is read.
                            qry = "WHERE (tipostru<>" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND tipo<>3 AND verso <> 'Locale interno alla zona') ORDER BY idZona"
                        Else
                            If idZonaMax = idZonaMin Then
                                qry = "WHERE (tipostru<>" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND tipo<>3 AND verso <> 'Locale interno alla zona') AND idzona=" & idZonaMax.ToString
                            Else
                                qry = "WHERE (tipostru<>" & clProprietaProgetto.E_TIPO_STRUTTURA.PONTE & " AND tipo<>3 AND verso <> 'Locale interno alla zona') AND idzona>=" & idZonaMin.ToString & " AND idzona<=" & idZonaMax.ToString & " ORDER BY idZona"
                            End If
                        End If
                End Select

                ' Only the columns used below are fetched: structure id and type, zone, room,
                ' verso and area.
                qry = "SELECT idstruttura,idzona,idlocale,verso,area,tipostru FROM dispersioni " & qry
                Using cmd As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    cmd.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                    While rs.Read
                        Dim trovato As Boolean = False
                        Select Case cosa
                            Case clDati.E_CalcolaSLordaDisperdente.SingoloLOCALE
                                ' For a room or zone the SQL has already filtered on the id; for a
                                ' unit the row's zone must map to GUID_EI in DizionarioZoneUI. Any
                                ' cosa other than these three leaves trovato False, so nothing is
                                ' summed.
                                trovato = (rs("IDLocale") = CInt(GUID_EI))
                            Case clDati.E_CalcolaSLordaDisperdente.SingolaZR
                                trovato = (rs("IDZona") = CInt(GUID_EI))
                            Case clDati.E_CalcolaSLordaDisperdente.SingolaUI
                                If progettoCorrente.IstanzaProprieta.DizionarioZoneUI.ContainsKey(CInt(rs("IDZona"))) Then
                                    If progettoCorrente.IstanzaProprieta.DizionarioZoneUI(CInt(rs("IDZona"))) = GUID_EI Then
                                        trovato = True
                                    End If
                                End If
                        End Select
                        If trovato Then
                            verso_Minuscolo = Trim((rs("verso").ToString.ToLower))
                            Select Case verso_Minuscolo
                                ' Exterior and ground surfaces are always kept.
                                Case strVersoESTERNO, strVersoTerreno

                                Case Else
                                    ' Any other verso must be the name of an unheated zone,
                                    ' compared trimmed and case-insensitively; a zone with TipoZNR
                                    ' 2 drops the row, and a name matching no zone drops it as
                                    ' well.
                                    Dim trovataZNR As Boolean = False
                                    For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                                        If Trim(progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).Nome.ToLower) = verso_Minuscolo Then
                                            trovataZNR = True
                                            Dim t As Integer = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i).TipoZNR
                                            Select Case t
                                                Case 2
                                                    trovato = False
                                            End Select
                                            Exit For
                                        End If
                                    Next

                                    If trovataZNR = False Then trovato = False

                            End Select
                        End If
                        If trovato Then
                            ' Kept rows that face neither exterior nor ground face an unheated
                            ' zone and go to the ZNR classes.
                            Dim nonSostituibile As Boolean = (verso_Minuscolo <> strVersoESTERNO AndAlso verso_Minuscolo <> strVersoTerreno)
                            Dim tipoSuperficieDaIncrementare As clSuperficie.TIPO_SUP
                            ' The structure is looked up by the row's tipostru and idstruttura;
                            ' when none is found the row's area is not added.
                            Dim strutturaTrovata As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(rs("tipostru"), clProprietaProgetto.E_TIPO_STRUTTURA), rs("idstruttura"))
                            If Not strutturaTrovata Is Nothing Then
                                ' Example: a window of area 2.4 facing Esterno adds 2.4 to
                                ' Parete_Esterno, while facing a kept unheated zone it adds to
                                ' Coperture_ZNR, the same class that ZNR walls, doors and shutter
                                ' boxes use. Ground structures always go to Pavimento_Esterno.
                                Select Case strutturaTrovata.Tipo
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                                        tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Pavimento_Esterno
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                        Select Case strutturaTrovata.TipoOpaca
                                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE,
                                                clProprietaProgetto.E_TIPO_OPACA.E_PORTE,
                                                clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Parete_Esterno
                                                End If
                                            Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Pavimento_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Pavimento_Esterno
                                                End If

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA,
                                                 clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_Esterno
                                                End If

                                        End Select

                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                        Select Case strutturaTrovata.TipoPrecalcolata
                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE,
                                                clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE,
                                                clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Parete_Esterno
                                                End If

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Pavimento_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Pavimento_Esterno
                                                End If

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA,
                                                 clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                                If nonSostituibile Then
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                                Else
                                                    tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_Esterno
                                                End If
                                        End Select
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                                        If nonSostituibile Then
                                            tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                        Else
                                            tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Parete_Esterno
                                        End If
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                        If nonSostituibile Then
                                            tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Coperture_ZNR
                                        Else
                                            tipoSuperficieDaIncrementare = clSuperficie.TIPO_SUP.Parete_Esterno
                                        End If
                                    Case 3

                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE

                                    Case 6

                                End Select

                                strutturaTrovata = Nothing
                                ' Each kept row adds its area column, not the net area, to the
                                ' class chosen above.
                                sup.Superfici(tipoSuperficieDaIncrementare) += rs("area")
                            End If

                        End If

                    End While

                End Using
                If doClose Then
                    connection.Close()
                End If

                ' Returned even when no row matched, so an empty clSuperficie means nothing
                ' qualified while Nothing means the connection was unusable.
                Return sup
            Else
                Return Nothing
            End If

        End Function
        ''' <summary>
        ''' Computes average U values of walls and doors, roofs, floors, windows and all opaque
        ''' surfaces, each both area-weighted and as a plain mean, and logs every row used plus the
        ''' final figures to a text file. All ByRef outputs are reset to 0 first, and a group with
        ''' no area or no rows keeps 0.
        ''' </summary>
        Public Shared Sub TrasmittanzeMedie(nomeInsieme As String, cosa As ClGlobal.E_COSA_Umedie, Edificio As Edificio, GUID As String, folderTemp As String,
                                            progettoCorrente As clProgetto,
                                            ByRef UMediaPortePareti_Pesata As Double, ByRef UMediaCoperture_Pesata As Double, ByRef UMediaPavimenti_Pesata As Double, ByRef UMediaSerramenti_Pesata As Double, ByRef UMediaTutteLeOpache_Pesata As Double,
                                            ByRef UMediaPortePareti_NONPesata As Double, ByRef UMediaCoperture_NONPesata As Double, ByRef UMediaPavimenti_NONPesata As Double, ByRef UMediaSerramenti_NONPesata As Double, ByRef UMediaTutteLeOpache_NONPesata As Double, Optional ponti As Boolean = False)
            On Error Resume Next
            Dim nomefile As String = Programma.Folder_Temp_Risultati(folderTemp) & "\TrasmittazioneMedie_" & nomeInsieme
            ' The file TrasmittazioneMedie_<nomeInsieme>.txt in the results folder is opened with
            ' append False, so any earlier file of that name is replaced.
            Dim sw As New IO.StreamWriter(nomefile & ".txt", False)
            UMediaPortePareti_Pesata = 0 : UMediaCoperture_Pesata = 0 : UMediaPavimenti_Pesata = 0 : UMediaTutteLeOpache_Pesata = 0 : UMediaSerramenti_Pesata = 0
            UMediaPortePareti_NONPesata = 0 : UMediaCoperture_NONPesata = 0 : UMediaPavimenti_NONPesata = 0 : UMediaTutteLeOpache_NONPesata = 0 : UMediaSerramenti_NONPesata = 0
            Dim nPortePareti As Short = 0
            Dim nCoperture As Short = 0
            Dim nPavimenti As Short = 0
            Dim nOpache As Short = 0
            Dim nSerramenti As Short = 0

            Dim areaPortePareti As Double = 0
            Dim areaCopertura As Double = 0
            Dim areaPavimenti As Double = 0
            Dim areaSerramenti As Double = 0
            Dim areaTutteLeOpache As Double = 0
            Dim areaDispersione As Double
            Dim utilizzoLaMediaPesata As Double
            Dim utilizzoLaMediaNONPesata As Double
            Dim tipostru As Integer
            Dim idstruttura As Integer


            Dim idstrutturaAssociata As String = ""
            Dim Nome As String = ""

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
            Dim qry As String = ""
            ' When cosa is 0 only the zone whose id is GUID is read; any other value reads the
            ' whole table and leaves the selection to the per-row test below.
            Select Case cosa
                Case 0
                    qry = "SELECT * FROM Dispersioni WHERE IDZona = " & CInt(GUID) & " ORDER BY Crono"
                Case Else
                    qry = "SELECT * FROM Dispersioni ORDER BY Crono"
            End Select

            Dim dispersione As String = ""
            Dim dispST() As String
            Dim GUIDPontiAssociati As Dictionary(Of Integer, Double) = Nothing
            Dim contaIdPontiAssociati As Double = 0.0R
            ' Maps each GUIDStrutturaAssociata of tipostru 4 rows to the list of (k, area) pairs
            ' of those rows, read once before the main loop and stored as Single.
            Dim sumAreaNetta As Dictionary(Of String, List(Of Tuple(Of Single, Single))) = New Dictionary(Of String, List(Of Tuple(Of Single, Single)))
            Using Com As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                Com.CommandText = "SELECT GUIDStrutturaAssociata,k,area FROM Dispersioni WHERE TipoStru=4"
                Dim Rist As SqlServerCe.SqlCeDataReader = Com.ExecuteReader()
                While Rist.Read
                    If Not sumAreaNetta.ContainsKey(CType(Rist("GUIDStrutturaAssociata"), String)) Then
                        sumAreaNetta.Add(CType(Rist("GUIDStrutturaAssociata"), String), New List(Of Tuple(Of Single, Single)))
                    End If
                    sumAreaNetta(CType(Rist("GUIDStrutturaAssociata"), String)).Add(New Tuple(Of Single, Single)(CType(Rist("k"), Single), CType(Rist("area"), Single)))
                End While
                Rist.Close()
            End Using

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                If rs.IsClosed = False Then
                    While rs.Read()

                        Dim trovato As Boolean = False
                        ' ZR and INTERO_EDIFICIO keep every row the query returned; UI keeps a row
                        ' only if its zone, found by 1-based scan, has GUIDUI_ZR equal to GUID.
                        Select Case cosa
                            Case ClGlobal.E_COSA_Umedie.ZR
                                trovato = True
                            Case ClGlobal.E_COSA_Umedie.UI
                                For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                                    If progettoCorrente.IstanzaProprieta.gb_Zone(i).id = rs("IDZona") Then
                                        If GUID = progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR Then
                                            trovato = True
                                            Exit For
                                        End If
                                    End If
                                Next
                            Case ClGlobal.E_COSA_Umedie.INTERO_EDIFICIO
                                trovato = True
                        End Select
                        If trovato = True Then
                            ' Both averages start from the row's k, and only the weighted one may
                            ' be raised below; the area used throughout is AreaNetta.
                            areaDispersione = CDbl(rs("AreaNetta"))
                            utilizzoLaMediaPesata = CDbl(rs("k"))
                            utilizzoLaMediaNONPesata = CDbl(rs("k"))
                            tipostru = CInt(rs("tipostru"))
                            idstruttura = CInt(rs("idstruttura"))
                            If Not rs("GUIDStrutturaAssociata") Is DBNull.Value Then
                                idstrutturaAssociata = CStr(rs("GUIDStrutturaAssociata"))
                            Else
                                idstrutturaAssociata = ""
                            End If
                            Nome = CStr(rs("Nome"))
                            'verifichiamo se la struttura usata ha un decreto presente nella dispersione che intendiamo valorizzare
                            'questo perchè una struttura potrebbe avere un decreto ma non riportarlo in una dispersione.
                            'in tal caso la trasmittanza non verrebbe considerata
                            trovato = False
                            ' Every value of Decreto falls into Case Else, so this always sets
                            ' trovato to True.
                            Select Case progettoCorrente.Decreto
                                Case Else
                                    trovato = True
                            End Select
                            If trovato = True Then
                                ' Rows with tipostru 2 skip the opaque classification and are
                                ' counted as windows in the Else branch.
                                If tipostru <> 2 Then
                                    If trovato = True Then
                                        If progettoCorrente.boolAnalitico_PontiTermici = False Then
                                            ' Without analytic bridges the weighted U is raised by
                                            ' the row's percentage: k 0.30 with
                                            ' MaggPonteTermico11300 10 gives 0.33, while the
                                            ' plain-mean U stays 0.30.
                                            Dim MaggPonte As Double = CDbl(rs("MaggPonteTermico11300"))
                                            utilizzoLaMediaPesata = utilizzoLaMediaPesata * (1.0 + MaggPonte / 100.0)
                                        Else
                                            'Calcola la media pesata di k se ci sono tanti appoggiati che disperdono su ponti
                                            Dim mediaUkDatePorte As Double = 0.0R
                                            ' In the analytic case GUIDStrutturaAssociata is split
                                            ' on '|'; each part found in sumAreaNetta contributes
                                            ' the first pair's k times area, divided by a
                                            ' per-bridge count read by the integer in the third
                                            ' '_' token (at least 1) and by this row's AreaNetta.
                                            ' The U values used below are not changed in this
                                            ' branch.
                                            Dim areaNettaTOT As Double = 0.0R
                                            If idstrutturaAssociata <> "" Then
                                                mediaUkDatePorte = 0.0R
                                                dispersione = CStr(rs("GUIDStrutturaAssociata"))
                                                dispST = dispersione.Split("|"c)
                                                For k As Integer = 0 To dispST.Length - 1
                                                    If sumAreaNetta.ContainsKey(dispST(k)) Then
                                                        Dim k1 As Double = sumAreaNetta(dispST(k))(0).Item1
                                                        Dim areanetta1 As Double = sumAreaNetta(dispST(k))(0).Item2
                                                        Dim guid_strutturaAssociata1 As String = dispST(k)
                                                        guid_strutturaAssociata1 = guid_strutturaAssociata1.Split("_"c)(2)
                                                        Dim idstrutturaAssociata1 As String = (CInt(guid_strutturaAssociata1)).ToString
                                                        If Not GUIDPontiAssociati.ContainsKey(CInt(idstrutturaAssociata1)) Then
                                                            GUIDPontiAssociati.Add(CInt(idstrutturaAssociata1), 0.0)
                                                        End If
                                                        contaIdPontiAssociati = GUIDPontiAssociati(CInt(idstrutturaAssociata1))
                                                        If contaIdPontiAssociati = 0 Then contaIdPontiAssociati = 1.0R
                                                        mediaUkDatePorte = mediaUkDatePorte + ((k1 * areanetta1) / contaIdPontiAssociati) / rs("areaNetta")
                                                    End If
                                                Next
                                            End If

                                        End If

                                        ' tipostru 10 goes to walls and doors, 1 and 5 are split
                                        ' by the structure's opaque or precalculated kind, 7 goes
                                        ' to floors; 10, 1 and 5 also feed the all-opaque totals,
                                        ' 7 does not, and 4 adds nothing.
                                        Select Case tipostru
                                            Case 10
                                                sw.WriteLine("-Apertura opaca- : " & Nome)
                                                sw.WriteLine("U per media pesata: " & CStr(utilizzoLaMediaPesata))
                                                sw.WriteLine("U per media non pesata: " & CStr(utilizzoLaMediaNONPesata))
                                                sw.WriteLine("Area: " & CStr(areaDispersione))
                                                sw.WriteLine("")
                                                UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                nPortePareti = CShort(nPortePareti + 1)
                                                UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                areaPortePareti = areaPortePareti + areaDispersione

                                                UMediaTutteLeOpache_NONPesata = UMediaTutteLeOpache_NONPesata + utilizzoLaMediaNONPesata
                                                nOpache = CShort(nOpache + 1)
                                                UMediaTutteLeOpache_Pesata = UMediaTutteLeOpache_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                areaTutteLeOpache = areaTutteLeOpache + areaDispersione

                                            Case 1
                                                ' Ceilings (E_SOFFITTO) are added to the floor
                                                ' group, not to roofs. The all-opaque totals after
                                                ' this Select are fed even when the structure is not
                                                ' found, in which case only the not-found line is
                                                ' logged for the kind.
                                                Dim strutturaOpaca As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(tipostru, clProprietaProgetto.E_TIPO_STRUTTURA), idstruttura)
                                                If strutturaOpaca IsNot Nothing Then
                                                    Select Case strutturaOpaca.TipoOpaca
                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                                            sw.WriteLine("-Copertura opaca-: " & Nome)

                                                            UMediaCoperture_NONPesata = UMediaCoperture_NONPesata + utilizzoLaMediaNONPesata
                                                            nCoperture = CShort(nCoperture + 1)
                                                            UMediaCoperture_Pesata = UMediaCoperture_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaCopertura = areaCopertura + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                                            sw.WriteLine("-Parete opaca-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                                            sw.WriteLine("-Pavimento opaca-: " & Nome)

                                                            UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPavimenti = CShort(nPavimenti + 1)
                                                            UMediaPavimenti_Pesata = UMediaPavimenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPavimenti = areaPavimenti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                                            sw.WriteLine("-Soffitto opaca-: " & Nome)

                                                            UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPavimenti = CShort(nPavimenti + 1)
                                                            UMediaPavimenti_Pesata = UMediaPavimenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPavimenti = areaPavimenti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                                            sw.WriteLine("-Porta opaca-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                                            sw.WriteLine("-Cassonetto opaca-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione

                                                    End Select
                                                    strutturaOpaca = Nothing
                                                Else
                                                    sw.WriteLine("-Opaca non trovata-: " & Nome)
                                                End If
                                                sw.WriteLine("U per media pesata: " & CStr(utilizzoLaMediaPesata))
                                                sw.WriteLine("U per media non pesata: " & CStr(utilizzoLaMediaNONPesata))
                                                sw.WriteLine("Area: " & CStr(areaDispersione))
                                                sw.WriteLine("")

                                                UMediaTutteLeOpache_NONPesata = UMediaTutteLeOpache_NONPesata + utilizzoLaMediaNONPesata
                                                nOpache = CShort(nOpache + 1)
                                                UMediaTutteLeOpache_Pesata = UMediaTutteLeOpache_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                areaTutteLeOpache = areaTutteLeOpache + areaDispersione
                                            Case 2

                                            Case 4
                                                'ponte
                                            Case 5
                                                ' Precalculated structures are grouped the same way,
                                                ' again with ceilings in the floor group and the
                                                ' all-opaque totals fed even if the structure is
                                                ' missing.
                                                Dim strutturaPrecalcolata As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(CType(tipostru, clProprietaProgetto.E_TIPO_STRUTTURA), idstruttura)
                                                If strutturaPrecalcolata IsNot Nothing Then
                                                    Select Case strutturaPrecalcolata.TipoPrecalcolata
                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                                            sw.WriteLine("-Parete precalcolata-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione
                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                                            sw.WriteLine("-Pavimento precalcolata-: " & Nome)

                                                            UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPavimenti = CShort(nPavimenti + 1)
                                                            UMediaPavimenti_Pesata = UMediaPavimenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPavimenti = areaPavimenti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                                                            sw.WriteLine("-Soffitto precalcolato-: " & Nome)

                                                            UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPavimenti = CShort(nPavimenti + 1)
                                                            UMediaPavimenti_Pesata = UMediaPavimenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPavimenti = areaPavimenti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                                                            sw.WriteLine("-Copertura precalcolata-: " & Nome)

                                                            UMediaCoperture_NONPesata = UMediaCoperture_NONPesata + utilizzoLaMediaNONPesata
                                                            nCoperture = CShort(nCoperture + 1)
                                                            UMediaCoperture_Pesata = UMediaCoperture_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaCopertura = areaCopertura + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                                            sw.WriteLine("-Porta precalcolata-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione

                                                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                                            sw.WriteLine("-Cassonetto precalcolata-: " & Nome)

                                                            UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata + utilizzoLaMediaNONPesata
                                                            nPortePareti = CShort(nPortePareti + 1)
                                                            UMediaPortePareti_Pesata = UMediaPortePareti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                            areaPortePareti = areaPortePareti + areaDispersione

                                                    End Select
                                                    strutturaPrecalcolata = Nothing
                                                Else
                                                    sw.WriteLine("-Precalcolata non trovata-: " & Nome)
                                                End If
                                                sw.WriteLine("U per media pesata: " & CStr(utilizzoLaMediaPesata))
                                                sw.WriteLine("U per media non pesata: " & CStr(utilizzoLaMediaNONPesata))
                                                sw.WriteLine("Area: " & CStr(areaDispersione))
                                                sw.WriteLine("")

                                                UMediaTutteLeOpache_NONPesata = UMediaTutteLeOpache_NONPesata + utilizzoLaMediaNONPesata
                                                nOpache = CShort(nOpache + 1)
                                                UMediaTutteLeOpache_Pesata = UMediaTutteLeOpache_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                areaTutteLeOpache = areaTutteLeOpache + areaDispersione

                                            Case 7
                                                ' Ground structures count as floors but stay out of
                                                ' the all-opaque totals.
                                                sw.WriteLine("-Struttura verso terreno-: " & Nome)
                                                sw.WriteLine("U per media pesata: " & CStr(utilizzoLaMediaPesata))
                                                sw.WriteLine("U per media non pesata: " & CStr(utilizzoLaMediaNONPesata))
                                                sw.WriteLine("Area: " & CStr(areaDispersione))
                                                sw.WriteLine("")

                                                UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata + utilizzoLaMediaNONPesata
                                                nPavimenti = CShort(nPavimenti + 1)
                                                UMediaPavimenti_Pesata = UMediaPavimenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                                areaPavimenti = areaPavimenti + areaDispersione
                                        End Select
                                    End If
                                Else
                                    If trovato = True Then
                                        ' Window rows feed only the window group, with the
                                        ' weighted U taken after any percentage raise applied
                                        ' above.
                                        sw.WriteLine("-Serramento-: " & Nome)
                                        sw.WriteLine("U per media pesata: " & CStr(utilizzoLaMediaPesata))
                                        sw.WriteLine("U per media non pesata: " & CStr(utilizzoLaMediaNONPesata))
                                        sw.WriteLine("Area: " & CStr(areaDispersione))
                                        sw.WriteLine("")

                                        UMediaSerramenti_NONPesata = UMediaSerramenti_NONPesata + utilizzoLaMediaNONPesata
                                        nSerramenti = CShort(nSerramenti + 1)
                                        UMediaSerramenti_Pesata = UMediaSerramenti_Pesata + (areaDispersione * utilizzoLaMediaPesata)
                                        areaSerramenti = areaSerramenti + areaDispersione

                                    End If
                                End If
                            End If


                        End If
                    End While
                End If

            End Using
            connection.Close()

            ' Weighted mean is sum(area×U)/sum(area), plain mean is sum(U)/count. Example: walls
            ' of 10 with U 0.3 and 30 with U 0.5 give (3+15)/40 = 0.45 weighted and 0.4 plain. A
            ' zero area or count leaves the value at 0 instead of dividing.
            If areaPortePareti <> 0.0 Then UMediaPortePareti_Pesata = UMediaPortePareti_Pesata / areaPortePareti
            If areaCopertura <> 0.0 Then UMediaCoperture_Pesata = UMediaCoperture_Pesata / areaCopertura
            If areaPavimenti <> 0.0 Then UMediaPavimenti_Pesata = UMediaPavimenti_Pesata / areaPavimenti
            If areaSerramenti <> 0.0 Then UMediaSerramenti_Pesata = UMediaSerramenti_Pesata / areaSerramenti
            If areaTutteLeOpache <> 0.0 Then UMediaTutteLeOpache_Pesata = UMediaTutteLeOpache_Pesata / areaTutteLeOpache
            If nPortePareti <> 0 Then UMediaPortePareti_NONPesata = UMediaPortePareti_NONPesata / nPortePareti
            If nCoperture <> 0 Then UMediaCoperture_NONPesata = UMediaCoperture_NONPesata / nCoperture
            If nPavimenti <> 0 Then UMediaPavimenti_NONPesata = UMediaPavimenti_NONPesata / nPavimenti
            If nSerramenti <> 0 Then UMediaSerramenti_NONPesata = UMediaSerramenti_NONPesata / nSerramenti
            If nOpache <> 0 Then UMediaTutteLeOpache_NONPesata = UMediaTutteLeOpache_NONPesata / nOpache

            sw.WriteLine("==VALORI FINALI==")
            sw.WriteLine("area Totale Porte Pareti: " & areaPortePareti)
            sw.WriteLine("area Totale Coperture: " & areaCopertura)
            sw.WriteLine("area Totale Pavimenti: " & areaPavimenti)
            sw.WriteLine("area Totale Serramenti: " & areaSerramenti)
            sw.WriteLine("area Totale tutte le Opache: " & areaTutteLeOpache)
            sw.WriteLine("")
            sw.WriteLine("n Porte Pareti: " & CStr(nPortePareti))
            sw.WriteLine("n Coperture: " & CStr(nCoperture))
            sw.WriteLine("n Pavimenti: " & CStr(nPavimenti))
            sw.WriteLine("n Serramenti: " & CStr(nSerramenti))
            sw.WriteLine("n tutte le Opache: " & CStr(nOpache))
            sw.WriteLine("")
            sw.WriteLine("U Media Porte Pareti Pesata: " & UMediaPortePareti_Pesata)
            sw.WriteLine("U Media Coperture Pesata: " & UMediaCoperture_Pesata)
            sw.WriteLine("U Media Pavimenti Pesata: " & UMediaPavimenti_Pesata)
            sw.WriteLine("U Media Serramenti Pesata: " & UMediaSerramenti_Pesata)
            sw.WriteLine("U Media tutte le Opache Pesata: " & UMediaTutteLeOpache_Pesata)
            sw.WriteLine("")
            sw.WriteLine("U Media Porte Pareti NON Pesata: " & CStr(UMediaPortePareti_NONPesata))
            sw.WriteLine("U Media Coperture NON Pesata: " & CStr(UMediaCoperture_NONPesata))
            sw.WriteLine("U Media Pavimenti NON Pesata: " & CStr(UMediaPavimenti_NONPesata))
            sw.WriteLine("U Media Serramenti NON Pesata: " & CStr(UMediaSerramenti_NONPesata))
            sw.WriteLine("U Media tutte le Opache NON Pesata: " & CStr(UMediaTutteLeOpache_NONPesata))
            ' The log is written and closed even when no row qualified, listing zero totals.
            sw.Close()
            sw = Nothing
        End Sub
        ''' <summary>
        ''' Adds to the caller's two ByRef totals, which are not reset here. First, for each
        ''' tipostru 2 row, the Aw of the first FINESTRA structure with that id is added once per
        ''' row, whatever its NElementi. Then, for rows of tipostru 1, 5, 2 or 10, the row's
        ''' AreaNetta is added when its IDStruttura matches a structure that is an opaque or
        ''' precalculated wall, door or shutter box, a window, or an opaque opening.
        ''' </summary>
        Public Shared Sub CalcolaSuperficieVetrata(ByRef SuperficieVetrata As Double, ByRef SuperficiePermimetraleVerticale As Double, nomedb As String, _progettoCorrente As clProgetto)
            On Error Resume Next

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)


            'calcolo della superficie vetrata e della superficie permimetrale verticale
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                'prima si fanno i serramenti
                comm.CommandText = "SELECT * FROM DISPERSIONI WHERE tipostru = 2"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs.Read
                    For i As Integer = 1 To _progettoCorrente.IstanzaProprieta.gb_numStrutture
                        With _progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                            If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And .id = rs("IDStruttura") Then
                                SuperficieVetrata = SuperficieVetrata + .Aw
                                Exit For
                            End If
                        End With
                    Next
                End While
                rs.Close()
            End Using

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                'poi si sommano le superfici delle pareti, dei serramenti e delle aperture opache
                comm.CommandText = "SELECT * FROM DISPERSIONI WHERE tipostru = 1 or tipostru = 5 or tipostru = 2 or tipostru = 10"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs.Read
                    ' Each structure is tested only by id against the accepted kinds, in array
                    ' order; the first structure that passes ends the scan, so a row adds its area
                    ' at most once.
                    For i As Integer = 1 To _progettoCorrente.IstanzaProprieta.gb_numStrutture
                        With _progettoCorrente.IstanzaProprieta.gb_Strutture(i)


                            If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And (.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE Or .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE Or .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO) Then
                                If .id = rs("IDStruttura") Then
                                    SuperficiePermimetraleVerticale = SuperficiePermimetraleVerticale + rs("AreaNetta")
                                    Exit For
                                End If
                            End If
                            If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And (.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE Or .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE Or .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO) Then
                                If .id = rs("IDStruttura") Then
                                    SuperficiePermimetraleVerticale = SuperficiePermimetraleVerticale + rs("AreaNetta")
                                    Exit For
                                End If
                            End If
                            If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                If .id = rs("IDStruttura") Then
                                    SuperficiePermimetraleVerticale = SuperficiePermimetraleVerticale + rs("AreaNetta")
                                    Exit For
                                End If
                            End If
                            If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                                If .id = rs("IDStruttura") Then
                                    SuperficiePermimetraleVerticale = SuperficiePermimetraleVerticale + rs("AreaNetta")
                                    Exit For
                                End If
                            End If
                        End With
                    Next
                End While

            End Using

            connection.Close()

        End Sub

        ''' <summary>
        ''' No On Error Resume Next here, so database errors reach the caller; the whole-table
        ''' overload below behaves the same way.
        ''' </summary>
        Public Shared Sub CancellaDispersioni(connection As SqlServerCe.SqlCeConnection, IDZona As Integer)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "DELETE FROM Dispersioni WHERE idZona = " & IDZona
                comm.ExecuteNonQuery()
            End Using

        End Sub
        ''' <summary>
        ''' Empties Dispersioni entirely; DispersioniNon is untouched.
        ''' </summary>
        Public Shared Sub CancellaDispersioni(connection As SqlServerCe.SqlCeConnection)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "DELETE FROM Dispersioni"
                comm.ExecuteNonQuery()
            End Using

        End Sub
        ''' <summary>
        ''' Deletes one room's rows, identified by zone and room together; errors are swallowed.
        ''' </summary>
        Public Shared Sub CancellaDispersioni(connection As SqlServerCe.SqlCeConnection, idzona As Integer, idlocale As Integer)
            On Error Resume Next
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "DELETE FROM Dispersioni WHERE IdZona = " & idzona & " AND IDLocale = " & idlocale
                comm.ExecuteNonQuery()
            End Using

        End Sub
        ''' <summary>
        ''' Deletes every row whose verso equals the given unheated-zone name, with single quotes
        ''' doubled for the SQL literal.
        ''' </summary>
        Public Shared Sub CancellaDispersioni(connection As SqlServerCe.SqlCeConnection, nomeZonaNON As String)
            On Error Resume Next
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "DELETE FROM Dispersioni WHERE verso = '" & Replace(nomeZonaNON, "'", "''") & "'"
                comm.ExecuteNonQuery()
            End Using

        End Sub
        ''' <summary>
        ''' Deletes the rows of one zone from DispersioniNon only.
        ''' </summary>
        Public Shared Sub CancellaDispersioniNon(connection As SqlServerCe.SqlCeConnection, IDZonaNON As Integer)
            On Error Resume Next
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "DELETE FROM DispersioniNON WHERE idZona = " & IDZonaNON
                comm.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Gets the U of one structure and, through Calcola_AREA_CONFRONTA, the replaceable area
        ''' and unit counts of its rows. TIPO_STRUTTURA is a code mapped to a structure type and a
        ''' tipostru filter; for codes 5 to 10 the sign of IDStru picks opaque (positive) or
        ''' precalculated (negative), and the absolute id is used for lookup and query. U keeps its
        ''' incoming value when the structure is not found; windows return Uw instead of U.
        ''' </summary>
        Public Shared Sub Calcola_U_e_AREA_CONFRONTA(GUID As String, IDStru As Integer, TIPO_STRUTTURA As Integer, ByRef U As Single,
                                              Optional ByRef Area As Single = 0, Optional ByRef NumSost As Integer = 0, Optional ByRef NumNonSost As Integer = 0,
                                              Optional ByVal ForzaSoloUnaUI As Boolean = False, Optional ByVal Modo As Integer = -1, Optional ByVal lista As List(Of String) = Nothing,
                                              Optional ByVal dispersioniNON As Boolean = False)
            On Error Resume Next

            Dim qry As String = ""
            Dim tT As String = ""
            Dim tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA

            Select Case TIPO_STRUTTURA
                Case 0 'OPACHE
                    tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ' tT is pasted into (tipostru={0}), so this text yields (tipostru=1 OR
                    ' tipostru = 10) and tipostru 10 rows are included.
                    tT = "1 OR tipostru = 10"
                Case 3 'PRECALCOLATE
                    tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ' With Option Strict off the enum converts to its numeric text, giving a
                    ' filter on a single tipostru.
                    tT = tipoStru
                Case 1 'VANI
                    tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    tT = tipoStru
                Case 2 'PONTI
                    tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    tT = tipoStru
                Case 4 'VS. TERRENO
                    tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    tT = tipoStru
                Case 5, 6, 7, 8, 10 'OPACHE + PRECALCOLATE
                    If IDStru > 0 Then 'struttura opaca
                        tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        ' Code 7 looks U up as an opaque opening, but the row filter still covers
                        ' tipostru 1 and 10.
                        If TIPO_STRUTTURA = 7 Then tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        tT = "1 OR tipostru = 10"
                    Else
                        tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        tT = tipoStru
                    End If

                Case 9
                    If IDStru > 0 Then 'struttura opaca
                        tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        tT = tipoStru
                    Else
                        tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        tT = tipoStru
                    End If
            End Select

            '1 TROVA LA STRUTTURA
            Dim Struttura As clProprietaProgetto.STRUTTURA_STRUTTURE =
                prog.IstanzaProprieta.RecuperaStruttura(tipoStru, System.Math.Abs(IDStru))
            If Not Struttura Is Nothing Then
                U = Struttura.U
                If tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    U = Struttura.Uw
                End If
            End If
            Struttura = Nothing

            Dim connection As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB()
            ' The counters are reset here because Calcola_AREA_CONFRONTA only adds to them.
            NumSost = 0
            NumNonSost = 0


            qry = String.Format("SELECT * FROM Dispersioni WHERE (tipostru={0}) AND Idstruttura={1} ORDER BY idzona,idlocale,crono", tT, System.Math.Abs(IDStru).ToString())
            ' For unheated zones the same query runs on DispersioniNON by renaming the table
            ' inside the text.
            If dispersioniNON Then qry = qry.Replace("Dispersioni", "DispersioniNON")
            Calcola_AREA_CONFRONTA(connection, qry, GUID, Area, NumSost, NumNonSost, ForzaSoloUnaUI, Modo, lista, dispersioniNON)

            connection.Close()
        End Sub

        ''' <summary>
        ''' Runs the prepared query and adds up the rows belonging to the requested scope. Area is
        ''' reset to 0 here, NumSost and NumNonSost are only increased. Replaceable rows add
        ''' areaNetta to Area and nelementi to NumSost; non-replaceable rows add nelementi to
        ''' NumNonSost only.
        ''' </summary>
        Private Shared Sub Calcola_AREA_CONFRONTA(connection As SqlServerCe.SqlCeConnection, qry As String, GUID As String, ByRef Area As Single, ByRef NumSost As Integer, ByRef NumNonSost As Integer,
                                       Optional ByVal ForzaSoloUnaUI As Boolean = False, Optional ByVal Modo As Integer = -1, Optional ByVal lista As List(Of String) = Nothing,
                                       Optional ByVal dispersioniNON As Boolean = False)
            On Error Resume Next
            '8 LE CONDIZIONI DI IF SI POSSONO RIASSUMERE IN UNA SOLA IN QUESTO MODO
            Dim BooResult As Boolean
            Dim idzona As Integer


            Dim bonusfiscali As Boolean = ClGlobal.prog.SoloBonusFiscali
            ' The scope covers every allowed zone when the project is SuperBonus, or when it is
            ' bonus-only and GUID is the building's own GUID; otherwise each zone is checked
            ' against the unit.
            Dim SoloUnaUIoEditificio As Boolean = (bonusfiscali AndAlso ClGlobal.edificio.GUID = GUID) OrElse ClGlobal.prog.SuperBonus

            Dim dizioZone As New Dictionary(Of Integer, Boolean)
            ' The extra filter applies only for Modo above 0 with a list; Modo 1 to 4 match
            ' direzione, gruppo, GUIDDispersione or schermo against the list, and higher values
            ' filter nothing.
            Dim SoloUnMessaggio As Boolean = (Modo > 0 AndAlso lista IsNot Nothing)

            Dim listaIDzSuperBonus As List(Of Integer) = Nothing

            ' Under SuperBonus the allowed zones are all unheated zones when reading
            ' DispersioniNON, or else the zones of every unit in UnitàImmobiliariSuperbonus taken
            ' from gb_Zone_UI.
            If ClGlobal.prog.SuperBonus Then

                listaIDzSuperBonus = New List(Of Integer)

                If dispersioniNON Then
                    For i As Integer = 1 To prog.IstanzaProprieta.gb_numZoneNon
                        listaIDzSuperBonus.Add(CInt(prog.IstanzaProprieta.gb_ZoneNon(i).id))
                    Next
                Else

                    For Each uI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        For Each idZ As clProprietaProgetto.TIPO_ZONE In prog.IstanzaProprieta.gb_Zone_UI(uI.GUID)
                            listaIDzSuperBonus.Add(CInt(idZ.id))
                        Next
                    Next
                End If

            End If
            Dim comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            comm.CommandText = qry
            Dim Rist As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
            Area = 0
            While Rist.Read()
                idzona = CInt(Rist("IDZona"))

                If SoloUnaUIoEditificio Then
                    'SUPERBONUS, EDIFICIO INTERO O BONUS FISCALI
                    If ClGlobal.prog.SuperBonus Then
                        ' In this mode SuperBonus rows need their zone in the list, while a
                        ' bonus-only building scope accepts every row.
                        BooResult = listaIDzSuperBonus.Contains(idzona)
                    Else
                        BooResult = True
                    End If
                Else
                    'BONUS FISCALI NORMALI
                    BooResult = False
                    ' Each zone is resolved once and its result, True or False, cached in
                    ' dizioZone, so later rows of the same zone skip the scan. A zone qualifies if
                    ' it exists and heating is centralized (unless ForzaSoloUnaUI), or if its
                    ' GUIDUI_ZR equals GUID.
                    If Not dizioZone.ContainsKey(idzona) Then
                        For j As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                            If prog.IstanzaProprieta.gb_Zone(j).id = idzona Then
                                If (ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And Not ForzaSoloUnaUI) Then
                                    BooResult = True
                                    Exit For
                                Else
                                    If GUID = prog.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR Then
                                        BooResult = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        '8 INSERISCO NEL DIZIONARIO SIA IL TRUE CHE IL FALSE
                        dizioZone.Add(idzona, BooResult)
                    Else
                        BooResult = dizioZone(idzona)
                    End If
                End If

                If SoloUnMessaggio Then

                    Select Case Modo
                        Case 1
                            If Not lista.Contains(Rist("direzione")) Then
                                Continue While
                            End If

                        Case 2
                            If Not lista.Contains(Rist("gruppo")) Then
                                Continue While
                            End If
                        Case 3
                            If Not lista.Contains(Rist("GUIDDispersione")) Then
                                Continue While
                            End If
                        Case 4
                            If Not lista.Contains(Rist("schermo").ToString) Then
                                Continue While
                            End If
                    End Select

                End If

                If BooResult Then
                    ' Example: replaceable rows of 3.5 with 2 units and 1.5 with 1 unit, plus a
                    ' non-replaceable row with 4 units, give Area 5.0, NumSost 3 and NumNonSost 4.
                    If Rist("nonsostituibile") = False Then 'aggiunto 13/01/2014 per i gruppi
                        Area = Area + Rist("areaNetta")
                        NumSost = NumSost + Rist("nelementi")
                    Else
                        NumNonSost = NumNonSost + Rist("nelementi")
                    End If
                End If

            End While
            Rist.Close()
            Rist = Nothing


        End Sub

        ''' <summary>
        ''' Window-only counterpart of Calcola_AREA_CONFRONTA that takes its scope from the passed
        ''' Edificio and project. A non-empty idFinestre restricts rows to those structure ids.
        ''' Unlike the general version, a NULL NElementi counts as one unit, there is no per-zone
        ''' cache, and Area, NumSost and NumNonSost are all reset here.
        ''' </summary>
        Public Shared Sub Calcola_AREA_FINESTRE_CONFRONTA(Edificio As Edificio, GUID As String, progettoCorrente As clProgetto, pathDB As String,
                                               Optional ByRef Area As Single = 0,
                                               Optional ByRef NumSost As Integer = 0,
                                               Optional ByRef NumNonSost As Integer = 0, Optional ByVal ForzaSoloUnaUI As Boolean = False,
                                               Optional idFinestre As List(Of Integer) = Nothing)
            On Error Resume Next

            Dim qry As String = ""
            ' The enum is stored as its numeric text so it can be concatenated into the query.
            Dim tipoStru As String = CInt(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(pathDB)

            NumSost = 0
            NumNonSost = 0

            'Trova se GUID appartiene a SOLO BONUS FISCALI oppure SUPERBONUS
            'In quel caso carichiamo idzona che saranno presenti nelle immobiliari selezionate
            Dim OK As Boolean
            Dim listaIDzSuperBonus As List(Of Integer) = Nothing
            ' Under SuperBonus a row qualifies only if its zone belongs to a unit in
            ' UnitàImmobiliariSuperbonus; otherwise the centralized-heating or unit-GUID test
            ' below decides.
            If progettoCorrente.SuperBonus Then
                listaIDzSuperBonus = New List(Of Integer)
                For Each uI As UnitàImmobiliare In Edificio.UnitàImmobiliariSuperbonus
                    For Each idZ As clProprietaProgetto.TIPO_ZONE In progettoCorrente.IstanzaProprieta.gb_Zone_UI(uI.GUID)
                        listaIDzSuperBonus.Add(CInt(idZ.id))
                    Next
                Next
            End If

            qry = "SELECT * FROM Dispersioni where tipostru = " & tipoStru

            If idFinestre IsNot Nothing AndAlso idFinestre.Count > 0 Then qry = qry & " AND idstruttura IN (" & String.Join(",", idFinestre) & ")"
            qry = qry & " order by idzona, idlocale, crono"

            Dim comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            comm.CommandText = qry
            Dim Rist As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
            Area = 0
            While Rist.Read()
                If progettoCorrente.SuperBonus Then
                    OK = listaIDzSuperBonus.Contains(CInt(Rist("IDZona")))
                Else
                    OK = False
                    For j As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        If progettoCorrente.IstanzaProprieta.gb_Zone(j).id = Rist("IDZona") Then
                            If (Edificio.CENTRALIZZATO_Riscaldamento And Not ForzaSoloUnaUI) Then
                                OK = True
                                Exit For
                            Else
                                If GUID = progettoCorrente.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR Then
                                    OK = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If

                If OK Then
                    If Rist("nonsostituibile") = False Then
                        Area = Area + Rist("areaNetta")
                        If Rist("NElementi") Is DBNull.Value Then
                            NumSost = NumSost + 1
                        Else
                            NumSost = NumSost + Rist("NElementi")
                        End If
                    Else
                        If Rist("NElementi") Is DBNull.Value Then
                            NumNonSost = NumNonSost + 1
                        Else
                            NumNonSost = NumNonSost + Rist("NElementi")
                        End If
                    End If
                End If
            End While
            connection.Close()
            Rist = Nothing

        End Sub


        ''' <summary>
        ''' True when no tipostru-FINESTRA row is still replaceable and not yet replaced
        ''' (nonsostituibile=0 and Sostituita=0). An empty table also gives True, and so does a
        ''' count that could not be read, since trovaN stays 0.
        ''' </summary>
        Public Shared Function InterventoSuTuttiSerramenti(pathDB As String) As Boolean
            On Error Resume Next

            Dim qry As String = ""
            Dim tipoStru As String = CInt(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA)
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(pathDB)

            qry = "SELECT COUNT(*) as num FROM Dispersioni where tipostru = " & CInt(tipoStru)
            qry = qry & " AND nonsostituibile=0 AND Sostituita=0"
            Dim trovaN As Integer
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                trovaN = CInt(comm.ExecuteScalar)
            End Using
            connection.Close()
            Return (trovaN = 0)
        End Function

        ''' <summary>
        ''' True if either table holds a row with tipostru 5; DispersioniNon is queried only when
        ''' Dispersioni has none.
        ''' </summary>
        Public Shared Function UsoPrecalcolate(nomedb As String) As Boolean
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Dim trovato As Boolean
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT COUNT(*) as numPre FROM Dispersioni Where TipoStru = 5"
                trovato = (CInt(comm.ExecuteScalar) > 0)
                If trovato = False Then
                    comm.CommandText = "SELECT COUNT(*) as numPre FROM DispersioniNon Where TipoStru = 5"
                    trovato = (CInt(comm.ExecuteScalar) > 0)
                End If
            End Using
            connection.Close()
            Return trovato

        End Function
        ''' <summary>
        ''' Same two-table check for tipostru 1 or 10.
        ''' </summary>
        Public Shared Function UsoOpache(nomedb As String) As Boolean
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Dim trovato As Boolean
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT COUNT(*) as num FROM Dispersioni Where TipoStru = 1 OR tipostru = 10"
                trovato = (CInt(comm.ExecuteScalar) > 0)
                If trovato = False Then
                    comm.CommandText = "SELECT COUNT(*) as num FROM DispersioniNon Where TipoStru = 1 OR tipostru = 10"
                    trovato = (CInt(comm.ExecuteScalar) > 0)
                End If
            End Using
            connection.Close()

            Return trovato

        End Function
        ''' <summary>
        ''' Same two-table check for tipostru 2.
        ''' </summary>
        Public Shared Function UsoSerramenti(nomedb As String) As Boolean
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Dim trovato As Boolean
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT COUNT(*) as numPre FROM Dispersioni Where TipoStru = 2"
                trovato = (CInt(comm.ExecuteScalar) > 0)
                If trovato = False Then
                    comm.CommandText = "SELECT COUNT(*) as numPre FROM DispersioniNon Where TipoStru = 2"
                    trovato = (CInt(comm.ExecuteScalar) > 0)
                End If
            End Using
            connection.Close()
            Return trovato
        End Function


        ''' <summary>
        ''' Builds Pavimento objects from PAVIMENTI keyed by Id. With usati only floors referenced
        ''' by tipostru 7 rows are read, first from Dispersioni and then from DispersioniNon;
        ''' otherwise every floor is read once. A floor found in both passes is kept once, the first
        ''' one winning. Each Pavimento gets the folder of the database file and reads its own
        ''' columns from the reader.
        ''' </summary>
        Public Shared Function UsoPavimenti(pathDBSuCuiLavorare As String, usati As Boolean) As Dictionary(Of Integer, Elementi.Pavimento)
            On Error Resume Next
            Dim lista As New Dictionary(Of Integer, Elementi.Pavimento)
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(pathDBSuCuiLavorare)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                If usati Then
                    comm.CommandText = "SELECT * FROM PAVIMENTI WHERE idpavimento IN (SELECT idStruttura FROM Dispersioni WHERE tipostru=7)"
                Else
                    comm.CommandText = "SELECT * FROM PAVIMENTI"
                End If


                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs.Read()
                    Dim pav As New Elementi.Pavimento(Nothing, IO.Path.GetDirectoryName(pathDBSuCuiLavorare))

                    pav.RecuperaDatiPavimento(rs, connection)
                    If Not lista.ContainsKey(pav.Id) Then lista.Add(pav.Id, pav)

                End While
                rs.Close()

                If usati Then
                    comm.CommandText = "SELECT * FROM PAVIMENTI WHERE idpavimento IN (SELECT idStruttura FROM DispersioniNon WHERE tipostru=7)"
                    rs = comm.ExecuteReader()
                    While rs.Read()
                        Dim pav As New Elementi.Pavimento(Nothing, IO.Path.GetDirectoryName(pathDBSuCuiLavorare))

                        pav.RecuperaDatiPavimento(rs, connection)
                        If Not lista.ContainsKey(pav.Id) Then lista.Add(pav.Id, pav)

                    End While
                    rs.Close()
                End If

            End Using

            connection.Close()

            Return lista
        End Function


        ''' <summary>
        ''' Tells whether a structure appears in Dispersioni and, when not found there and asked to,
        ''' in DispersioniNon; tipo 1 also matches tipostru 10. When a tipo 2 structure is in use,
        ''' its glass structures are marked as used in the project through
        ''' SettaUtilizzatoVetroDiFinestra before the connection is closed.
        ''' </summary>
        Public Shared Function StrutturaUtilizzataInRelazione(folder As String, progettoCorrente As clProgetto, tipo As Integer, ID As Integer, controllaAncheDispersioniNON As Boolean) As Boolean
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folder))

            StrutturaUtilizzataInRelazione = False
            Dim qry As String = ""
            Dim trovato As Boolean = False
            If tipo = 1 Then
                qry = " and (tipostru = 1 or tipostru = 10)"
            Else
                qry = " and tipostru = " & tipo
            End If

            Dim comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            comm.CommandText = "SELECT COUNT(*) AS NUM FROM Dispersioni Where IDStruttura = " & ID & qry

            Dim num As Integer = CInt(comm.ExecuteScalar)

            StrutturaUtilizzataInRelazione = (num > 0)
            If StrutturaUtilizzataInRelazione = False And controllaAncheDispersioniNON Then
                comm.CommandText = "SELECT COUNT(*) AS NUM FROM DispersioniNon Where IDStruttura = " & ID & qry

                num = CInt(comm.ExecuteScalar)
                StrutturaUtilizzataInRelazione = (num > 0)

            End If
            If tipo = 2 And StrutturaUtilizzataInRelazione Then
                SettaUtilizzatoVetroDiFinestra(progettoCorrente, connection, ID)
            End If
            connection.Close()

        End Function

        ''' <summary>
        ''' Returns, sorted, the ids of the zones whose rows use structure |IDStru| of the given
        ''' tipo, with tipo 1 also matching tipostru 10, from Dispersioni or, with dispersioniNON,
        ''' from DispersioniNON.
        ''' </summary>
        Public Shared Function ZoneStrutturaUtilizzata(IDStru As Integer, tipo As Integer, dispersioniNON As Boolean) As List(Of Integer)
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB()

            Dim qry As String = ""
            If tipo = 1 Then
                qry = "1 OR tipostru = 10"
            Else
                qry = tipo
            End If

            qry = String.Format("SELECT DISTINCT idzona FROM Dispersioni WHERE (tipostru={0}) AND Idstruttura={1} ORDER BY idzona", qry, System.Math.Abs(IDStru).ToString())
            If dispersioniNON Then qry = qry.Replace("Dispersioni", "DispersioniNON")

            'qui carichiamo tutte le zone in cui è utilizzata la struttura
            Dim listaIDzone As New List(Of Integer)


            Dim idzona As Integer
            Dim comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            comm.CommandText = qry
            Dim Rist As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()

            If Rist.IsClosed = False Then
                While Rist.Read()
                    idzona = CInt(Rist("IDZona"))

                    If Not listaIDzone.Contains(idzona) Then
                        listaIDzone.Add(idzona)
                    End If

                End While
            End If
            Rist.Close()
            Rist = Nothing
            connection.Close()

            Return listaIDzone
        End Function
        ''' <summary>
        ''' Reads the window row from Finestre, finds the Struttura row whose Descrizione equals
        ''' NomeVetro and marks that id as used; when doppio is true the same is done for
        ''' NomeVetro2. Only the first matching Struttura row per name is used, and an unknown
        ''' window id does nothing.
        ''' </summary>
        Public Shared Function SettaUtilizzatoVetroDiFinestra(progettoCorrente As clProgetto, connection As SqlServerCe.SqlCeConnection, IDFinestra As Integer)
            On Error Resume Next

            Dim comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
            'recupero della finestra
            comm.CommandText = "SELECT * FROM Finestre where IDFinestra = " & IDFinestra
            Dim Rist As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
            If Rist.Read() Then
                'prima vetro
                comm.CommandText = "SELECT * FROM Struttura WHERE Descrizione = '" & Replace(Rist("NomeVetro").ToString(), "'", "''") & "'"
                Dim Rist_1_2 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                If Rist_1_2.Read Then
                    SettaComeUtilizzatoVetro_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente, CInt(Rist_1_2("IDStruttura")))
                End If
                Rist_1_2.Close()

                'secondo vetro
                If CBool(Rist("doppio")) Then
                    comm.CommandText = "SELECT * FROM Struttura WHERE Descrizione = '" & Replace(Rist("NomeVetro2").ToString(), "'", "''") & "'"
                    Rist_1_2 = comm.ExecuteReader()
                    If Rist_1_2.Read Then
                        SettaComeUtilizzatoVetro_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente, CInt(Rist_1_2("IDStruttura")))
                    End If
                    Rist_1_2.Close()
                End If
            End If
            Rist.Close()

        End Function
        ''' <summary>
        ''' Sets utilizzata on every STRUTTURA_OPACA entry whose id equals IDVetro; the loop does
        ''' not stop at the first match.
        ''' </summary>
        Public Shared Sub SettaComeUtilizzatoVetro_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente As clProgetto, IDVetro As Integer)
            On Error Resume Next

            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                With progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And .id = IDVetro Then
                        .utilizzata = True
                    End If
                End With
            Next
        End Sub
        ''' <summary>
        ''' Returns the idstruttura of the tipostru 2 rows of one room of one zone, in Crono order
        ''' with repeats kept. Without a supplied connection ClGlobal.ApriConnessioneDB opens one,
        ''' which is closed here.
        ''' </summary>
        Public Shared Function RetrieveFromDB_DispersioniDiLocaleSoloFinestre(idz As Integer, idl As Integer, connection As SqlServerCe.SqlCeConnection) As List(Of Integer)
            On Error Resume Next

            Dim lista As New List(Of Integer)
            Dim closeAlaFine_connection As Boolean
            If connection Is Nothing Then
                connection = ClGlobal.ApriConnessioneDB()
                closeAlaFine_connection = True
            End If

            If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
                Dim qry As String = String.Format("SELECT idzona,idlocale,idstruttura FROM Dispersioni where IDZona={0} AND idLocale={1} AND tipostru=2 ORDER BY Crono", idz.ToString, idl.ToString)
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = qry
                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    While rs.Read()
                        lista.Add(CInt(rs("idstruttura")))
                    End While
                    rs.Close()
                End Using
                If closeAlaFine_connection Then connection.Close()
            End If
            Return lista
        End Function
        ''' <summary>
        ''' Collects distinct orientation keys 'beta|gamma' from both tables, rounding each angle
        ''' with CInt, which rounds halves to even: beta 90 and gamma -45 give '90|-45', and with
        ''' AncheVerso '90|-45|Esterno'. Rows with NULL beta or gamma are skipped. dizioZone, when
        ''' given, filters Dispersioni rows by zone key but is not applied to DispersioniNon. Key
        ''' and value of each entry are the same string.
        ''' </summary>
        Public Shared Function RetrieveFromDB_DispersioniPerIrraggiamento(nomedb As String, dizioZone As Dictionary(Of Integer, Integer), Optional AncheVerso As Boolean = False) As Dictionary(Of String, String)
            On Error Resume Next

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)

            Dim lista As New Dictionary(Of String, String)
            Dim qry As String
            Dim stringa As String
            qry = "SELECT * FROM Dispersioni"
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                stringa = ""
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()

                While rs.Read()
                    If dizioZone IsNot Nothing AndAlso Not dizioZone.ContainsKey(CInt(rs("idzona"))) Then Continue While
                    If Not rs("beta") Is DBNull.Value Then
                        If Not rs("gamma") Is DBNull.Value Then
                            stringa = CInt(rs("beta")).ToString("0") & "|" & CInt(rs("gamma")).ToString("0")

                            If AncheVerso Then
                                stringa = stringa & "|" & rs("verso")
                            End If
                            If Not lista.ContainsKey(stringa) Then
                                lista.Add(stringa, stringa)
                            End If
                        End If
                    End If

                End While

                rs.Close()

                qry = "SELECT * FROM DispersioniNon"
                comm.CommandText = qry
                rs = comm.ExecuteReader()
                stringa = ""

                While rs.Read()
                    If Not rs("beta") Is DBNull.Value Then
                        If Not rs("gamma") Is DBNull.Value Then
                            stringa = CInt(rs("beta")).ToString("0") & "|" & CInt(rs("gamma")).ToString("0")
                            If AncheVerso Then
                                stringa = stringa & "|" & rs("verso")
                            End If
                            If Not lista.ContainsKey(stringa) Then
                                lista.Add(stringa, stringa)
                            End If
                        End If
                    End If

                End While

                rs.Close()
            End Using
            connection.Close()

            Return lista

        End Function

        ''' <summary>
        ''' Collects distinct keys 'beta|gamma|angles' from both tables, the angles coming from
        ''' Ombreggiamento_getAngoli for the row's GUIDApporti. The first pass takes rows with a
        ''' non-empty GUIDApporti; the second, only with ombreFinte, takes tipostru 2 rows without
        ''' one. nomiOmbre receives, for each key first seen, the shading name reported by the
        ''' latest Ombreggiamento_getAngoli call.
        ''' </summary>
        Public Shared Function RetrieveFromDB_DispersioniPerOmbreggiamento(nomedb As String, ByRef nomiOmbre As Dictionary(Of String, String), dizioZone As Dictionary(Of Integer, Integer), Optional full As Boolean = False, Optional ombreFinte As Boolean = False) As Dictionary(Of String, String)
            On Error Resume Next

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)

            Dim lista As New Dictionary(Of String, String)
            Dim qry As String

            Dim stringa As String = ""
            Dim stringa_apporti As String = ""
            Dim stringa_idstruttura As String = ""
            Dim nome As String = String.Empty
            Dim angoli As String
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()

                ' 1 Se tipo 1 carica solo le Dispersioni con GUIDApporti
                '       tipo 2 carica solo le Dispersioni con Tipo=2 senza GUIDApporti, questa è per le finestre finte
                For tipo As Integer = 1 To 2
                    ' 2  se vuole le ombre finte vado al secondo giro del loop
                    If tipo = 1 Then
                        qry = "SELECT beta,gamma,tipostru,GUIDApporti,idstruttura,idzona FROM Dispersioni WHERE GUIDApporti<>''"
                    Else
                        ' In SQL a NULL GUIDApporti fails both <>'' and NOT <>'', so such rows
                        ' appear in neither pass.
                        qry = "SELECT beta,gamma,tipostru,GUIDApporti,idstruttura,idzona FROM Dispersioni WHERE NOT GUIDApporti<>'' AND tipostru=2"
                    End If
                    comm.CommandText = qry


                    Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                    Dim idstruttura As Integer
                    While rs.Read()
                        If dizioZone IsNot Nothing AndAlso Not dizioZone.ContainsKey(CInt(rs("idzona"))) Then Continue While
                        If Not rs("beta") Is DBNull.Value Then
                            If Not rs("gamma") Is DBNull.Value Then
                                stringa = CInt(rs("beta")).ToString("0") & "|" & CInt(rs("gamma")).ToString("0")
                                stringa_apporti = CStr(rs("GUIDApporti"))
                                idstruttura = 0
                                ' Only tipostru 2 rows pass their idstruttura to the angle lookup;
                                ' the others pass 0, which becomes the last field of the angle
                                ' text.
                                If CInt(rs("tipostru")) = 2 Then
                                    idstruttura = CInt(rs("idstruttura"))
                                End If
                                angoli = Ombreggiamento_getAngoli(connection, stringa_apporti, idstruttura, nome, full)
                                ' In the first pass a key is skipped when the angle text equals
                                ' '0|0|0|' plus the row's idstruttura; for a tipostru 2 row
                                ' without shading data that is exactly what comes back, while
                                ' other rows match only when their idstruttura is 0. In full mode
                                ' the extra suffix prevents a match. Second-pass rows are always
                                ' kept.
                                If angoli <> "0|0|0|" & rs("idstruttura").ToString Or tipo = 2 Then
                                    stringa = stringa & "|" & angoli
                                    If Not lista.ContainsKey(stringa) Then
                                        lista.Add(stringa, stringa)
                                    End If
                                End If
                                ' When the key was skipped above, stringa is still the bare
                                ' 'beta|gamma', and that is the key nomiOmbre receives.
                                If Not nomiOmbre.ContainsKey(stringa) Then
                                    nomiOmbre.Add(stringa, nome)
                                End If
                            End If
                        End If

                    End While
                    rs.Close()
                    'ora facciamo lo stesso con le dispersioni delle zone non riscaldate
                    If tipo = 1 Then
                        ' This query selects no idzona, so dizioZone does not filter unheated-zone
                        ' rows.
                        qry = "SELECT beta,gamma,tipostru,GUIDApporti,idstruttura FROM DispersioniNon WHERE GUIDApporti<>''"
                    Else
                        qry = "SELECT beta,gamma,tipostru,GUIDApporti,idstruttura FROM DispersioniNon WHERE NOT GUIDApporti<>'' AND tipostru=2"
                    End If
                    comm.CommandText = qry
                    rs = comm.ExecuteReader()
                    While rs.Read()
                        If Not rs("beta") Is DBNull.Value Then
                            If Not rs("gamma") Is DBNull.Value Then
                                stringa = CInt(rs("beta")).ToString("0") & "|" & CInt(rs("gamma")).ToString("0")
                                stringa_apporti = CStr(rs("GUIDApporti"))
                                idstruttura = 0
                                If CInt(rs("tipostru")) = 2 Then
                                    idstruttura = CInt(rs("idstruttura"))
                                End If
                                angoli = Ombreggiamento_getAngoli(connection, stringa_apporti, idstruttura, nome, full)
                                If angoli <> "0|0|0|" & rs("idstruttura").ToString Or tipo = 2 Then
                                    stringa = stringa & "|" & angoli
                                    If Not lista.ContainsKey(stringa) Then
                                        lista.Add(stringa, stringa)
                                    End If
                                End If
                                If Not nomiOmbre.ContainsKey(stringa) Then
                                    nomiOmbre.Add(stringa, nome)
                                End If
                            End If
                        End If
                    End While

                    rs.Close()
                    ' Without ombreFinte the loop ends after the first pass.
                    If ombreFinte = False Then Exit For
                Next

            End Using

            connection.Close()

            Return lista

        End Function

        ''' <summary>
        ''' Reads the apporti rows of one GUIDApporti and returns 'N|AE|AV|idfinestra', the first
        ''' three being the largest clAggetto Angolo seen for tipoaggetto 0, tipoaggetto 1 and
        ''' tipoaggetto 2 or 3, each rounded with CInt. Example: type-0 angles 20 and 35 plus a
        ''' type-1 angle of 12.4 give '35|12|0|7' for idfinestra 7. No rows, or no usable reader,
        ''' give '0|0|0|' plus the id. Nome ends as the Descrizione of the last row that has one, or
        ''' empty.
        ''' </summary>
        Public Shared Function Ombreggiamento_getAngoli(connection As SqlServerCe.SqlCeConnection, guidapporti As String, idfinestra As Integer, ByRef Nome As String, full As Boolean) As String
            On Error Resume Next
            Dim stringa_angoli As String = ""
            Dim angolo_N_SE_SO_eccetera As String
            Dim accumulo_Nord As Double
            Dim accumulo_AE As Double
            Dim accumulo_AV As Double
            Nome = ""
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT * FROM apporti WHERE GUIDApporti='" & Replace(guidapporti, "'", "''") & "'"
                Dim Rs_Apporti As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim agg As clAggetto
                If Rs_Apporti IsNot Nothing AndAlso Not Rs_Apporti.IsClosed Then

                    accumulo_Nord = 0
                    accumulo_AE = 0
                    accumulo_AV = 0
                    While Rs_Apporti.Read()
                        'Creiamo il nuovo aggetto

                        agg = New clAggetto
                        ' Select Case compares the raw column value, so a tipoaggetto outside 0 to
                        ' 3 changes no accumulator.
                        Select Case Rs_Apporti("tipoaggetto")
                            Case 0
                                agg.tipoAggetto = clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                                agg.OstruzioneEsterna_Angolo = CType(Rs_Apporti("x_1"), Single)
                                accumulo_Nord = System.Math.Max(accumulo_Nord, agg.Angolo)
                                ' In full mode the detail text is overwritten by each row, so only
                                ' the last row's values are appended to the result.
                                If full Then stringa_angoli = String.Format("|{0}|{1}", Rs_Apporti("x_2").ToString, Rs_Apporti("x_3").ToString)
                            Case 1
                                agg.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                                agg.AggettoOrizzontale_a = CType(Rs_Apporti("a_2"), Single)
                                agg.AggettoOrizzontale_b = CType(Rs_Apporti("b_2"), Single)
                                agg.AggettoOrizzontale_H = CType(Rs_Apporti("c_2"), Single)
                                accumulo_AE = System.Math.Max(accumulo_AE, agg.Angolo)
                                If full Then stringa_angoli = String.Format("|{0}|{1}|{2}", agg.AggettoOrizzontale_a.ToString, agg.AggettoOrizzontale_b.ToString, agg.AggettoOrizzontale_H.ToString)
                            Case 2
                                agg.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO

                                agg.AggettoVerticale_B = CType(Rs_Apporti("b_3"), Single)
                                agg.AggettoVerticale_c = CType(Rs_Apporti("c_3"), Single)
                                agg.AggettoVerticale_d = CType(Rs_Apporti("d_3"), Single)
                                accumulo_AV = System.Math.Max(accumulo_AV, agg.Angolo)
                                If full Then stringa_angoli = String.Format("|{0}|{1}|{2}|{3}", agg.AggettoVerticale_B.ToString, agg.AggettoVerticale_c.ToString, agg.AggettoVerticale_d.ToString, "1")
                            Case 3
                                ' Types 2 and 3 fill the same fields and differ only in the final
                                ' '1' or '2' of the detail text.
                                agg.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                                agg.AggettoVerticale_B = CType(Rs_Apporti("b_3"), Single)
                                agg.AggettoVerticale_c = CType(Rs_Apporti("c_3"), Single)
                                agg.AggettoVerticale_d = CType(Rs_Apporti("d_3"), Single)
                                accumulo_AV = System.Math.Max(accumulo_AV, agg.Angolo)
                                If full Then stringa_angoli = String.Format("|{0}|{1}|{2}|{3}", agg.AggettoVerticale_B.ToString, agg.AggettoVerticale_c.ToString, agg.AggettoVerticale_d.ToString, "2")
                        End Select
                        If Not Rs_Apporti("Descrizione") Is DBNull.Value Then

                            Nome = CStr(Rs_Apporti("Descrizione"))
                        End If

                    End While
                    angolo_N_SE_SO_eccetera = CInt(accumulo_Nord).ToString & "|" & CInt(accumulo_AE).ToString & "|" & CInt(accumulo_AV).ToString & "|" & idfinestra.ToString
                Else
                    angolo_N_SE_SO_eccetera = "0|0|0|" + idfinestra.ToString
                End If
                Rs_Apporti.Close()
            End Using

            Return angolo_N_SE_SO_eccetera & stringa_angoli
        End Function
        ''' <summary>
        ''' Deletes rows whose GUIDGrafica is '-1' from both tables through the caller's command,
        ''' whose CommandText is left set to the last DELETE.
        ''' </summary>
        Public Shared Sub EliminaDispersioniGrafiche(cmd As SqlServerCe.SqlCeCommand)
            On Error Resume Next

            cmd.CommandText = "DELETE FROM Dispersioni WHERE GUIDGrafica='-1'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "DELETE FROM DispersioniNon WHERE GUIDGrafica='-1'"
            cmd.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Inserts one tipostru 4 row into Dispersioni for zone idz and room idl, coded 'pta' plus
        ''' seme in four digits (seme 7 gives 'pta0007'). Total length |lunghezza|×numero is stored
        ''' as area and areanetta, lunghezza as areasingola and numero as nelementi: length 2.5 with
        ''' 3 pieces stores 7.5. Nothing is written when numero or lunghezza is 0 or less. The
        ''' writable connection is opened and closed here.
        ''' </summary>
        Public Shared Sub RegistraPonte(pnomedb As String, numero As Integer, lunghezza As Double, nome As String, k As Double, ids As Integer, idz As Integer, idl As Integer, seme As Integer)
            On Error Resume Next

            If numero <= 0 Or lunghezza <= 0 Then Exit Sub

            Dim cronoSucc As Integer
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pnomedb)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                ' The next Crono is the room's largest plus 1, or 1 for an empty room. If that
                ' reaches 10000 the smallest plus 1 is used instead, or 1 when that too is 10000
                ' or more. Example: Crono values 3 and 10004 give 10005, so 4 is chosen.
                comm.CommandText = "SELECT * FROM Dispersioni WHERE idzona=" & idz.ToString & " AND idlocale=" & idl.ToString & " ORDER BY crono DESC"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                If Not rs.Read Then
                    cronoSucc = 1
                Else
                    cronoSucc = CInt(rs("crono") + 1)
                    rs.Close()
                    comm.CommandText = "SELECT * FROM Dispersioni WHERE idzona=" & idz.ToString & " AND idlocale=" & idl.ToString & " ORDER BY crono ASC"
                    rs = comm.ExecuteReader()
                    If rs.Read Then
                        Dim cronopti As Integer = CInt(rs("crono") + 1)
                        If cronoSucc >= 10000 Then
                            If cronopti >= 10000 Then
                                cronoSucc = 1
                            Else
                                cronoSucc = cronopti
                            End If
                        End If
                    End If
                End If
                rs.Close()

                Dim sb As New Text.StringBuilder
                ' Column names and VALUES must stay in the same order. The fixed values give tipo
                ' 2, tipostru 4, direzione '-', schermo -1, verso 'Esterno',
                ' indexAmbienteConfinante11300 '-1', NonSostituibile 0 and an empty GUIDGrafica,
                ' so the '-1' tests elsewhere in this class treat the row as non-graphic.
                sb.Append("INSERT INTO Dispersioni (Codice,crono,nome,area,areanetta,areasingola,nelementi,areadetratta,k,idzona,idlocale,tipo," &
                          "idstruttura,tipostru,direzione,apportosolare,schermo,verso,fattoreesposizione,gruppo,")
                sb.Append("indexMaggPonteTermico11300,Btrg11300,indexAmbienteConfinante11300,GUIDStrutturaAssociata," &
                          "MaggPonteTermico11300,GUIDGrafica,GUIDApporti,NonSostituibile,gamma,beta,boolSpecificaGamma,cmbTetto) VALUES (")
                sb.Append("'pta" & seme.ToString("0000") & "'")
                sb.Append(",")
                sb.Append(cronoSucc)
                sb.Append(",")
                sb.Append("'" & Replace(Trim(nome), "'", "''"))
                sb.Append("',")
                ' Str writes the numbers with a period as decimal separator, as the SQL text
                ' requires.
                sb.Append((Str(System.Math.Abs(lunghezza) * numero)))
                sb.Append(",")
                sb.Append((Str(System.Math.Abs(lunghezza) * numero)))
                sb.Append(",")
                sb.Append((Str(lunghezza)))
                sb.Append(",")
                sb.Append(numero.ToString)
                sb.Append(",")
                sb.Append("0")
                sb.Append(",")
                sb.Append((Str(k)))
                sb.Append(",")
                sb.Append(idz.ToString)
                sb.Append(",")
                sb.Append(idl.ToString)
                sb.Append(",")
                sb.Append(2)
                sb.Append(",")
                sb.Append(ids.ToString)
                sb.Append(",")
                sb.Append(4)
                sb.Append(",")
                sb.Append("'-'")
                sb.Append(",")
                sb.Append("0")
                sb.Append(",")
                sb.Append("-1")
                sb.Append(",")
                sb.Append("'Esterno'")
                sb.Append(",")
                sb.Append("1")
                sb.Append(",")
                sb.Append("''")
                sb.Append(",")
                sb.Append("-1")
                sb.Append(",")
                sb.Append("0")
                sb.Append(",")
                sb.Append("'-1'")
                sb.Append(",")
                sb.Append("''")
                sb.Append(",")
                sb.Append("0")
                sb.Append(",")
                sb.Append("''")
                sb.Append(",")
                sb.Append("''")
                sb.Append(",")
                sb.Append("0")
                sb.Append(",")
                sb.Append("0,")
                sb.Append("0,")
                sb.Append("'False'")
                sb.Append(",")
                sb.Append("0")
                sb.Append(")")

                comm.CommandText = sb.ToString
                comm.ExecuteNonQuery()

            End Using
            connection.Close()
        End Sub
        ''' <summary>
        ''' Returns the summed perimeter of windows facing 'esterno': for each tipostru 2 row,
        ''' 2×(altezza+base)×Nelementi of its structure, looked up in DizionarioStrutture under
        ''' '&lt;FINESTRA value&gt;|&lt;idstruttura&gt;', with the total divided by 100. idZona
        ''' above 0 restricts to that zone and, only then, idLocale above 0 to that room. Example:
        ''' altezza 120, base 80 and 2 elements give 800, returned as 8. Rows whose structure is
        ''' missing from the dictionary add nothing.
        ''' </summary>
        Public Shared Function GetLSerramenti(idZona As Integer, idLocale As Integer, nomedb As String) As Double
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)

            'calcolo del perimetro dei serramenti verso l'esterno
            Dim qry As String = "SELECT * FROM Dispersioni WHERE Tipostru=2 AND verso='esterno'"
            If idZona > 0 Then
                qry = qry & String.Format(" AND idZona={0}", idZona.ToString)
                If idLocale > 0 Then
                    qry = qry & String.Format(" AND idLocale={0}", idLocale.ToString)
                End If
            End If
            Dim lunghezza_internaVetro As Double
            Dim nelementi As Double
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs.Read()
                    Dim chiave As String = String.Format("{0}|{1}", CType(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, Integer).ToString, rs("idstruttura").ToString)
                    ' nelementi is set to 1 first so that, if reading the column fails under On
                    ' Error Resume Next, one element is assumed.
                    nelementi = 1
                    nelementi = CDbl(rs("Nelementi"))
                    If prog.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiave) Then
                        Dim s As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.DizionarioStrutture(chiave)
                        lunghezza_internaVetro += (s.altezza + s.base) * 2 * nelementi
                        s = Nothing
                    End If
                End While
                rs.Close()
            End Using
            If connection.State <> ConnectionState.Closed Then connection.Close()
            Return lunghezza_internaVetro / 100
        End Function
        ''' <summary>
        ''' Optionally deletes every row whose Codice starts with 'pta', then scans rows with Crono
        ''' below 10000 whose Codice starts with 'pt', strips 'pta' and keeps the remainder when it
        ''' is numeric. The result is the number from the last qualifying row the reader returns,
        ''' and 0 when there is none. Replace is case-sensitive, so a code that is not lower-case
        ''' 'pta' keeps its letters and is skipped by IsNumeric.
        ''' </summary>
        Public Shared Function getSeme(EliminaVecchiPonti As Boolean, nomedb As String) As Integer
            On Error Resume Next
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            If EliminaVecchiPonti Then
                'CANCELLAZIONE DI TUTTI I VECCHI PONTI
                Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                    comm.CommandText = "DELETE FROM Dispersioni WHERE Codice LIKE 'pta%'"
                    comm.ExecuteNonQuery()
                End Using
            End If
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT * FROM Dispersioni WHERE Crono<10000 AND Codice LIKE 'pt%'"
                Dim rs As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim codice As String = ""
                While rs.Read()

                    If Not rs("codice") Is DBNull.Value Then
                        codice = ""
                        codice = rs("codice").ToString.Replace("pta", "")
                        If IsNumeric(codice) Then
                            getSeme = CInt(codice)
                        End If
                    End If

                End While
                rs.Close()
            End Using
            connection.Close()
        End Function

        ''' <summary>
        ''' Realigns the global database (ClGlobal.File_DB) when the file exists: drops non-graphic
        ''' rooms whose zone is not in ZoneRiscaldate, drops non-graphic Dispersioni rows whose zone
        ''' or room is gone, sets NULL boolSpecificaGamma to 0, then gives non-graphic rows with no
        ''' specified gamma the gamma of their Direzione. The order matters because each step uses
        ''' what the previous one left.
        ''' </summary>
        Public Shared Sub TabellaDispersioni_Armonizza()
            On Error Resume Next
            If Not IO.File.Exists(ClGlobal.File_DB) Then Exit Sub
            Dim connection As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB(True)

            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()

                'carica tutte le zone riscaldate
                comm.CommandText = "SELECT DISTINCT IDZONA From ZoneRiscaldate"
                Dim Rist_1_2 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()

                Dim dizioZone As New Dictionary(Of Integer, Integer)
                Dim dizioLocali As New Dictionary(Of Integer, Integer)

                Dim IDs As New List(Of Integer)
                While Rist_1_2.Read
                    ' DISTINCT keeps Add from meeting a duplicate zone id.
                    dizioZone.Add(CInt(Rist_1_2("idzona")), CInt(Rist_1_2("idzona")))
                End While
                Rist_1_2.Close()
                '*******************************************************************************************************************
                'ELIMINA DALLA TABELLA LOCALI quelli non identificati correttamente nella tabella delle zone riscaldate
                '*******************************************************************************************************************
                comm.CommandText = "SELECT * From Locali WHERE GUIDGRAFICA<>'-1'"
                Dim Rist_1_3 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim IDZ As Integer
                While Rist_1_3.Read()
                    IDZ = 0
                    IDZ = CInt(Rist_1_3("idzona"))
                    ' Rooms in a known zone are recorded now; the others are queued for deletion.
                    If Not dizioZone.ContainsKey(IDZ) Then
                        IDs.Add(CInt(Rist_1_3("idlocale")))

                    Else
                        dizioLocali.Add(CInt(Rist_1_3("idlocale")), CInt(Rist_1_3("idlocale")))
                    End If
                End While
                Rist_1_3.Close()
                For i As Integer = 0 To IDs.Count - 1
                    comm.CommandText = String.Format("DELETE FROM Locali WHERE idLocale={0}", IDs(i).ToString())
                    comm.ExecuteNonQuery()
                Next

                'AGGIUNGE AL DIZIONARIO TUTTI I LOCALI RIMASTI
                comm.CommandText = "SELECT * From Locali"
                ' After the deletions every remaining room, graphic ones included, is added so
                ' that it counts as valid in the dispersion check below.
                Rist_1_3 = comm.ExecuteReader()
                While Rist_1_3.Read()
                    IDZ = 0
                    IDZ = CInt(Rist_1_3("idzona"))
                    If Not dizioLocali.ContainsKey(CInt(Rist_1_3("idlocale"))) Then dizioLocali.Add(CInt(Rist_1_3("idlocale")), CInt(Rist_1_3("idlocale")))
                End While
                Rist_1_3.Close()

                IDs.Clear()

                '**********************************************************************************************************************
                'elimina le dispersioni non grafiche senza zona riscaldata o senza locale
                '**********************************************************************************************************************
                comm.CommandText = "SELECT * From Dispersioni WHERE GUIDGRAFICA<>'-1'"

                ' Same rule as Depura, applied with the dictionaries just built.
                Dim Rist_1_2B As SqlServerCe.SqlCeDataReader
                Rist_1_2B = comm.ExecuteReader()
                Dim IDL As Integer
                While Rist_1_2B.Read()
                    IDZ = 0
                    IDZ = CInt(Rist_1_2B("idzona"))
                    IDL = 0
                    IDL = CInt(Rist_1_2B("idLocale"))
                    If Not dizioZone.ContainsKey(IDZ) Or Not dizioLocali.ContainsKey(IDL) Then
                        IDs.Add(CInt(Rist_1_2B("id")))
                    End If

                End While
                Rist_1_2B.Close()


                'ora elimina tutto quello che non è nei diz. zone e locali
                For i As Integer = 0 To IDs.Count - 1
                    comm.CommandText = String.Format("DELETE FROM Dispersioni WHERE id={0}", IDs(i).ToString())
                    comm.ExecuteNonQuery()

                Next

                'correggiamo gamma in base alla direzione quando non è specificata

                comm.CommandText = "UPDATE Dispersioni SET boolSpecificaGamma=0 WHERE [boolSpecificaGamma] Is Null"
                ' NULLs become 0 first so the updates below, which test boolSpecificaGamma=0, also
                ' reach rows that had no value.
                comm.ExecuteNonQuery()

                ' Gamma by direction: N 180, S 0, W 90, E -90, NE -135, NW 135, SE -45, SW 45,
                ' matching the W, SW and NW values SistemaOvestWest writes; rows with any other
                ' Direzione keep their gamma.
                Dim qry As String = "UPDATE Dispersioni SET gamma={0} WHERE boolSpecificaGamma=0 AND Direzione='{1}' AND GUIDGRAFICA<>'-1'"
                comm.CommandText = String.Format(qry, "180", "N")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "0", "S")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "90", "W")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "-90", "E")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "-135", "NE")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "135", "NW")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "-45", "SE")
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format(qry, "45", "SW")
                comm.ExecuteNonQuery()
            End Using

            connection.Close()
        End Sub

        ''' <summary>
        ''' Deletes the row with this id from both tables, or every row of both when id is negative.
        ''' Err is cleared first, so True means no error was raised from that point up to the
        ''' reading of Err.Description, which covers both DELETE statements.
        ''' </summary>
        Public Shared Function Elimina(pathDBSuCuiLavorare As String, id As Integer) As Boolean
            On Error Resume Next

            Dim s As String
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)
            Err.Clear()


            Dim qry As String = "DELETE FROM Dispersioni{0}{1}"
            Dim qry2 As String = "DELETE FROM DispersioniNon{0}{1}"
            If id < 0 Then
                qry = String.Format(qry, "", "")
            Else
                qry = String.Format(qry, " WHERE id=", id.ToString)
            End If
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry
                comm.ExecuteNonQuery()


                If id < 0 Then
                    qry2 = String.Format(qry2, "", "")
                Else
                    qry2 = String.Format(qry2, " WHERE id=", id.ToString)
                End If

                comm.CommandText = qry2
                comm.ExecuteNonQuery()

                s = Err.Description

            End Using

            connection.Close()

            Return s = ""


        End Function
        ''' <summary>
        ''' Sets NonSostituibile to 1 or 0 on every Dispersioni row of one structure. For
        ''' STRUTTURA_OPACA, tipostru 9 and 10 rows are included: id 12 gives
        ''' (tipostru=&lt;STRUTTURA_OPACA value&gt; OR tipostru=9 OR tipostru=10). Errors are logged
        ''' through LogWriter, a connection opened here is closed in Finally, a supplied one stays
        ''' open, and DispersioniNon is not updated.
        ''' </summary>
        Public Shared Sub SetNonSostituibile(id As Integer, tipo As clProprietaProgetto.E_TIPO_STRUTTURA, nonsostituibile As Boolean, nomeDB As String, Optional cnn As SqlServerCe.SqlCeConnection = Nothing)

            Dim closeCnn As New Boolean
            If cnn Is Nothing Then
                closeCnn = True
            End If

            Try
                If cnn Is Nothing Then cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)

                Dim qry As String = "UPDATE Dispersioni SET NonSostituibile={2} WHERE IDStruttura={0} AND (tipostru={1})"

                Using comm As SqlServerCe.SqlCeCommand = cnn.CreateCommand()
                    comm.CommandText = String.Format(qry, id, CInt(tipo) & IIf(tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, " OR tipostru=9 OR tipostru=10", ""), IIf(nonsostituibile, "1", "0"))
                    comm.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If closeCnn Then
                    cnn.Close()
                    cnn = Nothing
                End If
            End Try

        End Sub
        ''' <summary>
        ''' Replaces structure IdPrima with idDopo in the replaceable rows of Dispersioni or
        ''' DispersioniNON, or undoes that. Outside confronta mode it rewrites Verso and then the
        ''' common fields. In confronta mode Andata applies the swap and saves the old structure id,
        ''' colour and area; with Andata False only rows already marked Sostituita whose saved
        ''' IdSostituzione equals |idDopo| are restored. Every row's UPDATE is built as text,
        ''' collected, and run after reading.
        ''' </summary>
        Public Shared Sub Sostituisci(nomeDB As String, GUID_Certificazione As String, Edificio As Edificio, progettocorrente As clProgetto,
                                      TipoSTRU_Certificazione As Certificazione.Sostituzione.E_TIPO_STRUTTURAS, IdPrima As Integer,
                                     idDopo As Integer, Andata As Boolean, SOSTITUZIONE_DA_CONFRONTA As Boolean, ByRef SostituisciUnaStruttura As Boolean,
                                     TipoStru As Integer, Descrizione_Stru As String, U_Stru As Double, Verso_Stru As String, TipoStru_Sostituzione As Integer,
                                     CambiaColore As Boolean, NuovoColore As Integer, Estensione As Integer, lista As System.Collections.Generic.List(Of String),
                                     CambiaArea As Boolean, nuovaArea As Double, ByRef listaGUIDParetiSostituite As List(Of Tuple(Of String, Single, Single, Integer, Integer, Integer)),
                                     cappottoInterno As Boolean, Sprima As Single, SDopo As Single, dispersioniNON As Boolean)

            Dim bolsoloUnaTra0123YNO As Boolean
            Dim prefissoGUID As String = String.Empty

            ' Estensione above 0 with a list enables the direction, group, GUID or colour filter
            ' applied below.
            bolsoloUnaTra0123YNO = (Estensione > 0 AndAlso Not lista Is Nothing)

            ' With the internal-insulation flag, GUIDs recorded in listaGUIDParetiSostituite get a
            ' '-' prefix.
            If cappottoInterno Then prefissoGUID = "-"


            Dim centralizzato As Boolean = Edificio.CENTRALIZZATO_Riscaldamento
            Dim listaPerCost As Boolean = listaGUIDParetiSostituite IsNot Nothing

            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            Dim qry As String = "SELECT * FROM Dispersioni WHERE NonSostituibile=0 AND IDStruttura={0} AND "
            If dispersioniNON Then qry = qry.Replace("Dispersioni", "DispersioniNON")
            qry = String.Format(qry, System.Math.Abs(IdPrima).ToString())

            If SOSTITUZIONE_DA_CONFRONTA = True And Not Andata Then qry = qry & "Sostituita=1 AND "
            ' tipostru 1 also selects 9 and 10; with Andata False in confronta mode only rows
            ' already marked Sostituita=1 are read.
            qry = qry & String.Format("(tipostru={0})", CInt(TipoStru) & IIf(TipoStru = 1, " OR tipostru=9 OR tipostru=10", ""))

            SostituisciUnaStruttura = False

            Dim BooResult As Boolean
            ' Without SuperBonus each row's zone is checked against the project's zones; with it,
            ' membership in listaIDzSuperBonus decides.
            Dim checklista As Boolean = Not prog.SuperBonus

            Dim listaIDzSuperBonus As List(Of Integer) = Nothing
            If prog.SuperBonus Then
                listaIDzSuperBonus = New List(Of Integer)
                If dispersioniNON Then
                    For i As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numZoneNon
                        listaIDzSuperBonus.Add(progettocorrente.IstanzaProprieta.gb_ZoneNon(i).id)
                    Next
                Else
                    For Each uI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        For j As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numZone
                            If progettocorrente.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = uI.GUID Then _
                                listaIDzSuperBonus.Add(progettocorrente.IstanzaProprieta.gb_Zone(j).id)
                        Next
                    Next
                End If
            End If

            Dim listaQRY As New List(Of String)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = qry

                Dim Rist As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim tmp As String
                While Rist.Read()

                    BooResult = False
                    If checklista Then
                        For j As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numZone
                            If progettocorrente.IstanzaProprieta.gb_Zone(j).id = Rist("IDZona") Then
                                'se il riscaldamento è centralizzato basta che la zona esista,
                                'altrimenti la zona deve appartenere all'unità immobiliare da certificare
                                If centralizzato = True Then
                                    ' With centralized heating any existing zone qualifies, and
                                    ' the scan simply continues. SostituisciUnaStruttura turns
                                    ' True as soon as one row passes this check, even if the
                                    ' Estensione filter then drops the row.
                                    BooResult = True
                                    SostituisciUnaStruttura = True
                                Else
                                    If progettocorrente.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR = GUID_Certificazione Then
                                        BooResult = True
                                        SostituisciUnaStruttura = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Else
                        BooResult = listaIDzSuperBonus.Contains(CInt(Rist("IDZona")))
                    End If

                    If BooResult Then
                        If bolsoloUnaTra0123YNO Then
                            Select Case Estensione
                                Case 1
                                    If Not lista.Contains(Rist("direzione")) Then
                                        Continue While
                                    End If
                                Case 2
                                    If Not lista.Contains(Rist("gruppo")) Then
                                        Continue While
                                    End If
                                Case 3
                                    If Not lista.Contains(Rist("guiddispersione").ToString) Then
                                        Continue While
                                    End If
                                Case 4
                                    If Not lista.Contains(Rist("schermo").ToString) Then
                                        Continue While
                                    End If
                            End Select
                        End If
                        tmp = "UPDATE Dispersioni" & IIf(dispersioniNON, "Non", "") & " SET "
                        Dim risp As Boolean = True
                        If SOSTITUZIONE_DA_CONFRONTA = False Then
                            risp = True
                            ' The verso category selects a concrete unheated zone:
                            ' EDIFICIO_CONFINANTE_RISCALDATO takes the first zone with TipoZNR 2,
                            ' the unheated-zone and SERRA_SOLARE categories the first with TipoZNR
                            ' 0 or 1. Verso_Stru itself is overwritten, so later rows start from
                            ' the substituted name.
                            Select Case ClGlobal.VERSO_DaStringaAEnum(Verso_Stru)
                                Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                                    For i As Short = 1 To progettocorrente.IstanzaProprieta.gb_numZoneNon
                                        With progettocorrente.IstanzaProprieta.gb_ZoneNon(i)
                                            If .TipoZNR = 2 Then
                                                Verso_Stru = .Nome
                                                Exit For
                                            End If
                                        End With
                                    Next

                                Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.SERRA_SOLARE
                                    For i As Short = 1 To progettocorrente.IstanzaProprieta.gb_numZoneNon
                                        With progettocorrente.IstanzaProprieta.gb_ZoneNon(i)
                                            If .TipoZNR = 0 Or .TipoZNR = 1 Then
                                                Verso_Stru = .Nome
                                                Exit For
                                            End If
                                        End With
                                    Next
                            End Select
                            tmp = tmp & String.Format(" Verso='{0}'", Replace(Verso_Stru, "'", "''"))
                        Else

                            If Andata = True Then
                                ' Forward trip: the current id, colour and area are saved so the
                                ' return trip can restore them.
                                tmp = tmp & String.Format(" IdSostituzione={0}", Rist("idstruttura").ToString)
                                tmp = tmp & String.Format(",oldcolore={0}", Rist("schermo").ToString)
                                tmp = tmp & String.Format(",oldArea={0}", Str(Rist("Area")).Trim)

                                ' Opaque and precalculated rows are also recorded, with Sprima,
                                ' SDopo, zone, room and the new id, when the caller passes a list.
                                If listaPerCost = True AndAlso (TipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse TipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) Then
                                    listaGUIDParetiSostituite.Add(Tuple.Create(Of String, Single, Single, Integer, Integer, Integer)(
                                    prefissoGUID & Rist("GUIDDispersione"), Sprima, SDopo, CInt(Rist("idzona")), CInt(Rist("idlocale")), idDopo))
                                End If
                            Else
                                ' Return trip: only a row whose saved IdSostituzione equals
                                ' |idDopo| is restored; any other is left as it is.
                                risp = CBool(Rist("IdSostituzione") = System.Math.Abs(idDopo))
                                If risp Then tmp = tmp & " IdSostituzione=0"
                            End If
                        End If
                        If risp Then
                            ' A comma is added only after an existing assignment, so the SET list
                            ' stays well-formed in every mode.
                            If tmp.Contains("=") Then tmp = tmp & ","
                            Dim tmp1 As String = ""
                            If SOSTITUZIONE_DA_CONFRONTA = True Then
                                If Andata = True Then
                                    tmp = tmp & "sostituita=1"
                                Else
                                    tmp = tmp & "sostituita=0"
                                End If

                                tmp1 = ","
                            End If
                            tmp = tmp & tmp1
                            ' The new colour applies only on the forward trip with CambiaColore;
                            ' in every other case schermo is set from the oldcolore column.
                            If CambiaColore = True Then
                                If Andata = True Then

                                    tmp = tmp & "schermo=" & NuovoColore
                                Else
                                    tmp = tmp & "schermo=" & Rist("oldcolore").ToString

                                End If
                            Else

                                tmp = tmp & "schermo=" & Rist("oldcolore").ToString
                            End If
                            If CambiaArea Then
                                If Andata Then
                                    ' A forward area change scales Area by 1+nuovaArea, so 10 with
                                    ' 0.05 gives 10.5, but skips rows whose guidgrafica is '-1';
                                    ' the return trip restores oldArea.
                                    If Not Rist("guidgrafica") = "-1" Then tmp = tmp & ",Area=" & Str(Rist("Area") * (1.0# + nuovaArea))
                                Else
                                    tmp = tmp & ",Area=" & Str(Rist("oldArea"))
                                End If
                            End If
                            tmp = tmp & ",idstruttura=" & System.Math.Abs(idDopo).ToString

                            tmp = tmp & ",tipostru=" & CInt(TipoStru_Sostituzione).ToString

                            If Not Descrizione_Stru = "" Then tmp = tmp & ",nome='" & Replace(Descrizione_Stru, "'", "''") & "'"


                            ' A zero idDopo writes k=0; any other takes U_Stru, formatted by Str
                            ' with a period.
                            If idDopo <> 0 Then tmp = tmp & ",k=" & Str(U_Stru) Else tmp = tmp & ",k=0"

                            tmp = tmp & String.Format(" WHERE id={0}", Rist("id").ToString)

                            listaQRY.Add(tmp)
                        End If
                    End If
                End While
                If listaQRY.Count > 0 Then
                    For Each qry1 As String In listaQRY
                        comm.CommandText = qry1
                        comm.ExecuteNonQuery()

                    Next

                End If

            End Using

            connection.Close()

        End Sub

        ''' <summary>
        ''' Returns the distinct non-empty group names of Dispersioni in SQL sort order; NULL and
        ''' empty groups are skipped.
        ''' </summary>
        Public Shared Function getGruppi(nomedb As String) As List(Of String)
            On Error Resume Next
            getGruppi = New List(Of String)
            Dim Connection As SqlServerCe.SqlCeConnection
            Dim qry As String
            Connection = clHelperDBSqlCE.getConnection(nomedb)
            qry = "SELECT DISTINCT gruppo FROM Dispersioni ORDER BY gruppo"
            Using comm As SqlServerCe.SqlCeCommand = Connection.CreateCommand()
                comm.CommandText = qry
                Dim Rist_1_2 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                Dim varGruppo As String
                While Rist_1_2.Read()
                    If Not Rist_1_2("gruppo") Is DBNull.Value Then

                        varGruppo = CStr(Rist_1_2("gruppo"))
                        If Not varGruppo = "" Then
                            getGruppi.Add(varGruppo)
                        End If
                    End If
                End While
                Rist_1_2.Close()
            End Using
            Connection.Close()
        End Function
        ''' <summary>
        ''' Returns the distinct (tipostru, idstruttura) pairs of Dispersioni, optionally for one
        ''' tipostru, ordered by type then id.
        ''' </summary>
        Public Shared Function getStrutture(nomedb As String, Optional tipo As Integer = -1) As List(Of Tuple(Of Integer, Integer))
            On Error Resume Next

            getStrutture = New List(Of Tuple(Of Integer, Integer))
            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = "SELECT DISTINCT tipostru,idstruttura FROM Dispersioni "
                If tipo <> -1 Then
                    comm.CommandText &= "WHERE tipostru=" & tipo.ToString
                End If
                comm.CommandText &= "ORDER BY tipostru,idstruttura"

                Dim Rist_1_2 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()

                While Rist_1_2.Read()
                    getStrutture.Add(Tuple.Create(Of Integer, Integer)(CInt(Rist_1_2("tipostru")), CInt(Rist_1_2("idstruttura"))))
                End While
                Rist_1_2.Close()
            End Using
            connection.Close()
        End Function

        ''' <summary>
        ''' Builds one Certificazione.Sostituzione per structure used in replaceable 'Esterno' rows
        ''' of Dispersioni, keyed 'tipostru-idstruttura'. The first row of a key sets the before and
        ''' after description and U, the ids (negated for tipostru 5, the sign that marks
        ''' precalculated structures in Calcola_U_e_AREA_CONFRONTA) and a default unit cost; every
        ''' row adds AreaNetta times Nelementi. The result is refilled from the largest area down.
        ''' </summary>
        Public Shared Function GetElencoPerConfronta(nomeDB As String, Serramenti As Boolean, Opache As Boolean, Ponti As Boolean, GUIDUI As String) As Dictionary(Of String, Certificazione.Sostituzione)
            On Error Resume Next

            Dim dizioGUIDSost As New Dictionary(Of String, Certificazione.Sostituzione)


            'lista delle zone dell'unità immobiliare
            Dim listaIDZone As New List(Of Integer)
            Dim qryZone As String = ""
            ' The zone filter is used only for a specific unit; an empty GUIDUI or the building's
            ' own GUID reads all zones.
            If Not String.IsNullOrEmpty(GUIDUI) AndAlso GUIDUI <> ClGlobal.edificio.GUID Then listaIDZone.AddRange(prog.IstanzaProprieta.gb_Zone_UI(GUIDUI).Select(Of Integer)(Function(x) CInt(x.id)))

            Select Case listaIDZone.Count
                Case 0

                Case 1
                    qryZone = String.Format(" AND IDZona = {0}", listaIDZone(0))
                Case Else
                    qryZone = String.Format(" AND IDZona IN ({0})", String.Join(",", listaIDZone))
            End Select


            Dim connection As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Dim qry As String = "SELECT nome,tipostru,idstruttura,k,AreaNetta,idstruttura,Nelementi FROM Dispersioni WHERE {0} ORDER BY tipostru,AreaNetta"
            Dim stringa As String = ""
            ' Each false flag excludes its types: Serramenti tipostru 2, Opache 1, 5, 7 and 10,
            ' Ponti 4; NonSostituibile=0 and Verso='Esterno' always apply.
            If Serramenti = False Then stringa = " tipostru<>2 "
            If Opache = False Then
                If Not stringa = "" Then stringa = stringa & " AND "
                stringa = stringa & "(tipostru <> 1 And tipostru <> 5 And tipostru <> 7 And tipostru <> 10) "
            End If
            If Ponti = False Then
                If Not stringa = "" Then stringa = stringa & " AND "
                stringa = stringa & " tipostru<>4 "
            End If

            If Not stringa = "" Then stringa = stringa & " AND "
            stringa = stringa & " NonSostituibile=0 AND Verso='Esterno' " & qryZone

            Dim chiave As String
            Dim c As Certificazione.Sostituzione
            Dim Nelem As Double
            Using comm As SqlServerCe.SqlCeCommand = connection.CreateCommand()
                comm.CommandText = String.Format(qry, stringa)
                Dim rs_1_2 As SqlServerCe.SqlCeDataReader = comm.ExecuteReader()
                While rs_1_2.Read()
                    chiave = String.Format("{0}-{1}", rs_1_2("tipostru").ToString, rs_1_2("idStruttura").ToString)
                    If dizioGUIDSost.ContainsKey(chiave) Then
                        c = dizioGUIDSost(chiave)
                    Else
                        c = New Certificazione.Sostituzione
                        c.DescPrima = CStr(rs_1_2("nome"))
                        c.DescDopo = CStr(rs_1_2("nome"))
                        c.Uprima = CType(rs_1_2("k"), Single)
                        c.Udopo = CType(rs_1_2("k"), Single)
                        c.Attiva = True
                        If rs_1_2("tipostru") = 5 Then
                            c.IdPrima = -CLng(rs_1_2("idStruttura"))
                            c.IdDopo = -CLng(rs_1_2("idStruttura"))
                        Else
                            c.IdPrima = CLng(rs_1_2("idStruttura"))
                            c.IdDopo = CLng(rs_1_2("idStruttura"))

                        End If

                        c.Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        c.TipoStru = CInt(rs_1_2("tipostru"))
                        Dim tipoStru_1_5_7_10 As Object = rs_1_2("tipostru")
                        If (tipoStru_1_5_7_10 = 1 _
                         OrElse tipoStru_1_5_7_10 = 5 _
                         OrElse tipoStru_1_5_7_10 = 7) _
                            OrElse (tipoStru_1_5_7_10 = 10) Then
                            ' Default unit costs: 50 for tipostru 1, 5, 7 and 10, 200 for 2, and
                            ' 25 for 4 and anything else.
                            c.CostoIntervento.CostoUnitario = 50.0
                        ElseIf tipoStru_1_5_7_10 = 2 Then
                            c.CostoIntervento.CostoUnitario = 200.0
                        ElseIf tipoStru_1_5_7_10 = 4 Then
                            c.CostoIntervento.CostoUnitario = 25.0
                        Else
                            c.CostoIntervento.CostoUnitario = 25.0
                        End If

                        dizioGUIDSost.Add(chiave, c)
                    End If
                    Nelem = CDbl(rs_1_2("Nelementi"))
                    ' A Nelementi of 0 counts as one: rows of 4.0 with 2 elements and 3.0 with 0
                    ' add 8 + 3 = 11 to the same entry.
                    If Nelem = 0 Then Nelem = 1
                    c.Area += rs_1_2("AreaNetta") * Nelem

                End While
                rs_1_2.Close()
            End Using
            connection.Close()

            'ordiniamo il dizionario per area
            Dim lst As New List(Of Certificazione.Sostituzione)
            Dim lstK As New List(Of String)
            Dim trovato As Boolean
            ' Insertion sort by ascending area, each entry placed before the first strictly larger
            ' one so equal areas keep their original order; the dictionary is then refilled from
            ' the end of the sorted list, largest area first.
            For Each kvp As KeyValuePair(Of String, Certificazione.Sostituzione) In dizioGUIDSost
                trovato = False
                For i As Integer = 0 To lst.Count - 1
                    If lst(i).Area > kvp.Value.Area Then
                        trovato = True
                        lst.Insert(i, kvp.Value)
                        lstK.Insert(i, kvp.Key)
                        Exit For
                    End If
                Next
                If Not trovato Then
                    lst.Add(kvp.Value)
                    lstK.Add(kvp.Key)
                End If
            Next
            dizioGUIDSost.Clear()
            For j As Integer = lst.Count - 1 To 0 Step -1
                dizioGUIDSost.Add(lstK(j), lst(j))
            Next

            Return dizioGUIDSost
        End Function

    End Class


End Namespace

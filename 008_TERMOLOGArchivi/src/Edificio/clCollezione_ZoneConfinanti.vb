' Holds the neighbouring zones read from the ZoneNonRiscaldate table of a SQL CE database, with
' lookups by Id or description, cloning, and shared helpers that create or purge zones. Each
' instance keeps a project and a temp folder, passes both to every zone its loaders create and to
' the dispersion collection it builds, and SettaProgettoCorrente pushes a new project down to the
' zones already held. Every loader clears the list, opens its own connection from the temp folder
' when given Nothing, reads one zone per row, and closes only a connection it opened itself. The
' shared helpers ignore instance state and work on the global project, temp folder and database
' instead.
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Edificio

    <Serializable()>
    Public Class clCollezione_ZoneConfinanti
        Inherits List(Of clZonaConfinante)
        Implements ICloneable

        ''' <summary>
        ''' Stores the project and temp folder that the loaders, GetDispersioni and Clone later hand
        ''' on to new zones and collections.
        ''' </summary>
        Public Sub New(ByVal _progettocorrente As clProgetto, ByVal _folderTemp As String)

            MyBase.New()
            progettocorrente = _progettocorrente
            folderTemp = _folderTemp

        End Sub

        ''' <summary>
        ''' Leaves the project as Nothing and the temp folder empty; the project can be set
        ''' afterwards with SettaProgettoCorrente.
        ''' </summary>
        Public Sub New()
            Me.New(Nothing, String.Empty)
        End Sub

        Public Sub SettaProgettoCorrente(ByVal prog As clProgetto)
            ' A zone whose SettaProgettoCorrente fails is skipped and the loop goes on with the
            ' next one.
            On Error Resume Next

            progettocorrente = prog

            For Each z As clZonaConfinante In Me
                z.SettaProgettoCorrente(progettocorrente)
            Next
        End Sub

        ''' <summary>
        ''' Both properties are left out of XML serialization, so after deserializing, the project
        ''' has to be set again through SettaProgettoCorrente.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Private Property folderTemp As String = ""
        <System.Xml.Serialization.XmlIgnore()> Private Property progettocorrente As clProgetto

        ''' <summary>
        ''' Shadows the List Find that takes a predicate; a linear scan returns the first zone with
        ''' the given Id, or Nothing when none matches.
        ''' </summary>
        Public Shadows Function Find(ByVal Id As Integer) As clZonaConfinante

            For i = 0 To Me.Count - 1
                If Me(i).Id = Id Then Return Me(i)
            Next

            Return Nothing

        End Function

        Public Shadows Function Find(ByVal DecrizioneZonaNON As String) As clZonaConfinante

            ' The match ignores case and surrounding spaces, so " Garage " finds a zone described
            ' as "garage"; the first match wins.
            Dim cmp As String = Trim(DecrizioneZonaNON).ToLower

            For i = 0 To Me.Count - 1
                ' The expression parses as (a = cmp) = True, so it is an ordinary string equality
                ' test.
                If Trim(Me(i).Descrizione).ToLower = cmp = True Then Return Me(i)
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Maps each zone Id to its Btr_x_Risc_2013 value; under On Error Resume Next a duplicate
        ''' Id makes Add fail, so the first value is kept and the duplicate is skipped.
        ''' </summary>
        Public Function GetBtrx() As Dictionary(Of Integer, Double)
            On Error Resume Next

            Dim d As New Dictionary(Of Integer, Double)

            For Each c As clZonaConfinante In Me
                d.Add(c.Id, c.outINV_ZNR_Serra.Btr_x_Risc_2013)
            Next

            Return d

        End Function


        ''' <summary>
        ''' ritorna tutte le dispersioni definite per le zone confinanti
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDispersioni() As clCollezioneDispersioni_11300

            ' The result gets this collection's project and folder; the dispersions of all zones
            ' are appended in list order.
            Dim coll As New clCollezioneDispersioni_11300(progettocorrente, folderTemp)

            For Each z As clZonaConfinante In Me
                coll.AddRange(z.collDispersioni)
            Next

            Return coll

        End Function


        ''' <summary>
        ''' ordina sorts rows by IDZonaN; flagpav removes structures flagged Escludi once loading is
        ''' done, which only has an effect when dispersions were loaded too.
        ''' </summary>
        Public Sub RetrieveFromDB(ByVal connection As SqlCeConnection, Optional ByVal recuperaAncheDispersioni As Boolean = False, Optional ByVal ordina As Boolean = False,
                                  Optional ByVal flagpav As Boolean = False)
            ' A failing statement is skipped rather than thrown, so a read error leaves the list
            ' with whatever zones were added before it.
            On Error Resume Next

            ' Cleared first, so an empty or failed read never leaves zones from an earlier load in
            ' the list.
            Clear()

            Dim isConnectionLocal As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
                isConnectionLocal = True
            End If

            ' Gives up when there is no connection, or when it is Closed or Broken.
            If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return

            Dim sql As String = ""

            sql = "SELECT * FROM ZoneNonRiscaldate"

            If ordina = True Then sql += " ORDER BY IDZonaN ASC"

            Using sqlcomm = connection.CreateCommand
                sqlcomm.CommandText = sql
                Dim dataReader = sqlcomm.ExecuteReader
                While dataReader IsNot Nothing AndAlso dataReader.Read
                    Dim c As New clZonaConfinante(progettocorrente, folderTemp)
                    ' Each zone fills itself from the current row and, when asked, loads its
                    ' dispersions through the same connection while the reader is still open.
                    c.RecuperaDati(connection, dataReader, recuperaAncheDispersioni)
                    Me.Add(c)
                    c = Nothing
                End While
                dataReader.Close()
            End Using

            ' Exclusion runs after all zones are loaded, because it works on each zone's
            ' dispersion collection.
            If flagpav = True Then
                Escludi13370()
            End If

            ' Only a connection opened here is closed; one passed in by the caller stays open for
            ' further use.
            If isConnectionLocal = True Then
                connection.Close()
                connection = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Recupera dal DB le sole Edifici confinanti
        ''' </summary>
        ''' <param name="connection"></param>
        ''' <param name="recuperaAncheDispersioni"></param>
        ''' <remarks></remarks>
        Public Sub RetrieveFromDB_SoloEdificiConfinanti(ByVal connection As SqlCeConnection, Optional ByVal recuperaAncheDispersioni As Boolean = False)
            ' Errors are swallowed here as in RetrieveFromDB.
            On Error Resume Next

            Clear()

            Dim isConnectionLocal As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
                isConnectionLocal = True
            End If

            If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return

            ' Loads only rows with TipoZNRindex 2; RetrieveFromDB_ZNR_SerreSolari loads the
            ' complement, every row not equal to 2.
            Dim sql = "SELECT * FROM ZoneNonRiscaldate Where TipoZNRindex = 2"

            Using sqlcomm = connection.CreateCommand
                sqlcomm.CommandText = sql
                Dim dataReader = sqlcomm.ExecuteReader

                While dataReader IsNot Nothing AndAlso dataReader.Read

                    Dim c As New clZonaConfinante(progettocorrente, folderTemp)
                    c.RecuperaDati(connection, dataReader, recuperaAncheDispersioni)
                    Me.Add(c)
                    c = Nothing

                End While

                dataReader.Close()
            End Using

            If isConnectionLocal = True Then
                connection.Close()
                connection = Nothing
            End If

        End Sub

        ''' <summary>
        ''' carica solo le ZnR
        ''' </summary>
        ''' <param name="connection"></param>
        ''' <param name="recuperaAncheDispersioni"></param>
        ''' <remarks></remarks>
        Public Sub RetrieveFromDB_soloZNR(ByVal connection As SqlCeConnection, ByVal recuperaAncheDispersioni As Boolean)
            ' Errors are swallowed here as in RetrieveFromDB.
            On Error Resume Next

            Clear()

            Dim isConnectionLocal As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
                isConnectionLocal = True
            End If

            If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return

            ' Only TipoZNRindex 0 is loaded, so rows with any value other than 0 and 2 are picked
            ' up only by RetrieveFromDB_ZNR_SerreSolari or RetrieveFromDB.
            Dim sql = "SELECT * FROM ZoneNonRiscaldate Where TipoZNRindex = 0"

            Using sqlcomm = connection.CreateCommand
                sqlcomm.CommandText = sql
                Dim dataReader = sqlcomm.ExecuteReader

                While dataReader IsNot Nothing AndAlso dataReader.Read

                    Dim c As New clZonaConfinante(progettocorrente, folderTemp)
                    c.RecuperaDati(connection, dataReader, recuperaAncheDispersioni)
                    Me.Add(c)
                    c = Nothing

                End While

                dataReader.Close()
            End Using

            If isConnectionLocal = True Then
                connection.Close()
                connection = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Recupera le ZNR (con tipologia <> da Edificio confinante) e le Serre solari (nuovo elemento strutturale)
        ''' </summary>
        ''' <param name="connection"></param>
        ''' <param name="recuperaAncheDispersioni"></param>
        ''' <param name="EscludiStrutture13370"></param>
        ''' <remarks></remarks>
        Public Sub RetrieveFromDB_ZNR_SerreSolari(ByVal connection As SqlCeConnection, ByVal recuperaAncheDispersioni As Boolean,
                                                  Optional ByVal EscludiStrutture13370 As Boolean = False)

            ' Unlike the other loaders there is no On Error Resume Next, so read errors reach the
            ' caller.
            Clear()

            Dim isConnectionLocal As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(Programma.Nome_dbRelazioneCorrente(folderTemp))
                isConnectionLocal = True
            End If

            If Not (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Closed) OrElse connection.State = ConnectionState.Broken Then Return

            Dim sql = "SELECT * FROM ZoneNonRiscaldate Where TipoZNRindex <> 2"

            ' The Try exists so that a locally opened connection is closed before the exception is
            ' rethrown.
            Try
                Using sqlcomm = connection.CreateCommand
                    sqlcomm.CommandText = sql
                    ' Using disposes the reader even when reading a row throws.
                    Using dataReader = sqlcomm.ExecuteReader

                        While dataReader.Read

                            Dim c As New clZonaConfinante(progettocorrente, folderTemp)
                            c.RecuperaDati(connection, dataReader, recuperaAncheDispersioni)
                            Me.Add(c)
                            c = Nothing

                        End While

                        dataReader.Close()
                    End Using
                End Using
            Catch
                ' A connection supplied by the caller is left open on error; only a local one is
                ' closed.
                If isConnectionLocal = True Then connection.Close()
                Throw
            End Try

            If EscludiStrutture13370 = True Then
                Escludi13370()
            End If

            If isConnectionLocal = True Then
                connection.Close()
                connection = Nothing
            End If

        End Sub

        ''' <summary>
        ''' escludi le strutture presenti nella Zona confinante dal calcolo secondo la UNI 11300
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Escludi13370()

            ' For each zone, dispersions with Escludi set are removed from its collDispersioni; an
            ' exception is logged and stops the remaining zones from being processed.
            Try
                For i = 0 To Me.Count - 1
                    Dim collD As clCollezioneDispersioni_11300 = Me(i).collDispersioni
                    collD.RemoveAll(Function(p) p.Escludi = True)
                Next
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Builds an unheated zone on the global project, derives btr,x and the neighbouring-space
        ''' index from the name, writes it to File_DB and returns the zone's Id after the write.
        ''' </summary>
        Public Shared Function CreaZonaNC(ByVal nome As String, ByVal VNetto As Double, ByVal indexAmbienteConfinante As Integer) As Integer

            Dim z As New clZonaConfinante(ClGlobal.prog, ClGlobal.folderTemp)

            z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA

            z.Descrizione = nome
            z.ColoreFill = 0
            z.VolumeNetto = VNetto
            z.boolGeometriaGrafica = False
            z.indexCmbRicambi = 0
            z.RicambiAria = 0
            ' The test is a case-insensitive substring match checked in order: "Sottotetto nord"
            ' gives 0.9 and index 8, "Box garage" gives 0.8 and index 6, anything else 0.4 and
            ' index 1; "Cantina sottotetto" gets 0.9 because the first test wins.
            If nome.ToLower.Contains("sottotetto") Then
                z.Btr_x_input = 0.9
                z.listindexAmbienteConfinante = 8
            ElseIf nome.ToLower.Contains("cantina") Or nome.ToLower.Contains("garage") Then
                z.Btr_x_input = 0.8
                z.listindexAmbienteConfinante = 6
            Else
                z.Btr_x_input = 0.4
                z.listindexAmbienteConfinante = 1
            End If
            z.EscludiRaffrescamento_SerreSolari = False
            z.ConsideraApportiSolari = False
            z.SettaAmbienteConfinante(indexAmbienteConfinante)

            z.WriteOnDB(Nothing, ClGlobal.File_DB)

            Return z.Id

        End Function


        ''' <summary>
        ''' Creazione, fedele a desktop, del comportamento originario in occasione di click
        ''' contestuale una Nuova zona non riscaldata. 
        ''' </summary>
        Public Shared Function CreaZonaConfinanteStandard(ByVal indexAmbienteConfinante As Integer) As Integer

            ' Builds a zone with the default values used for a new unheated zone, names it after
            ' the chosen neighbouring-space index, writes it to File_DB and returns its Id.
            Dim z As New clZonaConfinante(ClGlobal.prog, ClGlobal.folderTemp)

            z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
            z.ColoreFill = 0
            z.VolumeNetto = 0
            z.boolGeometriaGrafica = False
            z.indexCmbRicambi = 0
            z.RicambiAria = 0
            z.EscludiRaffrescamento_SerreSolari = False
            z.ConsideraApportiSolari = False
            z.SettaAmbienteConfinante(indexAmbienteConfinante)

            ' Index 0 also changes the type to a heated neighbouring building; indexes outside 0
            ' to 11 leave Descrizione as it was.
            Select Case indexAmbienteConfinante

                Case 0
                    z.Descrizione = "Edificio confinante"
                    z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE

                Case 1
                    z.Descrizione = "Vano scale"
                Case 2
                    z.Descrizione = "Locale non riscaldato"
                Case 3
                    z.Descrizione = "Locale non riscaldato"
                Case 4
                    z.Descrizione = "Locale non riscaldato"
                Case 5
                    z.Descrizione = "Garage"
                Case 6
                    z.Descrizione = "Cantina"
                Case 7
                    z.Descrizione = "Sottotetto senza rivestimento"
                Case 8
                    z.Descrizione = "Sottotetto non isolato"
                Case 9
                    z.Descrizione = "Sottotetto isolato"
                Case 10
                    z.Descrizione = "Area interna di circolazione"
                Case 11
                    z.Descrizione = "Area interna di circolazione"
            End Select

            ' Appends the current Btr_x_input to the name; with 0.5, "Cantina" becomes "Cantina
            ' (btr,x=0.5)", and String.Format uses the current culture, so the decimal separator
            ' may be a comma.
            z.Descrizione += String.Format(" (btr,x={0})", z.Btr_x_input)

            z.WriteOnDB(Nothing, ClGlobal.File_DB)

            Return z.Id

        End Function

        ''' <summary>
        ''' Creates a heated neighbouring building with the given name and zero volume, writes it to
        ''' File_DB and returns its Id.
        ''' </summary>
        Public Shared Function CreaEdificioConfinante(ByVal nome As String) As Integer

            Dim z As New clZonaConfinante(ClGlobal.prog, ClGlobal.folderTemp)

            z.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE

            z.Descrizione = nome
            z.ColoreFill = 0
            z.VolumeNetto = 0
            z.boolGeometriaGrafica = False
            z.indexCmbRicambi = 0
            z.RicambiAria = 0
            z.EscludiRaffrescamento_SerreSolari = False
            z.ConsideraApportiSolari = False

            ' Index 0 is the same neighbouring-space index CreaZonaConfinanteStandard uses for a
            ' neighbouring building.
            z.SettaAmbienteConfinante(0)

            z.WriteOnDB(Nothing, ClGlobal.File_DB)

            Return z.Id

        End Function

        ''' <summary>
        ''' Reads every zone Id and description first, closes the connection, and only then calls
        ''' EliminaTracceZonaConfinante for each zone against File_DB; having no declared return
        ''' type, it returns Nothing as Object.
        ''' </summary>
        Public Shared Function PulisciZoneConfinanti()
            ' A zone whose cleanup fails is skipped and the loop moves on to the next Id.
            On Error Resume Next

            Dim conn As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)

            Dim collID As New List(Of Integer)
            Dim collNomi As New Dictionary(Of Integer, String)

            Using sc = conn.CreateCommand

                sc.CommandText = "SELECT idZonaN,descrizione FROM ZoneNonRiscaldate"

                Dim dr = sc.ExecuteReader

                While dr IsNot Nothing AndAlso dr.Read

                    collID.Add(CInt(dr.Item("idZonaN")))
                    collNomi.Add(CInt(dr.Item("idZonaN")), CStr(dr.Item("descrizione")))

                End While

                dr.Close()

            End Using

            ' The connection is closed before the deletion loop, so no reader or connection from
            ' this method is open while the traces are removed.
            conn.Close()

            For Each idZona As Integer In collID
                clZonaConfinante.EliminaTracceZonaConfinante(ClGlobal.edificio, ClGlobal.prog, idZona, collNomi(idZona), ClGlobal.File_DB)
            Next

        End Function

        ''' <summary>
        ''' Le ZR definite stavano solo nel File_DB locale, questa funzinoe è la versino che accetta anche
        ''' stringa db su cui operare.
        ''' </summary>
        Public Shared Function PulisciZoneConfinanti(ByVal nomedb As String)
            ' Same steps as the overload above, but reading and cleanup both use the database
            ' named by nomedb, opened through getConnectionWrite.
            On Error Resume Next


            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)

            Dim collID As New List(Of Integer)
            Dim collNomi As New Dictionary(Of Integer, String)

            Using sc = conn.CreateCommand

                sc.CommandText = "SELECT idZonaN,descrizione FROM ZoneNonRiscaldate"

                Dim dr = sc.ExecuteReader

                While dr IsNot Nothing AndAlso dr.Read

                    collID.Add(CInt(dr.Item("idZonaN")))
                    collNomi.Add(CInt(dr.Item("idZonaN")), CStr(dr.Item("descrizione")))

                End While

                dr.Close()

            End Using

            conn.Close()

            For Each idZona As Integer In collID
                clZonaConfinante.EliminaTracceZonaConfinante(ClGlobal.edificio, ClGlobal.prog, idZona, collNomi(idZona), nomedb)
            Next

            conn.Close()

        End Function

        ''' <summary>
        ''' Each zone is cloned on its own, while the new collection shares the same project object
        ''' and folder as the source.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone

            Dim collClone As New clCollezione_ZoneConfinanti(progettocorrente, folderTemp)

            For Each c In Me
                collClone.Add(c.Clone)
            Next

            ' Sets the project on every cloned zone so they all point to the same project as the
            ' source collection.
            collClone.SettaProgettoCorrente(progettocorrente)

            Return collClone

        End Function

    End Class

End Namespace

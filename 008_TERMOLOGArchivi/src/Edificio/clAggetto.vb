' Stores window shading elements (external obstructions, horizontal and vertical overhangs, and
' related kinds) in the Aggetti table of a SQL Server Compact database, and round-trips them
' through XML. clAggetto holds one element: RecuperaDati fills it from a reader row, SalvaDati
' builds the INSERT or UPDATE text that WriteOnDB runs, and the readFromDB overloads load a single
' row by description or by id. clCollezioneAggetti_11300 loads the whole table in description
' order, calling RecuperaDati once per row, and deletes one row or every row. Each element kind
' keeps its values in its own three columns (x_1..x_3, a_2/b_2/h_2, b_3/c_3/d_3), and for the
' obstruction and overhang kinds, saving and loading zero the other kinds' fields. Database
' methods run under On Error Resume Next, so failures reach callers as return values rather than
' exceptions.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.Edificio
    ''' <summary>
    ''' Typed list of shading elements, filled from the Aggetti table by RetrieveFromDB.
    ''' </summary>
    Public Class clCollezioneAggetti_11300
        Inherits List(Of clAggetto)


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Linear scan using exact, case-sensitive string equality on descrizione; returns the
        ''' first match, or Nothing when no element matches or the list is empty.
        ''' </summary>
        Public Function FindByDesc(ByVal Nome As String) As clAggetto
            For Each elemento As clAggetto In Me
                If elemento.descrizione = Nome Then
                    Return elemento
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' Add, Item and Remove only forward to the base List members, so they behave exactly like
        ''' the List(Of clAggetto) versions.
        ''' </summary>
        Public Overloads Sub Add(ByVal item As clAggetto)
            MyBase.Add(item)
        End Sub

        Default Public Overloads Property Item(ByVal index As Integer) As clAggetto
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal Value As clAggetto)
                MyBase.Item(index) = Value
            End Set
        End Property

        Public Overloads Function Remove(ByVal item As clAggetto) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Opens its own read connection from the database name, builds one clAggetto per row with
        ''' RecuperaDati, and closes the connection before returning. Rows come back sorted by
        ''' Descrizione, so the list order follows the stored descriptions.
        ''' </summary>
        Public Shared Function RetrieveFromDB(ByVal nomeDB As String) As clCollezioneAggetti_11300

            ' Errors are not raised to the caller; the returned list holds only the rows read
            ' before any failure and may be empty.
            On Error Resume Next

            Dim c1 As New clCollezioneAggetti_11300
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using command As SqlCeCommand = connection.CreateCommand()
                command.CommandText = "SELECT * FROM Aggetti ORDER BY Descrizione"

                Dim rs As SqlCeDataReader = command.ExecuteReader()
                While rs.Read()
                    Dim c As New clAggetto()
                    c.RecuperaDati(rs)
                    c1.Add(c)
                End While
                rs.Close()
            End Using
            connection.Close()
            Return c1

        End Function

        ''' <summary>
        ''' A negative id deletes every row in Aggetti; any other id, zero included, deletes only
        ''' the row with that id. Returns True when the delete ran without error.
        ''' </summary>
        Public Shared Function Elimina(ByVal pathDBSuCuiLavorare As String, ByVal id As Integer) As Boolean

            On Error Resume Next

            ' Deleting needs the write connection, not the read connection used by the loaders.
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(pathDBSuCuiLavorare)

            Dim errore As String

            ' Clearing Err first means only an error raised from here on can make the result
            ' False.
            Err().Clear()

            ' The two placeholders are either both empty or " WHERE id=" and the id; for id 7 the
            ' text becomes "DELETE FROM Aggetti WHERE id=7", and for id -1 it becomes "DELETE FROM
            ' Aggetti".
            Dim testoQuery As String = "DELETE FROM Aggetti{0}{1}"
            If id < 0 Then
                testoQuery = String.Format(testoQuery, "", "")
            Else
                testoQuery = String.Format(testoQuery, " WHERE id=", id.ToString)
            End If

            Using command As SqlCeCommand = connection.CreateCommand()
                command.CommandText = testoQuery
                command.ExecuteNonQuery()
            End Using

            ' The error text is captured before Close, so a failure while closing the connection
            ' does not change the result.
            errore = Err().Description

            connection.Close()

            Elimina = (errore = "")

        End Function

    End Class
    ''' <summary>
    ''' Un Aggetto può essere:
    ''' - un ostruzione esterna
    ''' - un aggetto orizzontale
    ''' - un aggetto verticale
    ''' ciascuno di questi elementi portà "stare" a sinistra, oppure a destra di una finestra
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clAggetto
        Implements IXmlSerializable

        ''' <summary>
        ''' Values are stored as integers in the tipo column and the tipo XML attribute, so existing
        ''' numbers must not be renumbered.
        ''' </summary>
        Public Enum e_TIPOAGGETTO
            OSTRUZIONE_ESTERNA = 1
            AGGETTO_ORIZZONTALE = 2
            AGGETTO_VERTICALE_SINISTRO = 3
            AGGETTO_VERTICALE_DESTRO = 4
            ALBERO = 5
            ' named by 021's overhang panel: the external obstruction of a photovoltaic field
            OstruzioneEsternaPV = 6
        End Enum

        ''' <summary>
        ''' Zero marks an element not yet saved: WriteOnDB inserts when Id is 0 and updates
        ''' otherwise, then stores the new identity here after an insert.
        ''' </summary>
        Public Id As Integer = 0
        Public descrizione As String = ""
        Public tipoAggetto As e_TIPOAGGETTO = e_TIPOAGGETTO.OSTRUZIONE_ESTERNA

        ' x serializer
        Public bool_AggettiSuParete_OstruzioneDatiGeo As Boolean = True


        'ostruzione esterna
        Public OstruzioneEsterna_Angolo As Single
        ''' <summary>
        ''' OstruzioneEsterna_Angolo, _d and _h map to columns and XML elements x_1, x_2 and x_3.
        ''' </summary>
        Public OstruzioneEsterna_d As Single
        Public OstruzioneEsterna_h As Single
        'aggetto orizzontale
        Public AggettoOrizzontale_a As Single
        ''' <summary>
        ''' AggettoOrizzontale_a, _b and _H map to a_2, b_2 and h_2; b is the depth and a + H/2 the
        ''' distance used for the angle.
        ''' </summary>
        Public AggettoOrizzontale_b As Single
        Public AggettoOrizzontale_H As Single
        'aggetto verticale
        Public AggettoVerticale_B As Single
        ''' <summary>
        ''' AggettoVerticale_B, _c and _d map to b_3, c_3 and d_3; d is the depth and c + B/2 the
        ''' distance used for the angle.
        ''' </summary>
        Public AggettoVerticale_c As Single
        Public AggettoVerticale_d As Single
        ''' <summary>
        ''' Both integers are saved to and loaded from the database only; WriteXml and ReadXml do
        ''' not carry them.
        ''' </summary>
        Public indexConsideraOstacolo As Integer
        Public consideraOstacolo As Integer
        ''' <summary>
        ''' Note and Immagine travel only through XML; no SQL text here reads or writes them.
        ''' </summary>
        Public Note As String = ""
        Public Immagine As String = ""

#Region "proprietà calcolate"

        ''' <summary>
        ''' Greek letter used as the angle label in Testo_Griglia; ALBERO, OstruzioneEsternaPV and
        ''' any other value give an empty string.
        ''' </summary>
        Public ReadOnly Property Prefisso As String
            Get
                Dim str As String = String.Empty
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA : str = "θ"
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE : str = "α"
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO : str = "β"
                End Select
                Return str
            End Get
        End Property

        ''' <summary>
        ''' Obstructions and ALBERO return the entered angle from x_1 as is; overhangs compute it
        ''' from depth and distance; any other type, OstruzioneEsternaPV included, gives 0.
        ''' </summary>
        Public ReadOnly Property Angolo As Double
            Get
                Select Case tipoAggetto
                    Case clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, e_TIPOAGGETTO.ALBERO
                        Return OstruzioneEsterna_Angolo
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE,
                         e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO,
                         e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        Return CalcolaAngolo_Aggetto_H_e_V()
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Depth of the overhang, the opposite side of the right triangle whose angle
        ''' CalcolaAngolo_Aggetto_H_e_V returns.
        ''' </summary>
        Private ReadOnly Property Profondita_Aggetto_H_e_V As Double
            Get
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                        Return 0
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        Return AggettoOrizzontale_b
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO,
                         e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        Return AggettoVerticale_d
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Distance from the overhang to the middle of the opening: the offset plus half the
        ''' opening size. With a = 0.2 and H = 1.2 this gives 0.2 + 0.6 = 0.8.
        ''' </summary>
        Private ReadOnly Property Distanza_Aggetto_H_e_V As Double
            Get
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                        Return 0
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        Return AggettoOrizzontale_a + AggettoOrizzontale_H / 2
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO,
                         e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        Return AggettoVerticale_c + AggettoVerticale_B / 2
                    Case Else
                        Return 0
                End Select
            End Get
        End Property

#End Region

        ''' <summary>
        ''' One-line summary shown in a grid. For a horizontal overhang with a=0.2, b=0.5, H=1.2 it
        ''' reads "a=0.20 b=0.50 H=1.20 [α=32.0°]". Format follows the current culture, so the
        ''' decimal separator may be a comma; ALBERO and OstruzioneEsternaPV produce an empty
        ''' string.
        ''' </summary>
        Public Function Testo_Griglia() As String
            On Error Resume Next
            Dim Ris As String = ""
            Select Case tipoAggetto
                Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                    Ris = Prefisso & "=" & Format(Angolo, "0.0") & "°"
                Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    Ris = "a=" & Format(AggettoOrizzontale_a, "0.00")
                    Ris &= " b=" & Format(AggettoOrizzontale_b, "0.00")
                    Ris &= " H=" & Format(AggettoOrizzontale_H, "0.00")
                    Ris &= " [" & Prefisso & "=" & Format(Angolo, "0.0") & "°]"
                Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO,
                     e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    ' B is printed with one decimal while c and d use two.
                    Ris = "B=" & Format(AggettoVerticale_B, "0.0")
                    Ris &= " c=" & Format(AggettoVerticale_c, "0.00")
                    Ris &= " d=" & Format(AggettoVerticale_d, "0.00")
                    Ris &= " [" & Prefisso & "=" & Format(Angolo, "0.0") & "°]"
            End Select
            Return Ris
        End Function

        ''' <summary>
        ''' Returns the angle in degrees, atan(depth / distance) * 180 / π. With depth 0.5 and
        ''' distance 0.8, atan(0.625) ≈ 0.5586 rad ≈ 32.0°.
        ''' </summary>
        Private Function CalcolaAngolo_Aggetto_H_e_V() As Double
            On Error Resume Next
            ' Depth and distance both zero would be 0/0, which gives NaN, so 0 is returned
            ' instead. A positive depth with zero distance gives +Infinity, and atan of that is
            ' 90°.
            If Profondita_Aggetto_H_e_V = 0 And Distanza_Aggetto_H_e_V = 0 Then
                Return 0
            End If
            CalcolaAngolo_Aggetto_H_e_V = Math.Atan(Profondita_Aggetto_H_e_V / Distanza_Aggetto_H_e_V) * 180 / Math.PI
        End Function

        ''' <summary>
        ''' Only builds the SQL text; WriteOnDB executes it. Numbers go through Str, which always
        ''' uses a period as decimal separator and puts a leading space before non-negative values,
        ''' hence the Trim.
        ''' </summary>
        Public Function SalvaDati(ByVal nuova As Boolean) As String
            On Error Resume Next

            Dim strquery As New System.Text.StringBuilder

            If nuova Then
                ' The insert lists the five common columns plus the three columns of this
                ' element's type, and the VALUES below follow the same order.
                strquery.Append("INSERT INTO [Aggetti] (descrizione,tipo,datigeo,indexConsideraOstacolo,consideraOstacolo,")
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, e_TIPOAGGETTO.ALBERO : strquery.Append("x_1,x_2,x_3) VALUES (")
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE : strquery.Append("a_2,b_2,h_2) VALUES (")
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO : strquery.Append("b_3,c_3,d_3) VALUES (")
                End Select
                ' Doubling single quotes keeps a description such as "Nord's" inside the SQL
                ' string literal.
                strquery.Append("'" & Replace(descrizione, "'", "''") & "',")
                strquery.Append(CInt(tipoAggetto).ToString)
                strquery.Append(",")
                ' The Boolean is stored as 1 or 0 in the datigeo column.
                strquery.Append(IIf(bool_AggettiSuParete_OstruzioneDatiGeo, "1", "0"))
                strquery.Append(",")
                strquery.Append(indexConsideraOstacolo)
                strquery.Append(",")
                strquery.Append(consideraOstacolo)
                strquery.Append(",")
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, e_TIPOAGGETTO.ALBERO
                        strquery.Append(Str(OstruzioneEsterna_Angolo).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(OstruzioneEsterna_d).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(OstruzioneEsterna_h).Trim)
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        strquery.Append(Str(AggettoOrizzontale_a).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(AggettoOrizzontale_b).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(AggettoOrizzontale_H).Trim)
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        strquery.Append(Str(AggettoVerticale_B).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(AggettoVerticale_c).Trim)
                        strquery.Append(",")
                        strquery.Append(Str(AggettoVerticale_d).Trim)
                End Select
                strquery.Append(")")
            Else
                ' The update also writes zeros to the six columns of the other types, so a row
                ' whose type was changed keeps no leftover values from its old type.
                strquery.Append("UPDATE [Aggetti] SET ")
                strquery.Append("descrizione='" & Replace(descrizione, "'", "''") & "'")
                strquery.Append(",")
                strquery.Append("tipo=" & CInt(tipoAggetto).ToString)
                strquery.Append(",")
                strquery.Append("datigeo=" & IIf(bool_AggettiSuParete_OstruzioneDatiGeo, "1", "0"))
                strquery.Append(",")
                strquery.Append("indexConsideraOstacolo=" & indexConsideraOstacolo)
                strquery.Append(",")
                strquery.Append("consideraOstacolo=" & consideraOstacolo)
                strquery.Append(",")
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, e_TIPOAGGETTO.ALBERO
                        strquery.Append("x_1=" & Str(OstruzioneEsterna_Angolo).Trim)
                        strquery.Append(",")
                        strquery.Append("x_2=" & Str(OstruzioneEsterna_d).Trim)
                        strquery.Append(",")
                        strquery.Append("x_3=" & Str(OstruzioneEsterna_h).Trim)
                        strquery.Append(",")
                        strquery.Append("a_2=0,")
                        strquery.Append("b_2=0,")
                        strquery.Append("h_2=0,")
                        strquery.Append("b_3=0,")
                        strquery.Append("c_3=0,")
                        strquery.Append("d_3=0")
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        strquery.Append("a_2=" & Str(AggettoOrizzontale_a).Trim)
                        strquery.Append(",")
                        strquery.Append("b_2=" & Str(AggettoOrizzontale_b).Trim)
                        strquery.Append(",")
                        strquery.Append("h_2=" & Str(AggettoOrizzontale_H).Trim)
                        strquery.Append(",")
                        strquery.Append("x_1=0,")
                        strquery.Append("x_2=0,")
                        strquery.Append("x_3=0,")
                        strquery.Append("b_3=0,")
                        strquery.Append("c_3=0,")
                        strquery.Append("d_3=0")
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        strquery.Append("b_3=" & Str(AggettoVerticale_B).Trim)
                        strquery.Append(",")
                        strquery.Append("c_3=" & Str(AggettoVerticale_c).Trim)
                        strquery.Append(",")
                        strquery.Append("d_3=" & Str(AggettoVerticale_d).Trim)
                        strquery.Append(",")
                        strquery.Append("a_2=0,")
                        strquery.Append("b_2=0,")
                        strquery.Append("h_2=0,")
                        strquery.Append("x_1=0,")
                        strquery.Append("x_2=0,")
                        strquery.Append("x_3=0")
                End Select
                ' Updates exactly the row whose id matches this element's Id.
                strquery.Append(" WHERE id=" & Id.ToString)
            End If

            Return strquery.ToString

        End Function

        ''' <summary>
        ''' True when another row already has this description. When editing, pass the element's own
        ''' id so that its row is not counted; with 0 or a negative value every matching row counts.
        ''' </summary>
        Public Shared Function EsisteGiaAggettoConQuestoNome(ByVal connection As SqlCeConnection, ByVal nomeDB As String, ByVal descrizione As String, Optional ByVal IDAggetto_SeStoModificando As Integer = 0) As Boolean

            On Error Resume Next

            Dim risultato As Boolean
            Dim verificoConCuiLavorare As Boolean

            ' A connection opened here is closed before returning; a connection passed in by the
            ' caller is left open.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                verificoConCuiLavorare = True
            End If

            ' A closed or broken connection skips the query and gives False, the same answer as
            ' "name not in use".
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
                Using command As SqlCeCommand = connection.CreateCommand()
                    ' The description goes through controlloStringaDaRegistrare before being
                    ' placed in the literal, where SalvaDati uses a plain quote-doubling Replace
                    ' instead.
                    command.CommandText = "SELECT count(*) as conta FROM Aggetti WHERE Descrizione = '" & TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(descrizione, False) & "'"
                    If IDAggetto_SeStoModificando > 0 Then
                        command.CommandText &= " AND ID <>" & IDAggetto_SeStoModificando
                    End If
                    Dim conta As Integer = command.ExecuteScalar
                    risultato = conta <> 0

                End Using

                If verificoConCuiLavorare Then
                    connection.Close()
                End If
                Return risultato
            End If

            Return False

        End Function

        ''' <summary>
        ''' Loads into this instance the first row whose description equals the given text and
        ''' returns True; returns False when no row matches.
        ''' </summary>
        Public Function readFromDB(ByVal connection As SqlCeConnection, ByVal nomeDB As String, ByVal descrizione As String) As Boolean

            On Error Resume Next

            Dim Found As Boolean = False
            Dim verificoConCuiLavorare As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                verificoConCuiLavorare = True
            End If
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then

                ' When more than one row has the description, only the first row the reader
                ' returns is loaded.
                Using command As SqlCeCommand = connection.CreateCommand()
                    command.CommandText = "SELECT * FROM Aggetti WHERE descrizione = '" & TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(descrizione, False) & "'"
                    Dim rs As SqlCeDataReader = command.ExecuteReader()
                    If rs.Read() Then
                        RecuperaDati(rs)
                        Found = True
                    End If
                    rs.Close()
                End Using

                If verificoConCuiLavorare Then
                    connection.Close()
                End If

                Return Found

            End If

            ' Reached only when the connection is not usable; Nothing converted to Boolean is
            ' False.
            Return Nothing

        End Function

        ''' <summary>
        ''' Same flow as the description overload, matching on the numeric id instead; Found stays
        ''' at its default False when no row exists.
        ''' </summary>
        Public Function readFromDB(ByVal connection As SqlCeConnection, ByVal nomeDB As String, ByVal id As Integer) As Boolean

            On Error Resume Next

            Dim Found As Boolean
            Dim verificoConCuiLavorare As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                verificoConCuiLavorare = True
            End If
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then

                Using command As SqlCeCommand = connection.CreateCommand()
                    command.CommandText = "SELECT * FROM Aggetti WHERE id=" & id
                    Dim rs As SqlCeDataReader = command.ExecuteReader()
                    If rs.Read() Then
                        RecuperaDati(rs)
                        Found = True
                    End If
                    rs.Close()

                End Using

                If verificoConCuiLavorare Then
                    connection.Close()
                End If
                Return Found

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Inserts when Id is 0 and updates otherwise, using the write connection when none is
        ''' supplied. Returns True when the statement, and for an insert the identity query, raised
        ''' no error.
        ''' </summary>
        Public Function WriteOnDB(ByVal connection As SqlCeConnection, ByVal nomeDB As String) As Boolean

            On Error Resume Next

            Dim verificoConCuiLavorare As Boolean
            Dim nuova As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                verificoConCuiLavorare = True
            End If
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then

                ' Decided before the query runs, since after an insert Id is set to the new key.
                nuova = Id = 0

                ' Zeroing the other types' fields keeps memory in line with the stored row. ALBERO
                ' and OstruzioneEsternaPV have no case here, so their other fields stay as they
                ' are in memory.
                Select Case tipoAggetto
                    Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                        AggettoOrizzontale_a = 0
                        AggettoOrizzontale_b = 0
                        AggettoOrizzontale_H = 0
                        AggettoVerticale_B = 0
                        AggettoVerticale_c = 0
                        AggettoVerticale_d = 0
                    Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                        OstruzioneEsterna_Angolo = 0
                        OstruzioneEsterna_d = 0
                        OstruzioneEsterna_h = 0
                        AggettoVerticale_B = 0
                        AggettoVerticale_c = 0
                        AggettoVerticale_d = 0
                    Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                        OstruzioneEsterna_Angolo = 0
                        OstruzioneEsterna_d = 0
                        OstruzioneEsterna_h = 0
                        AggettoOrizzontale_a = 0
                        AggettoOrizzontale_b = 0
                        AggettoOrizzontale_H = 0
                End Select

                Dim strquery As String = SalvaDati(nuova)
                ' Cleared after SalvaDati so that only errors from executing the statement decide
                ' the result.
                Err().Clear()

                Using command As SqlCeCommand = connection.CreateCommand()
                    command.CommandText = strquery
                    command.ExecuteNonQuery()
                    ' The identity is read on the same connection right after the insert, and only
                    ' when the insert succeeded; otherwise Id stays 0.
                    If nuova AndAlso Err().Number = 0 Then
                        command.CommandText = "SELECT @@IDENTITY"
                        Id = command.ExecuteScalar
                    End If
                End Using

                ' Errors from the execution or the identity query make this False; closing the
                ' connection comes after and does not affect it.
                Dim salvato As Boolean = (Err().Number = 0)

                If verificoConCuiLavorare Then
                    connection.Close()
                End If
                Return salvato

            End If

            Return False

        End Function

        ''' <summary>
        ''' Fills this instance from the reader's current row, so the caller must have called Read
        ''' first. Null columns leave the matching field unchanged.
        ''' </summary>
        Public Sub RecuperaDati(ByVal rs As SqlCeDataReader)

            On Error Resume Next

            Id = rs("id")
            ' tipo must be read before the Select Case blocks below, because they choose which
            ' columns to load and which fields to zero.
            If rs("tipo") IsNot DBNull.Value Then
                tipoAggetto = CType(rs("tipo"), e_TIPOAGGETTO)
            End If
            If rs("descrizione") IsNot DBNull.Value Then
                descrizione = rs("descrizione")
            End If
            If rs("indexConsideraOstacolo") IsNot DBNull.Value Then
                indexConsideraOstacolo = rs("indexConsideraOstacolo")
            End If
            If rs("consideraOstacolo") IsNot DBNull.Value Then
                consideraOstacolo = rs("consideraOstacolo")
            End If
            ' A type with no case here leaves all measurement fields as they
            ' were.
            Select Case tipoAggetto
                Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, e_TIPOAGGETTO.ALBERO
                    If rs("x_1") IsNot DBNull.Value Then
                        OstruzioneEsterna_Angolo = rs("x_1")
                    End If
                    If rs("x_2") IsNot DBNull.Value Then
                        OstruzioneEsterna_d = rs("x_2")
                    End If
                    If rs("x_3") IsNot DBNull.Value Then
                        OstruzioneEsterna_h = rs("x_3")
                    End If
                Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    If rs("a_2") IsNot DBNull.Value Then
                        AggettoOrizzontale_a = rs("a_2")
                    End If
                    If rs("b_2") IsNot DBNull.Value Then
                        AggettoOrizzontale_b = rs("b_2")
                    End If
                    If rs("h_2") IsNot DBNull.Value Then
                        AggettoOrizzontale_H = rs("h_2")
                    End If

                Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    If rs("b_3") IsNot DBNull.Value Then
                        AggettoVerticale_B = rs("b_3")
                    End If
                    If rs("c_3") IsNot DBNull.Value Then
                        AggettoVerticale_c = rs("c_3")
                    End If
                    If rs("d_3") IsNot DBNull.Value Then
                        AggettoVerticale_d = rs("d_3")
                    End If
            End Select
            ' When one instance is reused for rows of different types, this clears values left
            ' over from the previous type; ALBERO has no case, so its other fields are kept.
            Select Case tipoAggetto
                Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                    AggettoOrizzontale_a = 0
                    AggettoOrizzontale_b = 0
                    AggettoOrizzontale_H = 0
                    AggettoVerticale_B = 0
                    AggettoVerticale_c = 0
                    AggettoVerticale_d = 0
                Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    OstruzioneEsterna_Angolo = 0
                    OstruzioneEsterna_d = 0
                    OstruzioneEsterna_h = 0
                    AggettoVerticale_B = 0
                    AggettoVerticale_c = 0
                    AggettoVerticale_d = 0
                Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    OstruzioneEsterna_Angolo = 0
                    OstruzioneEsterna_d = 0
                    OstruzioneEsterna_h = 0
                    AggettoOrizzontale_a = 0
                    AggettoOrizzontale_b = 0
                    AggettoOrizzontale_H = 0
            End Select

            ' The datigeo value is read last, after any type-specific handling.
            If rs("DATIGEO") IsNot DBNull.Value Then
                bool_AggettiSuParete_OstruzioneDatiGeo = rs("DATIGEO")
            End If

        End Sub

        ''' <summary>
        ''' Returns Nothing, as IXmlSerializable allows when no schema is provided.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function


        ''' <summary>
        ''' Acts only when the reader is on an "Aggetto" element. Id, descrizione and tipo come from
        ''' attributes; the children must appear in exactly the order WriteXml writes them, because
        ''' each ReadElementString expects the next element by name.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "Aggetto" Then
                Id = reader.GetAttribute("Id")
                descrizione = reader.GetAttribute("descrizione")
                ' The numeric code in the attribute text is converted to the enum, so "2" becomes
                ' AGGETTO_ORIZZONTALE.
                tipoAggetto = reader.GetAttribute("tipo")

                reader.ReadStartElement("Aggetto")
                ' Val always reads a period as decimal separator, matching the Str output of
                ' WriteXml; a text that is empty or not a number gives 0.
                OstruzioneEsterna_Angolo = Val(reader.ReadElementString("x_1"))

                ' Unlike RecuperaDati, every type's fields are loaded here whatever tipoAggetto
                ' says.
                AggettoOrizzontale_a = Val(reader.ReadElementString("a_2"))
                AggettoOrizzontale_b = Val(reader.ReadElementString("b_2"))
                AggettoOrizzontale_H = Val(reader.ReadElementString("h_2"))

                AggettoVerticale_B = Val(reader.ReadElementString("b_3"))
                AggettoVerticale_c = Val(reader.ReadElementString("c_3"))
                AggettoVerticale_d = Val(reader.ReadElementString("d_3"))

                ' The text written by WriteXml, such as "True" or "False", is converted back to
                ' Boolean.
                bool_AggettiSuParete_OstruzioneDatiGeo = reader.ReadElementString("DatiGeo")
                OstruzioneEsterna_d = Val(reader.ReadElementString("x_2"))
                OstruzioneEsterna_h = Val(reader.ReadElementString("x_3"))
                Note = reader.ReadElementString("Note")
                Immagine = reader.ReadElementString("Immagine")

                ' Consumes the closing tag only when the reader is actually positioned on it.
                If reader.Name = "Aggetto" Then
                    reader.ReadEndElement()
                End If

            End If

        End Sub

        ''' <summary>
        ''' Writes one "Aggetto" element with Id, descrizione and tipo as attributes, then every
        ''' measurement field whatever the type. Element order must match what ReadXml expects.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Aggetto")
            writer.WriteAttributeString("Id", Id)
            writer.WriteAttributeString("descrizione", descrizione)
            ' The enum is written as its integer code, so ReadXml can convert it back.
            writer.WriteAttributeString("tipo", CInt(tipoAggetto))
            ' Str writes a period decimal separator with no culture dependence, matching the Val
            ' calls in ReadXml.
            writer.WriteElementString("x_1", Str(OstruzioneEsterna_Angolo).Trim)

            writer.WriteElementString("a_2", Str(AggettoOrizzontale_a).Trim)
            writer.WriteElementString("b_2", Str(AggettoOrizzontale_b).Trim)
            writer.WriteElementString("h_2", Str(AggettoOrizzontale_H).Trim)

            writer.WriteElementString("b_3", Str(AggettoVerticale_B).Trim)
            writer.WriteElementString("c_3", Str(AggettoVerticale_c).Trim)
            writer.WriteElementString("d_3", Str(AggettoVerticale_d).Trim)

            ' The Boolean becomes the text "True" or "False".
            writer.WriteElementString("DatiGeo", bool_AggettiSuParete_OstruzioneDatiGeo)
            writer.WriteElementString("x_2", Str(OstruzioneEsterna_d).Trim)
            writer.WriteElementString("x_3", Str(OstruzioneEsterna_h).Trim)
            writer.WriteElementString("Note", Note)
            writer.WriteElementString("Immagine", Immagine)

            writer.WriteEndElement()

        End Sub
    End Class
End Namespace

' Holds one shading element of a kind listed in e_TIPOAPPORTO and moves it between memory, the
' Apporti table of a SQL Server Compact database, and XML. The shading angle is never stored for
' overhangs: Angolo returns the entered angle for OSTRUZIONE_ESTERNA and ALBERO and otherwise
' derives it with Atan from a depth and a distance built by two private helpers. writeOnDB inserts
' when Id is 0 or updates when it is positive, after saveDataOnRecord zeroes the fields that do
' not belong to tipoApporto and fills every parameter. RecuperaDati does the reverse from a data
' reader, and because columns b_2 and c_2 are shared between geometries, tipoApporto must be set
' before they can be read correctly.
Imports System.Xml
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti

''' <summary>
''' All state lives in the auto-implemented properties below, since the private-members region is
''' empty.
''' </summary>
<Serializable()> _
Public Class clApportoSolare

#Region "membri privati"

#End Region

#Region "costruttore"
    ''' <summary>
    ''' Id starts at 0 so the first writeOnDB performs an INSERT; numeric properties not set here
    ''' keep their default of 0, which the angle helpers treat as "no geometry entered".
    ''' </summary>
    Public Sub New()

        Me.Id = 0
        Me.descrizione = ""
        Me.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
        Me.GUIDApporti = ""
    End Sub

#End Region

    ''' <summary>
    ''' Its Integer value is stored in the tipoaggetto column and in the tipoApporto XML element,
    ''' and every Select Case in the class branches on it. Only values 0 to 3 get grid text and a
    ''' prefix, and Angolo returns 0 for OstruzioneEsternaPV.
    ''' </summary>
    Public Enum e_TIPOAPPORTO
        OSTRUZIONE_ESTERNA = 0
        AGGETTO_ORIZZONTALE = 1
        AGGETTO_VERTICALE_SINISTRO = 2
        AGGETTO_VERTICALE_DESTRO = 3
        ALBERO = 4
        ' named by 021's overhang panel: the external obstruction of a photovoltaic field
        OstruzioneEsternaPV = 5
    End Enum

#Region "Proprieta"
    

    ''' <summary>
    ''' Zero means not yet stored. A positive value makes writeOnDB issue an UPDATE keyed on it;
    ''' after an INSERT it is overwritten with the identity the database generated.
    ''' </summary>
    Public Property Id() As Integer
    Public Property descrizione() As String
    Public Property tipoApporto() As clApportoSolare.e_TIPOAPPORTO
    Public Property TipoStruttura() As Integer
    Public Property IDStruttura() As Integer
    Public Property Crono() As Integer
    Public Property IDZona() As Integer
    Public Property IDLocale() As Integer
    ''' <summary>
    ''' Lookup key for the second readFromDB overload, combined with descrizione when that is not
    ''' empty.
    ''' </summary>
    Public Property GUIDApporti() As String
    ''' <summary>
    ''' Angle entered directly and shown with a degree sign; Angolo returns it unchanged for
    ''' OSTRUZIONE_ESTERNA and ALBERO. Saved in column x_1 and in the XML element of the same name.
    ''' </summary>
    Public Property OstruzioneEsterna_Angolo() As Double
    ''' <summary>
    ''' Saved in column b_2, which AGGETTO_ORIZZONTALE also uses for AggettoOrizzontale_b;
    ''' RecuperaDati picks the meaning from tipoApporto.
    ''' </summary>
    Public Property OstruzioneEsterna_d() As Double
    ''' <summary>
    ''' Saved in column c_2, shared with AggettoOrizzontale_H in the same way as the d value above.
    ''' </summary>
    Public Property OstruzioneEsterna_h() As Double
    Public Property indexConsideraOstacolo() As Integer
    Public Property consideraOstacolo() As Integer


    ''' <summary>
    ''' Agetto orizzontale
    ''' </summary>
    Public Property AggettoOrizzontale_a() As Double
    ''' <summary>
    ''' Depth of the horizontal overhang: the numerator of its angle, saved in column b_2.
    ''' </summary>
    Public Property AggettoOrizzontale_b() As Double
    ''' <summary>
    ''' Half of this is added to AggettoOrizzontale_a to give the distance used in the angle; saved
    ''' in column c_2.
    ''' </summary>
    Public Property AggettoOrizzontale_H() As Double

    ''' <summary>
    ''' Aggetto verticale
    ''' </summary>
    Public Property AggettoVerticale_B() As Double
    ''' <summary>
    ''' Added to half of AggettoVerticale_B to give the distance used in the angle; saved in column
    ''' c_3.
    ''' </summary>
    Public Property AggettoVerticale_c() As Double
    ''' <summary>
    ''' Depth of the vertical overhang: the numerator of its angle, saved in column d_3.
    ''' </summary>
    Public Property AggettoVerticale_d() As Double

#End Region

#Region "metodi"
    ''' <summary>
    ''' Builds the text from the current geometry plus the derived Angolo, formatting numbers with
    ''' Format so the decimal separator follows the current culture. Example: AGGETTO_ORIZZONTALE
    ''' with a=0.2, b=1, H=1.6 gives "a=0.20 b=1.00 H=1.60 [α=45.0°]" where the separator is a dot.
    ''' ALBERO and OstruzioneEsternaPV match no case and return an empty string.
    ''' </summary>
    Function Testo_Griglia() As String
        'restituisce la stringa da mostrare nella griglia
        On Error Resume Next
        Dim result As String

        result = ""
        Select Case Me.tipoApporto
            Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                ' Obstructions show only the angle, e.g. "θ=30.0°" for OstruzioneEsterna_Angolo =
                ' 30.
                result = Prefisso & "=" & Format(Me.Angolo, "0.0") & "°"
            Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                result = "a=" & Format(AggettoOrizzontale_a, "0.00")
                result = result & " b=" & Format(AggettoOrizzontale_b, "0.00")
                result = result & " H=" & Format(AggettoOrizzontale_H, "0.00")

                result = result & " [" & Prefisso & "=" & Format(Me.Angolo, "0.0") & "°]"
            Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                result = "B=" & Format(AggettoVerticale_B, "0.00")
                result = result & " c=" & Format(AggettoVerticale_c, "0.00")
                result = result & " d=" & Format(AggettoVerticale_d, "0.00")

                result = result & " [" & Prefisso & "=" & Format(Me.Angolo, "0.0") & "°]"
        End Select


        Return result
    End Function

    ''' <summary>
    ''' Symbol that labels the angle in Testo_Griglia; it is empty for ALBERO and
    ''' OstruzioneEsternaPV, which Testo_Griglia does not display anyway.
    ''' </summary>
    ReadOnly Property Prefisso() As String
        Get
            Dim RESULT As String

            RESULT = String.Empty
            Select Case Me.tipoApporto
                Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA : RESULT = "θ"
                Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE : RESULT = "α"
                Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO : RESULT = "β"
            End Select

            Return RESULT
        End Get
    End Property

    ''' <summary>
    ''' Same formula as CalcolaAngolo_Apporto_H_e_V but from explicit arguments, so it can be used
    ''' without an instance. The result is boxed as Object: the Integer 0 when both inputs are zero,
    ''' otherwise a Double in degrees, e.g. Profondita=1 and Distanza=1 give 45. With Distanza 0 and
    ''' a positive Profondita the Single division yields infinity and Atan gives 90 degrees.
    ''' </summary>
    Public Shared ReadOnly Property CalcolaAngoloAggetti_H_e_V_IG(ByVal Profondita As Single, ByVal Distanza As Single) As Object
        Get
            ' calcolo l'angolo quando vi è un aggetto verticale o un aggetto orizzontale
            ' mi servono due parametri : 
            ' c`è un aggetto orizzontale: quindi c`è un angolo 
            ' devo sapere qual è l'angolo
            'se è ==0 e 0 ritorno che è zero

            If Profondita = 0 And Distanza = 0 Then
                ' Returning here avoids 0/0, which would give NaN and propagate through Atan.
                Return 0
            Else
                Return System.Math.Atan(Profondita / Distanza) * 180 / Math.PI

            End If
        End Get
    End Property

    ''' <summary>
    ''' Single entry point for the shading angle in degrees, used by Testo_Griglia: the stored value
    ''' for OSTRUZIONE_ESTERNA and ALBERO, a computed value for the three overhang kinds, and 0 for
    ''' any other value such as OstruzioneEsternaPV.
    ''' </summary>
    ReadOnly Property Angolo() As Double
        Get
            Dim result As Double
            Select Case tipoApporto
                Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                    result = Me.OstruzioneEsterna_Angolo
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                    result = Me.CalcolaAngolo_Apporto_H_e_V()
                Case e_TIPOAPPORTO.ALBERO
                    result = Me.OstruzioneEsterna_Angolo
                Case Else
                    result = 0
            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Numerator for the overhang angle: b for the horizontal overhang, d for both vertical ones, 0
    ''' for every other kind.
    ''' </summary>
    Private ReadOnly Property Profondita_Apporto_H_e_V() As Double
        Get
            Dim result As Double
            Select Case tipoApporto
                Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                    result = 0
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    result = Me.AggettoOrizzontale_b
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                    result = Me.AggettoVerticale_d
                Case Else
                    result = 0
            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Denominator for the overhang angle: the offset plus half the element's size. Example: a=0.2
    ''' and H=1.6 give 0.2 + 0.8 = 1.0. It is 0 for non-overhang kinds.
    ''' </summary>
    Private ReadOnly Property Distanza_Apporto_H_e_V() As Double
        Get
            Dim result As Double
            Select Case tipoApporto
                Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                    result = 0
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    result = (Me.AggettoOrizzontale_a) + Me.AggettoOrizzontale_H / 2
                Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                    result = (Me.AggettoVerticale_c) + Me.AggettoVerticale_B / 2
                Case Else
                    result = 0
            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Ritorna l'angolo dell'aggetto orizzontale o verticale a seconda del tipo di aggetto
    ''' </summary>
    Private Function CalcolaAngolo_Apporto_H_e_V() As Double
        On Error Resume Next
        ' calcolo l'angolo quando vi è un aggetto verticale o un aggetto orizzontale
        ' mi servono due parametri : 
        ' c`è un aggetto orizzontale: quindi c`è un angolo 
        ' devo sapere qual è l'angolo
        'se è ==0 e 0 ritorno che è zero

        Dim result As Double

        'se ho inserito sia la profondita che la distanza allora posso calcolare l'angolo
        If Profondita_Apporto_H_e_V = 0 And Distanza_Apporto_H_e_V = 0 Then
            ' Both helpers at zero means no geometry was entered; returning 0 here keeps the angle
            ' from becoming NaN.
            result = 0
        Else
            ' Example for a vertical overhang: B=1.2, c=0.4, d=1.0 give distance 0.4 + 0.6 = 1.0
            ' and Atan(1.0) = 45 degrees. A zero distance with positive depth divides to infinity
            ' and yields 90 degrees.
            result = System.Math.Atan(Profondita_Apporto_H_e_V / Distanza_Apporto_H_e_V) * 180 / Math.PI
        End If
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Se sto inserendo il record nel database allora ritorno l'ID incrementalle ,
    ''' Se invece sto facendo un UPDATE allora ritorno l'ID del record da aggiornare 
    ''' </summary>
    Function writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection) As Integer
        ' The id of the row written; it is also copied into Me.Id so a later call on the same
        ' object turns into an UPDATE.
        Dim nextid As Integer
        ' True only when this method opened the connection itself; a connection passed in by the
        ' caller is left open so several writes can share it.
        Dim closeConnection As Boolean
        '********************************************************************
        '* imposto il database di default.
        '* connection viene passata come parametro per eseguire piu` operazioni aperte
        '********************************************************************

        If ((connection Is Nothing)) Then
            connection = clHelperDBSqlCE.getConnectionWrite()
            closeConnection = True
        End If

        '********************************************************************
        '* inizio della procedura di scrittura su DB
        '********************************************************************

        If (Not ((connection Is Nothing))) AndAlso connection.State <> ConnectionState.Closed AndAlso connection.State <> ConnectionState.Broken Then
            Using cmd As SqlCeCommand = connection.CreateCommand()

                Try
                    'preparo la query
                    Dim sqlString As New System.Text.StringBuilder

                    ' A positive Id means the row already exists, so the same @_c parameter names
                    ' feed an UPDATE keyed on @_c0 instead of an INSERT.
                    If Me.Id > 0 Then
                        sqlString.Append("UPDATE [Apporti] SET ")
                        sqlString.Append("idstru=@_c1,")
                        sqlString.Append("TipoStruttura=@_c2,")
                        sqlString.Append("idZona=@_c3,")
                        sqlString.Append("idLocale=@_c4,")
                        sqlString.Append("Crono=@_c5,")
                        sqlString.Append("Descrizione=@_c6,")

                        sqlString.Append("x_1=@_c7,")
                        sqlString.Append("a_2=@_c8,")
                        sqlString.Append("b_2=@_c9,")
                        sqlString.Append("c_2=@_c10,")
                        sqlString.Append("B_3=@_c11,")
                        sqlString.Append("c_3=@_c12,")
                        sqlString.Append("d_3=@_c13,")
                        sqlString.Append("tipoaggetto=@_c18,")
                        sqlString.Append("GUIDApporti=@_c19,")
                        sqlString.Append("indexConsideraOstacolo=@_c20,")
                        sqlString.Append("consideraOstacolo=@_c21")
                        sqlString.Append(" WHERE ")
                        sqlString.Append("[id]=@_c0")

                        cmd.CommandText = sqlString.ToString()

                        ' @_c0 is needed only by the UPDATE; saveDataOnRecord adds all remaining
                        ' parameters, which both statements share.
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", System.Data.SqlDbType.Int)).Value = Me.Id
                    Else
                        sqlString.Append("INSERT INTO [Apporti] (")

                        sqlString.Append("idstru,")
                        sqlString.Append("TipoStruttura,")
                        sqlString.Append("idZona,")
                        sqlString.Append("idLocale,")
                        sqlString.Append("Crono,")
                        sqlString.Append("Descrizione,")

                        sqlString.Append("x_1,")
                        sqlString.Append("a_2,")
                        sqlString.Append("b_2,")
                        sqlString.Append("c_2,")
                        sqlString.Append("B_3,")
                        sqlString.Append("c_3,")
                        sqlString.Append("d_3,")
                        sqlString.Append("tipoaggetto,")
                        sqlString.Append("GUIDApporti,")
                        sqlString.Append("indexConsideraOstacolo,")
                        sqlString.Append("consideraOstacolo")

                        ' Placeholder order must match the column list above; the numbering jumps
                        ' from @_c13 to @_c18 to match the names saveDataOnRecord adds.
                        sqlString.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c18,@_c19,@_c20,@_c21)")

                        cmd.CommandText = sqlString.ToString()
                    End If

                    'scrivo i valori nella query
                    saveDataOnRecord(cmd)

                    'scrivo a db
                    cmd.ExecuteNonQuery()

                    ' An UPDATE keeps the existing Id, while an INSERT reuses the same command and
                    ' connection to fetch the identity just generated.
                    If Me.Id > 0 Then
                        nextid = Me.Id
                    Else
                        cmd.CommandText = "SELECT @@IDENTITY"
                        'metodo piu lento
                        'se uso SCOPE_IDENTITY allora devo lasciare la stessa connessione
                        nextid = CInt(cmd.ExecuteScalar())
                    End If
                    Me.Id = nextid

                Catch ex As Exception
                    ' Errors are logged and swallowed; the method then returns whatever nextid
                    ' holds, which is 0 if the failure came before it was set.
                    LogWriter.Log.WriteException(ex)
                Finally
                    ' Done in Finally so a connection opened here is released even when the write
                    ' fails.
                    If closeConnection Then
                        connection.Close()
                    End If
                End Try
            End Using

            Return (nextid)
        End If

        Return 0
    End Function

    ''' <summary>
    ''' metodo che aggiunge i parametri al comando per scrivere su database
    ''' </summary>
    ''' <param name="cmd">oggetto di tipo SqlCeCommand da aggiungere i parametri</param>
    ''' <remarks>
    ''' parma responsabile dell'aggiornamento dei parametri
    ''' non salva nessun dato specifico ma smista a funzioni diverse
    ''' </remarks>
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        ' Any failing step is skipped and execution continues with the next statement.
        On Error Resume Next

        ' Zeroes, on the object itself, the fields of geometries other than tipoApporto, so the
        ' in-memory state matches what is saved and later Angolo or Testo_Griglia calls see no
        ' leftover values. ALBERO is not listed here, so its overhang fields keep their in-memory
        ' values.
        Select Case tipoApporto
            Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                AggettoOrizzontale_a = 0.0
                AggettoOrizzontale_b = 0.0
                AggettoOrizzontale_H = 0.0
                AggettoVerticale_B = 0.0
                AggettoVerticale_c = 0.0
                AggettoVerticale_d = 0.0

            Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                OstruzioneEsterna_Angolo = 0.0
                OstruzioneEsterna_d = 0.0
                OstruzioneEsterna_h = 0.0
                AggettoVerticale_B = 0.0
                AggettoVerticale_c = 0.0
                AggettoVerticale_d = 0.0

            Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                OstruzioneEsterna_Angolo = 0.0
                OstruzioneEsterna_d = 0.0
                OstruzioneEsterna_h = 0.0
                AggettoOrizzontale_a = 0.0
                AggettoOrizzontale_b = 0.0
                AggettoOrizzontale_H = 0.0
        End Select


        cmd.Parameters.Add(New SqlCeParameter("@_c1", System.Data.SqlDbType.Int)).Value = Me.IDStruttura
        cmd.Parameters.Add(New SqlCeParameter("@_c2", System.Data.SqlDbType.Int)).Value = Me.TipoStruttura
        cmd.Parameters.Add(New SqlCeParameter("@_c3", System.Data.SqlDbType.Int)).Value = Me.IDZona
        cmd.Parameters.Add(New SqlCeParameter("@_c4", System.Data.SqlDbType.Int)).Value = Me.IDLocale
        cmd.Parameters.Add(New SqlCeParameter("@_c5", System.Data.SqlDbType.Int)).Value = Me.Crono
        cmd.Parameters.Add(New SqlCeParameter("@_c6", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.descrizione, False)

        'solo per gli aggetti orizzontali ed aggetti verticali
        Select Case tipoApporto
            ' Columns b_2 and c_2 are shared: OSTRUZIONE_ESTERNA and ALBERO put obstruction d and
            ' h there, while AGGETTO_ORIZZONTALE writes b and H into the same columns. Each branch
            ' fills every parameter from @_c7 to @_c13, sending 0 for the unused ones, so both
            ' statements find all their placeholders.
            Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                cmd.Parameters.Add(New SqlCeParameter("@_c7", System.Data.SqlDbType.Decimal)).Value = Me.OstruzioneEsterna_Angolo
                cmd.Parameters.Add(New SqlCeParameter("@_c9", System.Data.SqlDbType.Decimal)).Value = Me.OstruzioneEsterna_d
                cmd.Parameters.Add(New SqlCeParameter("@_c10", System.Data.SqlDbType.Decimal)).Value = Me.OstruzioneEsterna_h

                cmd.Parameters.Add(New SqlCeParameter("@_c8", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c11", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c12", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c13", System.Data.SqlDbType.Decimal)).Value = 0

            Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE

                cmd.Parameters.Add(New SqlCeParameter("@_c8", System.Data.SqlDbType.Decimal)).Value = Me.AggettoOrizzontale_a
                cmd.Parameters.Add(New SqlCeParameter("@_c9", System.Data.SqlDbType.Decimal)).Value = Me.AggettoOrizzontale_b
                cmd.Parameters.Add(New SqlCeParameter("@_c10", System.Data.SqlDbType.Decimal)).Value = Me.AggettoOrizzontale_H

                cmd.Parameters.Add(New SqlCeParameter("@_c7", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c11", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c12", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c13", System.Data.SqlDbType.Decimal)).Value = 0

            Case e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO

                cmd.Parameters.Add(New SqlCeParameter("@_c11", System.Data.SqlDbType.Decimal)).Value = Me.AggettoVerticale_B
                cmd.Parameters.Add(New SqlCeParameter("@_c12", System.Data.SqlDbType.Decimal)).Value = Me.AggettoVerticale_c
                cmd.Parameters.Add(New SqlCeParameter("@_c13", System.Data.SqlDbType.Decimal)).Value = Me.AggettoVerticale_d

                cmd.Parameters.Add(New SqlCeParameter("@_c7", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c8", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c9", System.Data.SqlDbType.Decimal)).Value = 0
                cmd.Parameters.Add(New SqlCeParameter("@_c10", System.Data.SqlDbType.Decimal)).Value = 0

        End Select

        ' The enum goes to the database as its Integer value, which RecuperaDati reads back into
        ' tipoApporto.
        cmd.Parameters.Add(New SqlCeParameter("@_c18", System.Data.SqlDbType.Int)).Value = Me.tipoApporto
        cmd.Parameters.Add(New SqlCeParameter("@_c19", System.Data.SqlDbType.NVarChar)).Value = Me.GUIDApporti
        ' Sent as TinyInt, so the value must lie in the 0 to 255 range of that type when saved.
        cmd.Parameters.Add(New SqlCeParameter("@_c20", System.Data.SqlDbType.TinyInt)).Value = Me.indexConsideraOstacolo
        cmd.Parameters.Add(New SqlCeParameter("@_c21", System.Data.SqlDbType.Int)).Value = Me.consideraOstacolo
    End Sub

    ''' <summary>
    ''' Opens a write connection for nomeDB when none is given, delegates to the other writeOnDB and
    ''' reports True when a positive id came back. Because a connection is always passed on, the
    ''' inner call never closes it, and this overload closes only the one it opened.
    ''' </summary>
    Function writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal nomeDB As String) As Boolean
        On Error Resume Next

        Dim result As Boolean
        Dim f_closeCnn As Boolean

        '********************************************************************
        '* imposto il database di default
        '********************************************************************
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            f_closeCnn = True
        End If

        '********************************************************************
        '* inizio della procedura di scrittura su DB
        '********************************************************************
        If ((connection Is Nothing)) OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return (False)
        End If

        result = (Me.writeOnDB(connection) > 0)

        If f_closeCnn Then
            connection.Close()
        End If

        Return (result)
    End Function

    ''' <summary>
    ''' Loads the current reader row into this object. A NULL column leaves the property unchanged,
    ''' and under On Error Resume Next a missing column or failed conversion skips only that
    ''' assignment. tipoApporto is read before the type-specific columns because it decides whether
    ''' b_2 and c_2 mean obstruction d and h or overhang b and H.
    ''' </summary>
    Sub RecuperaDati(ByVal rs As System.Data.SqlServerCe.SqlCeDataReader)

        On Error Resume Next

        Me.Id = rs.Item("id")

        If Not (rs.Item("tipostruttura") Is DBNull.Value) Then
            Me.TipoStruttura = rs.Item("tipostruttura")
        End If

        If Not (rs.Item("idstru") Is DBNull.Value) Then
            Me.IDStruttura = rs.Item("idstru")
        End If

        If Not (rs.Item("crono") Is DBNull.Value) Then
            Me.Crono = rs.Item("crono")
        End If

        If Not (rs.Item("idzona") Is DBNull.Value) Then
            Me.IDZona = rs.Item("idzona")
        End If

        If Not (rs.Item("idlocale") Is DBNull.Value) Then
            Me.IDLocale = rs.Item("idlocale")
        End If

        If Not (rs.Item("GUIDApporti") Is DBNull.Value) Then
            Me.GUIDApporti = rs.Item("GUIDApporti")
        End If

        If Not (rs.Item("tipoaggetto") Is DBNull.Value) Then
            Me.tipoApporto = rs.Item("tipoaggetto")
        End If

        If Not (rs("descrizione") Is DBNull.Value) Then
            Me.descrizione = rs.Item("descrizione")
        End If

        If Not (rs("indexConsideraOstacolo") Is DBNull.Value) Then
            Me.indexConsideraOstacolo = rs.Item("indexConsideraOstacolo")
        End If

        If Not (rs("consideraOstacolo") Is DBNull.Value) Then
            Me.consideraOstacolo = rs.Item("consideraOstacolo")
        End If


        Select Case tipoApporto
            Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                If Not (rs.Item("x_1") Is DBNull.Value) Then
                    Me.OstruzioneEsterna_Angolo = rs.Item("x_1")
                End If

                If Not (rs.Item("b_2") Is DBNull.Value) Then
                    Me.OstruzioneEsterna_d = rs.Item("b_2")
                End If

                If Not (rs.Item("c_2") Is DBNull.Value) Then
                    Me.OstruzioneEsterna_h = rs.Item("c_2")
                End If

            Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                If Not (rs.Item("a_2") Is DBNull.Value) Then
                    Me.AggettoOrizzontale_a = rs.Item("a_2")
                End If

                If Not (rs.Item("b_2") Is DBNull.Value) Then
                    Me.AggettoOrizzontale_b = rs.Item("b_2")
                End If

                If Not (rs.Item("c_2") Is DBNull.Value) Then
                    Me.AggettoOrizzontale_H = rs.Item("c_2")
                End If

            Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                If Not (rs.Item("b_3") Is DBNull.Value) Then
                    Me.AggettoVerticale_B = rs.Item("b_3")
                End If

                If Not (rs.Item("c_3") Is DBNull.Value) Then
                    Me.AggettoVerticale_c = rs.Item("c_3")
                End If

                If Not (rs.Item("d_3") Is DBNull.Value) Then
                    Me.AggettoVerticale_d = rs.Item("d_3")
                End If

        End Select

        ' The object may hold values from an earlier load or edit, so the fields of other
        ' geometries are zeroed; unlike saveDataOnRecord, ALBERO is included in this list.
        Select Case tipoApporto
            Case e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, e_TIPOAPPORTO.ALBERO
                AggettoOrizzontale_a = 0.0
                AggettoOrizzontale_b = 0.0
                AggettoOrizzontale_H = 0.0
                AggettoVerticale_B = 0.0
                AggettoVerticale_c = 0.0
                AggettoVerticale_d = 0.0

            Case e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                OstruzioneEsterna_Angolo = 0.0
                OstruzioneEsterna_d = 0.0
                OstruzioneEsterna_h = 0.0
                AggettoVerticale_B = 0.0
                AggettoVerticale_c = 0.0
                AggettoVerticale_d = 0.0

            Case e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO, e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                OstruzioneEsterna_Angolo = 0.0
                OstruzioneEsterna_d = 0.0
                OstruzioneEsterna_h = 0.0
                AggettoOrizzontale_a = 0.0
                AggettoOrizzontale_b = 0.0
                AggettoOrizzontale_H = 0.0
        End Select
    End Sub

    ''' <summary>
    ''' Opens a read connection for nomeDB when none is passed, loads the row with the given id
    ''' through RecuperaDati and returns True only if a row was found. When the connection cannot be
    ''' used or no row matches, it returns False and leaves the object untouched.
    ''' </summary>
    Function readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal nomeDB As String, ByVal id As Integer) As Boolean
        On Error Resume Next

        Dim rs As SqlCeDataReader
        Dim result As Boolean
        Dim f_closeCnn As Boolean

        '********************************************************************
        '* imposto il database di default
        '********************************************************************
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            f_closeCnn = True
        End If

        '********************************************************************
        '* inizio della procedura di scrittura su DB
        '********************************************************************
        If ((connection Is Nothing)) OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return (False)
        End If

        result = False

        If (connection.State <> ConnectionState.Closed) Then
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT * FROM Apporti WHERE id=" & id
                rs = cmd.ExecuteReader

                If rs.Read() Then
                    RecuperaDati(rs)
                    result = True
                End If

                rs.Close()
            End Using
        End If

        ' Only a connection opened here is closed; a caller's connection stays open.
        If f_closeCnn Then
            connection.Close()
        End If

        Return (result)
    End Function

    ''' <summary>
    ''' Looks up by GUIDApporti and narrows by descrizione when Descrizione is not empty; in VB a
    ''' Nothing Descrizione compares equal to "", so it also drops that filter. A null guidApporti
    ''' is sent as an empty string.
    ''' </summary>
    Function readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal nomeDB As String, ByVal guidApporti As String, ByVal Descrizione As String) As Boolean
        On Error Resume Next

        Dim rs As SqlCeDataReader
        Dim result As Boolean
        Dim f_closeCnn As Boolean

        '********************************************************************
        '* imposto il database di default
        '********************************************************************
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            f_closeCnn = True
        End If

        '********************************************************************
        '* inizio della procedura di scrittura su DB
        '********************************************************************
        If ((connection Is Nothing)) OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return (False)
        End If

        result = False

        If (connection.State <> ConnectionState.Closed) Then
            Using cmd As SqlCeCommand = connection.CreateCommand
                ' This condition and the one guarding @_g2 below must agree, so the placeholder in
                ' the query always has a value.
                cmd.CommandText = "SELECT * FROM Apporti WHERE GUIDApporti=@_g1" & IIf(Descrizione <> "", " AND descrizione=@_g2", "")
                cmd.Parameters.Add(New SqlCeParameter("@_g1", System.Data.SqlDbType.NVarChar)).Value = If(guidApporti, "")
                If Descrizione <> "" Then
                    cmd.Parameters.Add(New SqlCeParameter("@_g2", System.Data.SqlDbType.NVarChar)).Value = Descrizione
                End If
                rs = cmd.ExecuteReader

                ' If several rows match, only the first one returned is loaded.
                If rs.Read() Then
                    RecuperaDati(rs)
                    result = True
                End If

                rs.Close()
            End Using
        End If

        If f_closeCnn Then
            connection.Close()
        End If

        Return (result)
    End Function

    ''' <summary>
    ''' Reads the elements WriteXml produces, one per If, and relies on ReadElementString moving the
    ''' reader to the next element. The checks must therefore follow the written order: an element
    ''' that arrives after its check has already run is not read by this call. Val parses with a dot
    ''' as decimal separator and ignores the blank that Str prefixes, so numbers round-trip
    ''' regardless of culture.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "Id" Then Me.Id = Val(reader.ReadElementString("Id"))
        If reader.Name = "descrizione" Then Me.descrizione = (reader.ReadElementString("descrizione"))
        If reader.Name = "tipoApporto" Then Me.tipoApporto = CInt(Val(reader.ReadElementString("tipoApporto")))
        ' Element x_1 holds the obstruction angle; it follows the database column name rather than
        ' the property name.
        If reader.Name = "x_1" Then Me.OstruzioneEsterna_Angolo = (Val(reader.ReadElementString("x_1")))
        If reader.Name = "OstruzioneEsterna_d" Then Me.OstruzioneEsterna_d = (Val(reader.ReadElementString("OstruzioneEsterna_d")))
        If reader.Name = "OstruzioneEsterna_h" Then Me.OstruzioneEsterna_h = (Val(reader.ReadElementString("OstruzioneEsterna_h")))
        If reader.Name = "a_2" Then Me.AggettoOrizzontale_a = (Val(reader.ReadElementString("a_2")))
        If reader.Name = "b_2" Then Me.AggettoOrizzontale_b = (Val(reader.ReadElementString("b_2")))
        If reader.Name = "c_2" Then Me.AggettoOrizzontale_H = (Val(reader.ReadElementString("c_2")))
        If reader.Name = "b_3" Then Me.AggettoVerticale_B = (Val(reader.ReadElementString("b_3")))
        If reader.Name = "c_3" Then Me.AggettoVerticale_c = (Val(reader.ReadElementString("c_3")))
        If reader.Name = "d_3" Then Me.AggettoVerticale_d = (Val(reader.ReadElementString("d_3")))
        ' Angolo is derived from the other fields, so its element is read and discarded only to
        ' move the reader past it.
        If reader.Name = "Angolo" Then reader.ReadElementString("Angolo")

        If reader.Name = "TipoStruttura" Then Me.TipoStruttura = CInt(Val(reader.ReadElementString("TipoStruttura")))
        If reader.Name = "IDStruttura" Then Me.IDStruttura = CInt(Val(reader.ReadElementString("IDStruttura")))
        If reader.Name = "Crono" Then Me.Crono = CInt(Val(reader.ReadElementString("Crono")))
        If reader.Name = "IDZona" Then Me.IDZona = CInt(Val(reader.ReadElementString("IDZona")))
        If reader.Name = "IDLocale" Then Me.IDLocale = CInt(Val(reader.ReadElementString("IDLocale")))
        If reader.Name = "GUIDApporti" Then Me.GUIDApporti = reader.ReadElementString("GUIDApporti")

    End Sub

    ''' <summary>
    ''' Writes elements in the order ReadXml checks for them. Str always uses a dot as decimal
    ''' separator and prefixes non-negative numbers with a blank, e.g. Str(1.5) gives " 1.5", and
    ''' tipoApporto is written as its Integer value.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteElementString("Id", Str(Me.Id))
        writer.WriteElementString("descrizione", Me.descrizione)
        writer.WriteElementString("tipoApporto", Str(Me.tipoApporto))
        writer.WriteElementString("x_1", Str(Me.OstruzioneEsterna_Angolo))
        writer.WriteElementString("OstruzioneEsterna_d", Str(Me.OstruzioneEsterna_d))
        writer.WriteElementString("OstruzioneEsterna_h", Str(Me.OstruzioneEsterna_h))

        writer.WriteElementString("a_2", Str(Me.AggettoOrizzontale_a))
        writer.WriteElementString("b_2", Str(Me.AggettoOrizzontale_b))
        writer.WriteElementString("c_2", Str(Me.AggettoOrizzontale_H))

        writer.WriteElementString("b_3", Str(Me.AggettoVerticale_B))
        writer.WriteElementString("c_3", Str(Me.AggettoVerticale_c))
        writer.WriteElementString("d_3", Str(Me.AggettoVerticale_d))

        writer.WriteElementString("TipoStruttura", Str(Me.TipoStruttura))
        writer.WriteElementString("IDStruttura", Str(Me.IDStruttura))
        writer.WriteElementString("Crono", Str(Me.Crono))
        writer.WriteElementString("IDZona", Str(Me.IDZona))
        writer.WriteElementString("IDLocale", Str(Me.IDLocale))

        writer.WriteElementString("GUIDApporti", Me.GUIDApporti)

    End Sub

End Class

Imports System.Data.SqlServerCe

Namespace Elementi
    ''' <summary>
    ''' Collection of opaque structures (table Struttura, layers in Struttura_Def), with shared
    ''' helpers for those tables. Most members use On Error Resume Next like the sibling collections.
    ''' </summary>
    Partial Public Class clCollezioneOpache
        Inherits List(Of Opaca)

        Public Enum E_ORDINAOPACHE
            Descrizione_asc = 0
            Trasmittanza_asc = 1
            id_asc = 2
            data_asc = 3
            Descrizione_desc = 4
            Trasmittanza_desc = 5
            id_desc = 6
            data_desc = 7
            CODICE = 8
            PerNOME = 9
            ' named by 021's UNI/TS 11300 calculation
            Not_Specified = 10
        End Enum

        ''' <summary>
        ''' Kinds of structure to load: ALL, or a mask of Opaca.E_TIPO values compared with TipoOpaca.
        ''' </summary>
        Public Enum ETIPOSTRUTTURA
            ' every kind: 021's structure archive tree (ctrSELEZIONE_Strutture) asks it as 1000
            ALL = 1000
            OPACHE = Opaca.E_TIPO.PARETE Or Opaca.E_TIPO.PORTA Or Opaca.E_TIPO.PAVIMENTO Or Opaca.E_TIPO.COPERTURA Or Opaca.E_TIPO.CASSONETTO Or Opaca.E_TIPO.SOFFITTO
            ' one kind each, as part 009's structure tree asks (OGGETTO: the roller-shutter boxes)
            PARETE = Opaca.E_TIPO.PARETE
            PORTA = Opaca.E_TIPO.PORTA
            PAVIMENTO = Opaca.E_TIPO.PAVIMENTO
            COPERTURA = Opaca.E_TIPO.COPERTURA
            VETRO = Opaca.E_TIPO.VETRO
            SOFFITTO = Opaca.E_TIPO.SOFFITTO
            OGGETTO = Opaca.E_TIPO.CASSONETTO
            ' named by 021's UNI/TS 11300 calculation
            Trasparenti = 8
        End Enum

        Public Overloads Function Find(GUID As String) As Opaca
            For i = 0 To Me.Count - 1
                If Me(i).GUID = GUID Then Return Me(i)
            Next
            Return Nothing
        End Function

        Private Shared Function Ordinamento(ordina As E_ORDINAOPACHE) As String
            Select Case ordina
                Case E_ORDINAOPACHE.Trasmittanza_asc : Return "k ASC"
                Case E_ORDINAOPACHE.Trasmittanza_desc : Return "k DESC"
                Case E_ORDINAOPACHE.Descrizione_desc : Return "descrizione DESC"
                Case E_ORDINAOPACHE.id_asc : Return "idStruttura ASC"
                Case E_ORDINAOPACHE.id_desc : Return "idStruttura DESC"
                Case E_ORDINAOPACHE.data_asc : Return "datamodifica ASC"
                Case E_ORDINAOPACHE.data_desc : Return "datamodifica DESC"
                Case E_ORDINAOPACHE.CODICE : Return "codice ASC"
                Case Else : Return "descrizione ASC"
            End Select
        End Function

        ''' <summary>
        ''' Reads the rows of Struttura (without layers) into the list, through the given query and
        ''' its parameters.
        ''' </summary>
        Private Sub CaricaStrutture(_nomeDb As String, sql As String, Optional trova As String = "")
            On Error Resume Next
            Me.Clear()
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                If trova <> "" Then cmd.Parameters.AddWithValue("@trova", "%" & trova & "%")
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim el As New Opaca()
                    el.RecuperaDatiOpaca(connection, reader, True)
                    Me.Add(el)
                End While
                reader.Close()
            End Using
            connection.Close()
        End Sub

        ''' <summary>
        ''' Summary columns of every visible structure, by description.
        ''' </summary>
        Public Sub RetrieveFromDBEasy(_nomeDb As String)
            CaricaStrutture(_nomeDb, "SELECT * FROM Struttura WHERE Visibile=1 ORDER BY descrizione")
        End Sub

        ''' <summary>
        ''' Visible structures of the kinds in tipo (ALL for every kind), in the given order,
        ''' optionally only those whose description contains TrovaTesto, or only favourites.
        ''' </summary>
        Public Sub RetrieveFromDBFast(_nomeDb As String, tipo As ETIPOSTRUTTURA, ordina As E_ORDINAOPACHE, Optional TrovaTesto As String = "", Optional SoloPreferite As Boolean = False)
            On Error Resume Next
            Dim sql As String = "SELECT * FROM Struttura WHERE Visibile=1"
            If TrovaTesto <> "" Then sql &= " AND descrizione LIKE @trova"
            If SoloPreferite Then sql &= " AND preferita=1"
            sql &= " ORDER BY " & Ordinamento(ordina)
            CaricaStrutture(_nomeDb, sql, TrovaTesto)
            If tipo <> ETIPOSTRUTTURA.ALL Then
                For i As Integer = Me.Count - 1 To 0 Step -1
                    If (tipo And Me(i).TipoOpaca) = 0 Then Me.RemoveAt(i)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same filters as the other archive collections: usaData keeps rows modified after
        ''' dataModifica, solosync keeps rows with sync&lt;&gt;0.
        ''' </summary>
        Public Sub RetrieveFromDBFastLite(_nomeDb As String, usaData As Boolean, dataModifica As Date, solosync As Boolean)
            Dim sql As String = "SELECT * FROM Struttura"
            If usaData Then sql &= String.Format(" WHERE (((Struttura.[datamodifica])>'{0}'))", dataModifica.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
            If solosync Then sql &= IIf(usaData, " AND", " WHERE") & " sync<>0"
            CaricaStrutture(_nomeDb, sql & " ORDER BY descrizione")
        End Sub

        ''' <summary>
        ''' Whole structures (layers too unless SenzaMateriali), each bound to the project.
        ''' </summary>
        Public Sub RetrieveFromDB(_nomeDb As String, _progettoCorrente As clProgetto, Optional SoloPreferite As Boolean = False, Optional SenzaMateriali As Boolean = False)
            On Error Resume Next
            Me.Clear()
            Dim folder As String = ""
            If _progettoCorrente IsNot Nothing Then folder = _progettoCorrente.folderTemp
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT * FROM Struttura" & IIf(SoloPreferite, " WHERE preferita=1", "") & " ORDER BY descrizione"
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim el As New Opaca(_progettoCorrente, folder)
                    el.RecuperaDatiOpaca(connection, reader, SenzaMateriali)
                    Me.Add(el)
                End While
                reader.Close()
            End Using
            connection.Close()
        End Sub

        ''' <summary>
        ''' Deletes a structure, its layers and its window associations. Opens (and closes) its own
        ''' write connection only when none is passed.
        ''' </summary>
        Public Shared Function Elimina(nomedb As String, id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim closeCnn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(nomedb)
                closeCnn = True
            End If
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return False
            Err.Clear()
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.Parameters.AddWithValue("@id", id)
                cmd.CommandText = "DELETE FROM Struttura WHERE idStruttura=@id"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DELETE FROM Struttura_Def WHERE idStruttura=@id"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DELETE FROM Finestre_Associazioni WHERE TipoStruttura=1 AND IDStruttura=@id"
                cmd.ExecuteNonQuery()
            End Using
            Dim errore As String = Err.Description
            If closeCnn Then connection.Close()
            Return errore = ""
        End Function

        ''' <summary>
        ''' Returns nome, or "nome (1)", "nome (2)"... the first that no row of tabella uses yet
        ''' (compared without case). Finestre keep the name in descrizioneS, the others in
        ''' descrizione.
        ''' </summary>
        Public Shared Function GetNomeUnivoco(nomeDB As String, tabella As String, nome As String, Optional connection As SqlCeConnection = Nothing) As String
            On Error Resume Next
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                destroy = True
            End If
            Dim colonna As String = IIf(tabella.ToLower = "finestre", "descrizioneS", "descrizione")
            Dim nomi As New List(Of String)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format("SELECT {0} FROM {1}", colonna, tabella)
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    If Not IsDBNull(r(0)) Then nomi.Add(CStr(r(0)).ToLower)
                End While
                r.Close()
            End Using
            If destroy Then connection.Close()
            Dim ris As String = nome
            Dim i As Integer = 0
            While nomi.Contains(ris.ToLower)
                i += 1
                ris = nome & " (" & i.ToString & ")"
            End While
            Return ris
        End Function

        ''' <summary>
        ''' Removes the layers whose structure or material no longer exists (strati) and the
        ''' structures with no type (strutture). Each removal adds a line to messaggi. Returns True
        ''' when something was removed.
        ''' </summary>
        Public Shared Function EliminaOrfani(nomeDB As String, ByRef strutture As Boolean, ByRef strati As Boolean, messaggi As List(Of String)) As Boolean
            On Error Resume Next
            strutture = False
            strati = False
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "DELETE FROM Struttura WHERE tipo IS NULL OR tipo=''"
                Dim n As Integer = cmd.ExecuteNonQuery()
                If n > 0 Then
                    strutture = True
                    messaggi.Add(String.Format("Strutture senza tipo eliminate: {0}", n))
                End If
                cmd.CommandText = "DELETE FROM Struttura_Def WHERE idStruttura NOT IN (SELECT idStruttura FROM Struttura) OR idMateriale NOT IN (SELECT idMateriale FROM Materiali)"
                n = cmd.ExecuteNonQuery()
                If n > 0 Then
                    strati = True
                    messaggi.Add(String.Format("Strati orfani eliminati: {0}", n))
                End If
            End Using
            connection.Close()
            Return strutture OrElse strati
        End Function

        ''' <summary>
        ''' True when a structure with this id exists; Nome receives its description.
        ''' </summary>
        Public Shared Function EsisteID(_nomeDb As String, id As Integer, ByRef Nome As String, ByRef Codice As String) As Boolean
            On Error Resume Next
            Dim esiste As Boolean = False
            Nome = ""
            Codice = ""
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(_nomeDb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT descrizione,codice FROM Struttura WHERE idStruttura=@id"
                cmd.Parameters.AddWithValue("@id", id)
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                esiste = reader.Read
                If esiste Then
                    Nome = CStr(reader(0))
                    If Not IsDBNull(reader(1)) Then Codice = CStr(reader(1))
                End If
                reader.Close()
            End Using
            connection.Close()
            Return esiste
        End Function

        ''' <summary>
        ''' Exact match on the cleaned description; id receives the first match, or 0.
        ''' </summary>
        Public Shared Function EsisteElemento(_nomeDb As String, descrizione As String, ByRef id As Integer, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim esiste As Boolean = False
            id = 0
            Dim destroy As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(_nomeDb)
                destroy = True
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT idStruttura FROM Struttura WHERE descrizione=@descrizione"
                cmd.Parameters.AddWithValue("@descrizione", Strumenti.ControlliStringhe.controlloStringaDaRegistrare(descrizione, False) & "")
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                If reader.Read Then
                    esiste = True
                    id = CInt(reader(0))
                End If
                reader.Close()
            End Using
            If destroy Then connection.Close()
            Return esiste
        End Function

        ''' <summary>
        ''' Stores the MiTE category and costs of an intervention on a structure, as the
        ''' precalculated and floor collections do.
        ''' </summary>
        Public Shared Sub SettaCategoriaMiTE(nomeDB As String, id As Integer, costo As Certificazione.clCostoIntervento, Optional cnn As SqlCeConnection = Nothing)
            Dim mustClose As Boolean = cnn Is Nothing
            Try
                If cnn Is Nothing Then cnn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                Using cmd As SqlCeCommand = cnn.CreateCommand
                    cmd.CommandText = "UPDATE Struttura SET CatMiTE=@cat, CostoMiTE=@mite, CostoNonMiTE=@nonmite, IVA=@iva WHERE idStruttura=@id"
                    cmd.Parameters.AddWithValue("@cat", CInt(costo.CategoriaMiTE))
                    cmd.Parameters.AddWithValue("@mite", costo.CostoMiTE)
                    cmd.Parameters.AddWithValue("@nonmite", costo.CostoNonMiTE)
                    cmd.Parameters.AddWithValue("@iva", costo.IVA)
                    cmd.Parameters.AddWithValue("@id", id)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If mustClose AndAlso cnn IsNot Nothing Then cnn.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Brings the heat-loss entries (Dispersioni and DispersioniNon) of one structure in line
        ''' with it: the new U, the name when one is given, and for a window with width L and
        ''' height H the single and total areas.
        ''' </summary>
        Public Shared Sub syncDispersioni(connection As SqlCeConnection, tipo As clProprietaProgetto.E_TIPO_STRUTTURA, id As Integer, U As Single, nome As String, L As Single, H As Single)
            On Error Resume Next
            Using cmd As SqlCeCommand = connection.CreateCommand
                For Each tabella In {"Dispersioni", "DispersioniNon"}
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@k", U)
                    cmd.Parameters.AddWithValue("@id", id)
                    cmd.Parameters.AddWithValue("@tipo", CInt(tipo))
                    cmd.CommandText = "UPDATE " & tabella & " SET k=@k WHERE idStruttura=@id AND tipostru=@tipo"
                    cmd.ExecuteNonQuery()
                    If nome <> "" Then
                        cmd.Parameters.AddWithValue("@nome", nome)
                        cmd.CommandText = "UPDATE " & tabella & " SET Nome=@nome WHERE idStruttura=@id AND tipostru=@tipo"
                        cmd.ExecuteNonQuery()
                    End If
                    If L > 0 AndAlso H > 0 Then
                        cmd.Parameters.AddWithValue("@a", L * H)
                        cmd.CommandText = "UPDATE " & tabella & " SET AreaSingola=@a, AreaSingolaNetta=@a, Area=@a*Nelementi, AreaNetta=@a*Nelementi WHERE idStruttura=@id AND tipostru=@tipo"
                        cmd.ExecuteNonQuery()
                    End If
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Recalculates and rewrites every structure that has a layer of the given material, so
        ''' their U and mass follow a change of that material.
        ''' </summary>
        Public Shared Sub RicalcolaStrutture(nomeDB As String, IDMateriale As Integer)
            On Error Resume Next
            Dim ids As New List(Of Integer)
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT DISTINCT idStruttura FROM Struttura_Def WHERE idMateriale=@id"
                cmd.Parameters.AddWithValue("@id", IDMateriale)
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    ids.Add(CInt(r(0)))
                End While
                r.Close()
            End Using
            connection.Close()
            For Each id In ids
                Dim op As New Opaca()
                op.RetrieveFromId(nomeDB, id)
                op.CalcolaU()
                op.CalcolaC()
                op.writeOnDB(nomeDB, True)
            Next
        End Sub
        ''' <summary>
        ''' Set by 021's thermal-bridge abaco before RetrieveFromDB (always False there: all structures, whatever their side).
        ''' </summary>
        Public Property SoloVersoEsterno As Boolean

    End Class
End Namespace

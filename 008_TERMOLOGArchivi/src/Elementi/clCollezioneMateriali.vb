Imports System.Data.SqlServerCe
Imports System.Drawing

Namespace Elementi
    ''' <summary>
    ''' Collection of the materials of the Materiali table, with shared helpers for that table.
    ''' </summary>
    Public Class clCollezioneMateriali
        Inherits List(Of Materiale)

        ''' <summary>
        ''' Hatch symbols of a layer; codes start at 1 in the order of the symbol combo.
        ''' </summary>
        Public Enum E_FILL_STANDARD
            E_FILL_CLS = 1
            E_FILL_LEGNO = 2
            E_FILL_ROCCIA = 3
            E_FILL_ISOLANTE = 4
            E_FILL_NODOAPE = 5
            E_FILL_VETRO = 6
            E_FILL_MATTONEPIENO = 7
            E_FILL_MATTONEFORATO = 8
            E_FILL_PUNTINATO = 9
            E_FILL_PLASTICA = 10
            E_FILL_MATTONEPIENO_2 = 11
            E_FILL_PAVIMENTO = 12
            E_FILL_SOLAIO = 13
            E_FILL_BARRIERA_VAPORE = 14
        End Enum

        ''' <summary>
        ''' Fill kinds, in the order of the fill combo.
        ''' </summary>
        Public Enum E_TIPO_RIEMPIMENTO_MATERIALE
            SOLIDO = 0
            TRASPARENTE = 1
            LINEE_ORIZZONTALI = 2
            LINEE_VERTICALI = 3
            LINEE_OBLIQUE_SX = 4
            LINEE_OBLIQUE_DX = 5
            GRIGLIA_FINE = 6
            GRIGLIA_LARGA = 7
            SIMBOLO = 8
            INTONACO = 9
            PANNELLO = 10
            TERRA = 11
        End Enum

        Public Overloads Function Find(GUID As String) As Materiale
            For i = 0 To Me.Count - 1
                If Me(i).GUID = GUID Then Return Me(i)
            Next
            Return Nothing
        End Function

        Private Sub Carica(nomeDB As String, sql As String, fast As Boolean, Optional parametri As Dictionary(Of String, Object) = Nothing)
            On Error Resume Next
            Me.Clear()
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = sql
                If parametri IsNot Nothing Then
                    For Each p In parametri
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                End If
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                While reader.Read
                    Dim m As New Materiale
                    m.RecuperaDatiMateriale(reader, False, fast)
                    If fast AndAlso Not IsDBNull(reader("datamodifica")) Then m.dataModifica = CDate(reader("datamodifica"))
                    Me.Add(m)
                End While
                reader.Close()
            End Using
            conn.Close()
        End Sub

        ''' <summary>
        ''' Every material (only favourites with soloPreferiti), by description.
        ''' </summary>
        Public Sub RetrieveFromDB(nomeDB As String, soloPreferiti As Boolean)
            Carica(nomeDB, "SELECT * FROM Materiali" & IIf(soloPreferiti, " WHERE preferito=1", "") & " ORDER BY descrizione", False)
        End Sub

        ''' <summary>
        ''' The materials (only favourites with soloPreferiti) whose description holds trova (all when ""), only those
        ''' with sync&lt;&gt;0 with solosync, by description.
        ''' </summary>
        Public Sub RetrieveFromDB(nomeDB As String, soloPreferiti As Boolean, trova As String, solosync As Boolean)
            Dim filtri As New List(Of String)
            Dim parametri As New Dictionary(Of String, Object)
            If soloPreferiti Then filtri.Add("preferito=1")
            If trova <> "" Then
                filtri.Add("descrizione LIKE @trova")
                parametri.Add("@trova", "%" & trova & "%")
            End If
            If solosync Then filtri.Add("sync<>0")
            Dim sql As String = "SELECT * FROM Materiali"
            If filtri.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filtri)
            Carica(nomeDB, sql & " ORDER BY descrizione", False, parametri)
        End Sub

        ''' <summary>
        ''' Id, name, type, GUID and date only. usaData keeps rows modified after dataModifica,
        ''' solosync rows with sync&lt;&gt;0, a non-empty norma the rows of that standard.
        ''' </summary>
        Public Sub RetrieveFromDBFastLite(nomeDB As String, usaData As Boolean, dataModifica As Date, solosync As Boolean, norma As String)
            Dim filtri As New List(Of String)
            Dim parametri As New Dictionary(Of String, Object)
            If usaData Then
                filtri.Add("datamodifica>@data")
                parametri.Add("@data", dataModifica)
            End If
            If solosync Then filtri.Add("sync<>0")
            If norma <> "" Then
                filtri.Add("norma=@norma")
                parametri.Add("@norma", norma)
            End If
            Dim sql As String = "SELECT * FROM Materiali"
            If filtri.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", filtri)
            Carica(nomeDB, sql & " ORDER BY descrizione", True, parametri)
        End Sub

        ''' <summary>
        ''' Writes every material of the list as a new row of nomeDB.
        ''' </summary>
        Public Sub WriteOnDBRelazione(nomeDB As String)
            On Error Resume Next
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            For Each m In Me
                m.writeOnDB(nomeDB, False, False, conn)
            Next
            conn.Close()
        End Sub

        Private Shared Function Scalare(nomeDB As String, sql As String, id As Integer) As Object
            On Error Resume Next
            Dim ris As Object = Nothing
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@id", id)
                ris = cmd.ExecuteScalar
            End Using
            conn.Close()
            Return ris
        End Function

        Private Shared Function Lista(nomeDB As String, sql As String, Optional id As Integer = 0) As List(Of String)
            On Error Resume Next
            Dim l As New List(Of String)
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@id", id)
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    If Not IsDBNull(r(0)) Then l.Add(CStr(r(0)))
                End While
                r.Close()
            End Using
            conn.Close()
            Return l
        End Function

        Private Shared Sub Esegui(nomeDB As String, sql As String, Optional parametri As Dictionary(Of String, Object) = Nothing, Optional conn As SqlCeConnection = Nothing)
            On Error Resume Next
            Dim chiudi As Boolean = conn Is Nothing
            If chiudi Then conn = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = sql
                If parametri IsNot Nothing Then
                    For Each p In parametri
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                End If
                cmd.ExecuteNonQuery()
            End Using
            If chiudi Then conn.Close()
        End Sub

        Public Shared Function RetrieveElemento(id As Integer) As Materiale
            On Error Resume Next
            Dim m As New Materiale
            m.RetrieveFromId(Strumenti.Programma.Nome_db, id, False)
            Return m
        End Function

        Public Shared Function isProtected(nomeDB As String, id As Integer) As Boolean
            Dim v As Object = Scalare(nomeDB, "SELECT Protetto FROM Materiali WHERE IdMateriale=@id", id)
            Return v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v)
        End Function

        Public Shared Function Elimina(nomeDB As String, id As Integer, Optional conn As SqlCeConnection = Nothing) As Boolean
            Err.Clear()
            Esegui(nomeDB, "DELETE FROM Materiali WHERE IdMateriale=@id", New Dictionary(Of String, Object) From {{"@id", id}}, conn)
            Return Err.Number = 0
        End Function

        Public Shared Sub SetPreferito(nomeDB As String, id As Integer, preferito As Boolean)
            Esegui(nomeDB, "UPDATE Materiali SET preferito=@p WHERE IdMateriale=@id", New Dictionary(Of String, Object) From {{"@p", preferito}, {"@id", id}})
        End Sub

        Public Shared Function MaterialeUsato(nomeDB As String, id As Integer) As Boolean
            Dim v As Object = Scalare(nomeDB, "SELECT COUNT(*) FROM Struttura_Def WHERE idMateriale=@id", id)
            Return v IsNot Nothing AndAlso CInt(v) > 0
        End Function

        ''' <summary>
        ''' Descriptions of the structures that have a layer of this material.
        ''' </summary>
        Public Shared Function StruttureCheUsanoUnMateriale(nomeDB As String, id As Integer) As List(Of String)
            Return Lista(nomeDB, "SELECT DISTINCT s.descrizione FROM Struttura s INNER JOIN Struttura_Def d ON s.idStruttura=d.idStruttura WHERE d.idMateriale=@id")
        End Function

        Public Shared Function GetNewID(nomeDB As String) As Integer
            Dim v As Object = Scalare(nomeDB, "SELECT MAX(IdMateriale) FROM Materiali", 0)
            If v Is Nothing OrElse IsDBNull(v) Then Return 1
            Return CInt(v) + 1
        End Function

        ''' <summary>
        ''' True when a material with this description exists in the standard norma (and with
        ''' this code, when one is given); id receives its IdMateriale.
        ''' </summary>
        Public Shared Function EsisteMateriale(nomeDB As String, nome As String, norma As String, ByRef id As Integer, codice As String) As Boolean
            On Error Resume Next
            Dim esiste As Boolean
            id = 0
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT IdMateriale FROM Materiali WHERE descrizione=@nome AND norma=@norma" & IIf(codice <> "", " AND codice=@codice", "")
                cmd.Parameters.AddWithValue("@nome", nome & "")
                cmd.Parameters.AddWithValue("@norma", norma & "")
                cmd.Parameters.AddWithValue("@codice", codice & "")
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                If r.Read Then
                    esiste = True
                    id = CInt(r(0))
                End If
                r.Close()
            End Using
            conn.Close()
            Return esiste
        End Function

        ''' <summary>
        ''' True when nomeDB has no material with the same description, type, lambda and density
        ''' as mat, that is when mat is worth writing.
        ''' </summary>
        Public Shared Function ConfrontaMateriale(mat As Materiale, nomeDB As String) As Boolean
            On Error Resume Next
            Dim uguale As Boolean
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT COUNT(*) FROM Materiali WHERE descrizione=@nome AND tipo=@tipo AND lambda=@lambda AND ro=@ro"
                cmd.Parameters.AddWithValue("@nome", mat.Nome & "")
                cmd.Parameters.AddWithValue("@tipo", mat.Tipo)
                cmd.Parameters.AddWithValue("@lambda", mat.Lambda)
                cmd.Parameters.AddWithValue("@ro", mat.Ro)
                uguale = CInt(cmd.ExecuteScalar) > 0
            End Using
            conn.Close()
            Return Not uguale
        End Function

        ''' <summary>
        ''' Rows sharing an IdMateriale get new ids after the highest one; the first keeps it. True when some were found.
        ''' </summary>
        Public Shared Function EliminaDoppioni(nomeDB As String) As Boolean
            On Error Resume Next
            Dim id As Integer = GetNewID(nomeDB)
            Dim trovati As Boolean
            Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = cnn.CreateCommand
                cmd.CommandText = "SELECT IdMateriale,[GUID] FROM Materiali"
                Dim reader As SqlCeDataReader = cmd.ExecuteReader
                Dim visti As New List(Of Integer)
                Dim doppi As New List(Of String)
                Do While reader.Read
                    If visti.Contains(reader(0)) Then doppi.Add(CStr(reader(1))) Else visti.Add(reader(0))
                Loop
                reader.Close()
                trovati = doppi.Count > 0
                cmd.CommandText = "UPDATE Materiali SET IdMateriale=@id WHERE [GUID]=@g"
                For Each g In doppi
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@id", id)
                    cmd.Parameters.AddWithValue("@g", g)
                    cmd.ExecuteNonQuery()
                    id += 1
                Next
            End Using
            cnn.Close()
            Return trovati
        End Function

        ''' <summary>
        ''' Copies the current row of rsA into Materiali through cmdR. With skipID the row gets the
        ''' next free IdMateriale of the target instead of its own.
        ''' </summary>
        Public Shared Sub copiaSingoloRecord(ByVal rsA As SqlCeDataReader, ByRef cmdR As SqlCeCommand, Optional skipID As Boolean = False)
            Dim colonne As New List(Of String)
            Dim nuovoId As Object = Nothing
            If skipID Then
                cmdR.Parameters.Clear()
                cmdR.CommandText = "SELECT MAX(IdMateriale) FROM Materiali"
                nuovoId = cmdR.ExecuteScalar
                nuovoId = If(IsDBNull(nuovoId), 1, CInt(nuovoId) + 1)
            End If
            cmdR.Parameters.Clear()
            For i As Integer = 0 To rsA.FieldCount - 1
                Dim colonna As String = rsA.GetName(i)
                colonne.Add(colonna)
                cmdR.Parameters.AddWithValue("@_" & colonna, If(skipID AndAlso colonna.ToLower = "idmateriale", nuovoId, rsA(colonna)))
            Next
            cmdR.CommandText = String.Format("INSERT INTO Materiali ([{0}]) VALUES (@_{1})", String.Join("],[", colonne), String.Join(",@_", colonne))
            cmdR.ExecuteNonQuery()
            cmdR.Parameters.Clear()
        End Sub

        ''' <summary>
        ''' Copies from the archive into the report database nomeDBRel the materials its layers use
        ''' but its Materiali table lacks, keeping their ids.
        ''' </summary>
        Public Shared Sub ControllaPresenzaMateriali(nomeDBRel As String)
            On Error Resume Next
            Dim mancanti As New List(Of Integer)
            For Each s In Lista(nomeDBRel, "SELECT DISTINCT idMateriale FROM Struttura_Def WHERE idMateriale NOT IN (SELECT IdMateriale FROM Materiali)")
                mancanti.Add(CInt(s))
            Next
            If mancanti.Count = 0 Then Exit Sub
            Dim cnnArchivio As SqlCeConnection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_db)
            Dim cnnRel As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDBRel)
            Using cmdA As SqlCeCommand = cnnArchivio.CreateCommand, cmdR As SqlCeCommand = cnnRel.CreateCommand
                cmdA.CommandText = "SELECT * FROM Materiali WHERE IdMateriale=@id"
                cmdA.Parameters.Add("@id", SqlDbType.Int)
                For Each id In mancanti
                    cmdA.Parameters("@id").Value = id
                    Dim rs As SqlCeDataReader = cmdA.ExecuteReader
                    If rs.Read Then copiaSingoloRecord(rs, cmdR, False)
                    rs.Close()
                Next
            End Using
            cnnArchivio.Close()
            cnnRel.Close()
        End Sub

        ''' <summary>
        ''' Brings archive materials into the report database of folderTemp: those whose GUID it
        ''' lacks when nuovi, and in place of its own copy those it already has when esistenti.
        ''' idMateriale &gt; 0 limits this to that material. Returns how many were copied.
        ''' </summary>
        Public Shared Function AggiornaRelazioneConMateriali(nuovi As Boolean, folderTemp As String, esistenti As Boolean, idMateriale As Integer) As Integer
            On Error Resume Next
            Dim nomeDBRel As String = Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
            Dim guidRel As List(Of String) = Lista(nomeDBRel, "SELECT [GUID] FROM Materiali")
            Dim conta As Integer
            Dim cnnArchivio As SqlCeConnection = clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_db)
            Dim cnnRel As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDBRel)
            Using cmdA As SqlCeCommand = cnnArchivio.CreateCommand, cmdR As SqlCeCommand = cnnRel.CreateCommand
                cmdA.CommandText = "SELECT * FROM Materiali" & IIf(idMateriale > 0, " WHERE IdMateriale=@id", "")
                cmdA.Parameters.AddWithValue("@id", idMateriale)
                Dim rs As SqlCeDataReader = cmdA.ExecuteReader
                While rs.Read
                    Dim g As String = rs("GUID").ToString
                    If guidRel.Contains(g) Then
                        If Not esistenti Then Continue While
                        cmdR.Parameters.Clear()
                        cmdR.CommandText = "DELETE FROM Materiali WHERE [GUID]=@g"
                        cmdR.Parameters.AddWithValue("@g", g)
                        cmdR.ExecuteNonQuery()
                    ElseIf Not nuovi Then
                        Continue While
                    End If
                    copiaSingoloRecord(rs, cmdR, True)
                    conta += 1
                End While
                rs.Close()
            End Using
            cnnArchivio.Close()
            cnnRel.Close()
            Return conta
        End Function

        ''' <summary>
        ''' Standard drawing style of a material, chosen from words in its category and name
        ''' (e.g. "isolante", "legno", "laterizio"); plain grey solid fill otherwise.
        ''' </summary>
        Public Shared Sub GetStileStandard(categoria As String, nome As String, ByRef tipoRiempimento As E_TIPO_RIEMPIMENTO_MATERIALE, ByRef simbolo As E_FILL_STANDARD, ByRef coloreFill As Integer, ByRef coloreGradiente As Integer)
            Dim testo As String = (categoria & " " & nome).ToLower
            Dim regole() As Tuple(Of String(), E_FILL_STANDARD, Color) = {
                Tuple.Create({"barriera", "vapore", "guaina", "membrana"}, E_FILL_STANDARD.E_FILL_BARRIERA_VAPORE, Color.DimGray),
                Tuple.Create({"isolant", "polistir", "poliuret", "lana", "fibra", "sughero", "xps", "eps"}, E_FILL_STANDARD.E_FILL_ISOLANTE, Color.Yellow),
                Tuple.Create({"legno", "ligneo", "osb"}, E_FILL_STANDARD.E_FILL_LEGNO, Color.BurlyWood),
                Tuple.Create({"forat", "laterizi", "blocc"}, E_FILL_STANDARD.E_FILL_MATTONEFORATO, Color.IndianRed),
                Tuple.Create({"mattone", "mattoni"}, E_FILL_STANDARD.E_FILL_MATTONEPIENO, Color.Firebrick),
                Tuple.Create({"calcestruzz", "cls", "cemento"}, E_FILL_STANDARD.E_FILL_CLS, Color.Silver),
                Tuple.Create({"pietra", "roccia", "marmo", "granito", "tufo"}, E_FILL_STANDARD.E_FILL_ROCCIA, Color.Tan),
                Tuple.Create({"vetro"}, E_FILL_STANDARD.E_FILL_VETRO, Color.LightBlue),
                Tuple.Create({"plastic", "pvc", "resin"}, E_FILL_STANDARD.E_FILL_PLASTICA, Color.LightGreen),
                Tuple.Create({"intonac", "malta", "gesso"}, E_FILL_STANDARD.E_FILL_PUNTINATO, Color.WhiteSmoke),
                Tuple.Create({"pavimen", "piastrell", "massetto"}, E_FILL_STANDARD.E_FILL_PAVIMENTO, Color.LightGray),
                Tuple.Create({"solaio", "solai"}, E_FILL_STANDARD.E_FILL_SOLAIO, Color.DarkGray)}
            tipoRiempimento = E_TIPO_RIEMPIMENTO_MATERIALE.SOLIDO
            simbolo = E_FILL_STANDARD.E_FILL_CLS
            coloreFill = Color.LightGray.ToArgb
            coloreGradiente = Color.White.ToArgb
            For Each r In regole
                If r.Item1.Any(Function(p) testo.Contains(p)) Then
                    tipoRiempimento = E_TIPO_RIEMPIMENTO_MATERIALE.SIMBOLO
                    simbolo = r.Item2
                    coloreFill = r.Item3.ToArgb
                    Exit For
                End If
            Next
        End Sub

        Public Shared Function GetColoreDaCategoria(categoria As String) As Color
            Dim t As E_TIPO_RIEMPIMENTO_MATERIALE, s As E_FILL_STANDARD, fill As Integer, grad As Integer
            GetStileStandard(categoria, "", t, s, fill, grad)
            Return Color.FromArgb(fill)
        End Function

        ''' <summary>
        ''' Categories of the materials, surface resistances (tipo 0) or the others, each with the tipo of
        ''' its materials (the highest, where they differ) as the item's InfoAggiuntiva.
        ''' </summary>
        Public Shared Function GetListaCategorie(nomeDB As String, adduttanza As Boolean) As List(Of Strumenti.clElementoComboInfoAggiuntiva)
            On Error Resume Next
            Dim l As New List(Of Strumenti.clElementoComboInfoAggiuntiva)
            Dim conn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Using cmd As SqlCeCommand = conn.CreateCommand
                cmd.CommandText = "SELECT categoria, MAX(tipo) FROM Materiali WHERE categoria<>'' AND tipo" & IIf(adduttanza, "=0", "<>0") & " GROUP BY categoria ORDER BY categoria"
                Dim r As SqlCeDataReader = cmd.ExecuteReader
                While r.Read
                    l.Add(New Strumenti.clElementoComboInfoAggiuntiva(CStr(r(0)), CStr(r(1))))
                End While
                r.Close()
            End Using
            conn.Close()
            Return l
        End Function

        Public Shared Function GetListaCategorieCAM() As List(Of Strumenti.clElementoCombo)
            Dim l As New List(Of Strumenti.clElementoCombo)
            For Each c As Materiale.CATEGORIA_CAM In [Enum].GetValues(GetType(Materiale.CATEGORIA_CAM))
                ' the categories appended for 021's CAM limits have no label here: not offered
                If Materiale.CategoriaCAM_ToString(c) = "" Then Continue For
                l.Add(New Strumenti.clElementoCombo With {.Text = Materiale.CategoriaCAM_ToString(c), .Id = c})
            Next
            Return l
        End Function

        ''' <summary>
        ''' Standards (norma) of the materials: only those of protected materials with soloProtette,
        ''' only those containing cerca when given, only those of favourites with soloPreferiti.
        ''' </summary>
        Public Shared Function GetNorme(nomeDB As String, soloProtette As Boolean, cerca As String, soloPreferiti As Boolean) As List(Of String)
            Dim sql As String = "SELECT DISTINCT norma FROM Materiali WHERE norma<>''"
            If soloProtette Then sql &= " AND Protetto=1"
            If soloPreferiti Then sql &= " AND preferito=1"
            Dim l As List(Of String) = Lista(nomeDB, sql & " ORDER BY norma")
            If cerca <> "" Then l = l.FindAll(Function(n) n.ToLower.Contains(cerca.ToLower))
            Return l
        End Function

        Public Shared Function GetNormeProtette(nomeDB As String) As List(Of String)
            Return GetNorme(nomeDB, True, "", False)
        End Function

        ''' <summary>
        ''' Completes the user's materials: a missing GUID gets a new one, a missing standard or
        ''' protection flag gets the empty/unprotected value.
        ''' </summary>
        Public Shared Sub SistemaMaterialiUtente(nomeDB As String)
            On Error Resume Next
            Esegui(nomeDB, "UPDATE Materiali SET norma='' WHERE norma IS NULL")
            Esegui(nomeDB, "UPDATE Materiali SET Protetto=0 WHERE Protetto IS NULL")
            For Each id In Lista(nomeDB, "SELECT IdMateriale FROM Materiali WHERE [GUID] IS NULL OR [GUID]=''")
                Esegui(nomeDB, "UPDATE Materiali SET [GUID]=@g WHERE IdMateriale=@id", New Dictionary(Of String, Object) From {{"@g", Guid.NewGuid.ToString}, {"@id", CInt(id)}})
            Next
        End Sub
    End Class
End Namespace

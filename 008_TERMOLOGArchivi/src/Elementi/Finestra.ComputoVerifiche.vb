' Gathers window-level helpers for the Finestra class: solar transmission factors,
' bill-of-quantities volumes, flags stored in the Finestre table, preview bitmaps, glazing
' recalculation and export to an XML input file. The volume and density helpers load the glazing's
' layered structure (Opaca) by its description and walk its Materiali list, skipping empty layers
' and using a density of 100 to tell solid panes from gas cavities. The shared database helpers
' either open and close their own connection or reuse one passed in by the caller and leave it
' open. RicalcolaUFinestra_modificatoVetro loads a stored window, refreshes its glazing data from
' the Struttura table, recalculates it, writes it back and can resync dispersions. Many members
' use On Error Resume Next, so a runtime error does not stop them and they return whatever values
' were reached.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlServerCe
Imports System.Xml
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.WordProcessor
Imports System.Drawing.Imaging
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi

Namespace Elementi

    Partial Public Class Finestra
        Inherits Base

        '------------------------------ trasparenza solare
        Public Function SchermatureMobili_Tenda() As Boolean
            On Error Resume Next
            ' Index 0 of the solar-shading selection counts as the curtain case. getTauOn uses the
            ' same index-0 test to choose between its two formulas.
            Return cmbTipoSchermaturaSolare = 0
        End Function
        '------------------------------------- SERIALIZZAZIONE E XML
        Public Sub FromXML(ByVal xml As String)
            On Error Resume Next
            Dim xmlr As New XmlTextReader(New System.IO.StringReader(xml))
            ' The first Read moves the reader onto the first node before ReadXml consumes it.
            ' Because errors are resumed, malformed XML can leave the object partly filled without
            ' raising an exception.
            xmlr.Read()
            ReadXml(xmlr)
            xmlr.Close()
        End Sub

        Public Function ToXML() As String
            On Error Resume Next

            'Creo una nuova stringa vuota
            Dim retXML As String = ""

            'Creo uno stream per la serializzazione
            Dim ms As New System.IO.MemoryStream()

            'Creo una nuova connessione per la scrittura nello StreamWriter
            Using sw As New System.IO.StreamWriter(ms)
                Dim xmlww As New XmlTextWriter(sw)
                WriteXml(xmlww)
                ' Flush pushes the writer's buffered text through sw into ms. Without it, the
                ' stream could still be empty or cut short when it is rewound and read.
                xmlww.Flush()

                'Il puntatore è all'inizio dello stream degli elementi xml
                ms.Position = 0

                'Lo streamreader legge dal ms 
                Dim sr As New System.IO.StreamReader(ms)
                ' The read has to happen inside the Using block, because disposing sw also closes
                ' ms, which then can no longer be read.
                retXML = sr.ReadToEnd
            End Using

            'Ritorno il risulatato
            Return retXML
        End Function

        '------------------------------ coeff trasmissione totale energia solare
        Public Function getTauOn() As Double
            ' With index 0, the shaded factor is the ratio ggl_sh_su_ggl scaled by the first
            ' glazing's normal g. For example, 0.5 × 0.75 gives 0.375. Any other shading type
            ' returns ggl_sh_b unchanged.
            If cmbTipoSchermaturaSolare = 0 Then
                Return Me.ggl_sh_su_ggl * Me.primoCoeffTrasmSolare.g_gl_n
            Else
                Return Me.ggl_sh_b
            End If
        End Function

        '------------------------------ computo metrico
        Public Function Computo_VolumeTelaio() As Double
            ' The total frame volume is the sum of the two frame volumes, so the second frame's
            ' geometry is always added in.
            Return Computo_VolumePrimoTelaio() + Computo_VolumeSecondoTelaio()
        End Function

        Public Function Computo_VolumePrimoTelaio() As Double
            ' Frame area Af times frame depth, with the depth divided by 100. For example, Af 0.3
            ' and profondita_telaio 7 give 0.3 × 7 / 100 = 0.021.
            Return Me.primoGeometria.Af * Me.primoGeometria.profondita_telaio / 100.0
        End Function

        Public Function Computo_VolumeSecondoTelaio() As Double
            ' Same formula applied to the second frame's geometry.
            Return Me.secondoGeometria.Af * Me.secondoGeometria.profondita_telaio / 100.0
        End Function

        ''' <summary>
        ''' Sums the thickness of every non-empty layer (Spessore / 1000) for each glazing and
        ''' multiplies it by that glazing's Ag. With conIntercapedine False, layers with Ro below
        ''' 100 are dropped and only the denser layers count. For example, layers 4, 16 (gas, Ro
        ''' 1.2) and 4 with Ag 1.5 give 0.036 with the cavity and 0.012 without it.
        ''' </summary>
        Public Function Computo_VolumeVetro(Optional ByVal conIntercapedine As Boolean = True) As Double
            On Error Resume Next
            Dim SUPER_VolumeVetro As Double = 0
            Dim vol_singolo_vetro As Double = 0
            ' A glazing with an empty structure name adds nothing, so a window without glazing
            ' names returns 0.
            If (Me.primoVetro.NomeOpaca_Vetro <> "") Then
                Dim opaca As New Opaca(Me.progettoCorrente, Me.foldertemp)
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.primoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If Not conIntercapedine Then
                        If opaca.Materiali(i).Ro < 100 Then Continue For
                    End If
                    vol_singolo_vetro += opaca.Materiali(i).Spessore / 1000
                Next
                SUPER_VolumeVetro += vol_singolo_vetro * Me.primoGeometria.Ag
            End If
            If (Me.secondoVetro.NomeOpaca_Vetro <> "") Then
                ' The accumulator is reset here so the first glazing's thickness is not counted
                ' again under the second glazing's area.
                vol_singolo_vetro = 0
                Dim opaca As New Opaca(Me.progettoCorrente, Me.foldertemp)
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.secondoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If Not conIntercapedine Then
                        If opaca.Materiali(i).Ro < 100 Then Continue For
                    End If
                    vol_singolo_vetro += opaca.Materiali(i).Spessore / 1000
                Next
                SUPER_VolumeVetro += vol_singolo_vetro * Me.secondoGeometria.Ag
            End If
            Return SUPER_VolumeVetro
        End Function

        ''' <summary>
        ''' Counts only the non-empty layers with Ro not above 100, which are the cavities in the
        ''' sense used by Computo_VolumeVetro. Each glazing's summed thickness / 1000 is multiplied
        ''' by its Ag, and the two results are added.
        ''' </summary>
        Public Function Computo_VolumeIntercapedine() As Double
            On Error Resume Next
            Dim SUPER_VolumeVetro As Double = 0
            Dim vol_singolo_vetro As Double = 0
            If (Me.primoVetro.NomeOpaca_Vetro <> "") Then
                Dim opaca As New Opaca
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.primoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If opaca.Materiali(i).Ro > 100 Then Continue For
                    vol_singolo_vetro += opaca.Materiali(i).Spessore / 1000
                Next
                SUPER_VolumeVetro += vol_singolo_vetro * Me.primoGeometria.Ag
            End If
            If (Me.secondoVetro.NomeOpaca_Vetro <> "") Then
                ' The accumulator is reset so only the second glazing's cavity thickness is
                ' multiplied by the second glazing's area.
                vol_singolo_vetro = 0
                Dim opaca As New Opaca
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.secondoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If opaca.Materiali(i).Ro > 100 Then Continue For
                    vol_singolo_vetro += opaca.Materiali(i).Spessore / 1000
                Next
                SUPER_VolumeVetro += vol_singolo_vetro * Me.secondoGeometria.Ag
            End If
            Return SUPER_VolumeVetro
        End Function

        ''' <summary>
        ''' Looks only at the first glazing and returns the Ro of the first non-empty layer denser
        ''' than 100, stopping at that layer. The result stays 0 when the name is empty, the
        ''' structure has no such layer, or loading fails.
        ''' </summary>
        Public Function Computo_Ro_PrimoVetro() As Double
            On Error Resume Next
            Dim ro As Double
            If (Me.primoVetro.NomeOpaca_Vetro <> "") Then
                Dim opaca As New Opaca
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.primoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If opaca.Materiali(i).Ro > 100 Then
                        ro = opaca.Materiali(i).Ro

                        Exit For
                    End If
                Next
            End If
            Return ro
        End Function
        ''' <summary>
        ''' Counterpart of Computo_Ro_PrimoVetro: returns the Ro of the first non-empty layer
        ''' lighter than 100 in the first glazing, or 0 if there is none. A layer with Ro exactly
        ''' 100 is matched by neither function.
        ''' </summary>
        Public Function Computo_RoIntercapedine_PrimoVetro() As Double
            On Error Resume Next
            Dim ro As Double
            If (Me.primoVetro.NomeOpaca_Vetro <> "") Then
                Dim opaca As New Opaca
                opaca.RetrieveFromDescrizione(Me.NomeDB, Me.primoVetro.NomeOpaca_Vetro, False, Nothing)
                For i As Integer = 0 To opaca.Materiali.Count - 1
                    If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                    If opaca.Materiali(i).Ro < 100 Then
                        ro = opaca.Materiali(i).Ro

                        Exit For
                    End If
                Next
            End If
            Return ro
        End Function

        '--------------------------------------- VARIE
        Public Shared Sub SettaUPrima(ByVal id As Integer, ByVal valore As Double, ByVal nomeDB As String)
            On Error Resume Next
            ' Uses a write connection, which is closed at the end of the method even if the
            ' command fails, because errors are resumed.
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Using cmd As SqlCeCommand = connection.CreateCommand
                ' Str always uses a dot as the decimal separator, whatever the regional settings,
                ' so a value such as 1.4 becomes " 1.4" and forms a valid numeric literal. The
                ' leading space Str adds for positive numbers does not affect the SQL.
                cmd.CommandText = String.Format("UPDATE Finestre SET Uprima={0} WHERE idfinestra={1}", Str(valore), id.ToString)
                cmd.ExecuteNonQuery()
            End Using

            connection.Close()
        End Sub

        Public Shared Sub Verifica_U(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            Dim iv As String
            ' The Boolean is stored as the literal 1 or 0 in sitrasm. The reading overload of
            ' Verifica_U converts it back.
            If valore Then
                iv = "1"
            Else
                iv = "0"
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format("UPDATE Finestre SET sitrasm={0} WHERE idfinestra={1}", iv, id.ToString)
                cmd.ExecuteNonQuery()
            End Using
            connection.Close()
        End Sub

        Public Shared Function Verifica_U(ByVal id As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim iv As Boolean = False
            ' closeconn records whether this call opened the connection. Only a connection opened
            ' here is closed; a caller's connection is left open for further use.
            Dim closeconn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closeconn = True
            End If

            ' A missing, Closed or Broken connection returns False without querying, so callers
            ' cannot tell a failure from a stored False.
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso Not connection.State = ConnectionState.Broken Then

                Using cmd As SqlCeCommand = connection.CreateCommand
                    ' Math.Abs makes a negative id read the same row as the positive one. Note
                    ' that the writing overload uses the id as given.
                    cmd.CommandText = "SELECT sitrasm FROM Finestre WHERE idfinestra=" & Math.Abs(id)
                    Dim dr As SqlCeDataReader = cmd.ExecuteReader
                    If dr.Read Then
                        ' The stored value is converted implicitly to Boolean. When no row
                        ' matches, iv keeps its initial False.
                        iv = dr(0)
                    End If
                    dr.Close()
                End Using

                If closeconn Then connection.Close()
            Else
                Return False
            End If
            Return iv
        End Function

        Public Shared Sub Verifica_Ht(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDB)
            Dim iv As String
            ' Stores the oggettointervento flag as 1 or 0, following the same pattern as the
            ' writing overload of Verifica_U but opening the connection through getConnection.
            If valore Then
                iv = "1"
            Else
                iv = "0"
            End If
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = String.Format("UPDATE Finestre SET oggettointervento={0} WHERE idfinestra={1}", iv, id.ToString)
                cmd.ExecuteNonQuery()
            End Using
            connection.Close()
        End Sub

        Public Shared Function Verifica_Ht(ByVal id As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            Dim iv As Boolean = False
            ' Same ownership rule as the reading overload of Verifica_U: only a connection opened
            ' here is closed.
            Dim closeconn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closeconn = True
            End If
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed AndAlso Not connection.State = ConnectionState.Broken Then
                Using cmd As SqlCeCommand = connection.CreateCommand
                    ' The absolute id is used again, so the write and read of this flag can target
                    ' different rows for negative ids.
                    cmd.CommandText = "SELECT oggettointervento FROM Finestre WHERE idfinestra=" & Math.Abs(id)
                    Dim dr As SqlCeDataReader = cmd.ExecuteReader
                    If dr.Read Then
                        iv = dr(0)
                    End If
                    dr.Close()
                End Using


                If closeconn Then connection.Close()
            Else
                Return False
            End If
            Return iv
        End Function

        Public Shared Sub CreaAnteprima(ByVal NomeDB As String, ByVal id As Integer, Optional ByVal L As Single = 155, Optional ByVal H As Single = 155, Optional ByVal Riquadro As Boolean = False)
            On Error Resume Next
            ' Creates a 24-bit canvas, 155 × 155 pixels by default, cleared to white so the
            ' drawing has a plain background.
            Dim immagine As New Bitmap(CInt(L), CInt(H), PixelFormat.Format24bppRgb)
            Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(immagine)
            g.Clear(Color.White)
            If Riquadro Then
                ' The border stops at L-1 and H-1 because a drawn rectangle covers width+1 pixels.
                ' For a 155-pixel image, the last column is 154.
                g.DrawRectangle(Pens.Silver, 0.0F, 0.0F, L - 1, H - 1)
            End If

            ' FinestraPerDisegno loads the window by id from NomeDB and draws it scaled to L by H
            ' on the same Graphics.
            Dim f As New FinestraPerDisegno(id, NomeDB, Nothing, "")
            f.disegna(g, L, H, False, False, False)
            f = Nothing
            ' The file name comes from the shared getNomeImmagine, so the instance overload finds
            ' the same file for this window's Id.
            immagine.Save(getNomeImmagine(id))
            ' The Graphics and the bitmap are disposed only after saving, which releases their GDI
            ' resources.
            g.Dispose()
            immagine.Dispose()
        End Sub

        Public Function getNomeImmagine() As String
            Return getNomeImmagine(Me.Id)
        End Function

        Public Shared Function getNomeImmagine(ByVal id As Integer) As String
            ' Builds "fin-<id>.bmp" inside the program's image folder. For example, id 42 gives
            ' fin-42.bmp, and id -3 gives fin--3.bmp.
            Dim path As String = IO.Path.Combine(Strumenti.Programma.Folder_Immagini(), String.Format("fin-{0}.bmp", id.ToString))
            Return path
        End Function

        Public Shared Sub GetVetro(ByVal nomedb As String, ByVal nomeVetro As String, ByVal foldertemp As String, ByRef nv As Integer, ByRef sv1 As Single, ByRef sv2 As Single, ByRef sv3 As Single, ByRef si1 As Single, ByRef si2 As Single, ByRef si3 As Single)
            On Error Resume Next

            ' All outputs are zeroed first, so an empty name, a failed load or a structure with no
            ' matching layers returns zero counts and thicknesses.
            nv = 0
            sv1 = 0
            sv2 = 0
            sv3 = 0
            si1 = 0
            si2 = 0
            si3 = 0
            If nomeVetro = "" Then Return

            Dim opaca As New Opaca(Nothing, foldertemp)
            opaca.RetrieveFromDescrizione(nomedb, nomeVetro, False, Nothing)
            For i As Integer = 0 To opaca.Materiali.Count - 1
                If opaca.Materiali(i).Tipo = E_TIPO_MATERIALE.Vuoto_qualsiasi Then Continue For
                ' Layers with Lambda above 0.5 fill pane slots sv1 to sv3 in order and increase
                ' nv. Layers below 0.5 fill interspace slots si1 to si3 and do not change nv. A
                ' slot counts as free while it is 0. For example, 4 / 16 / 4 with Lambda 1.0,
                ' 0.025 and 1.0 gives nv=2, sv1=4, sv2=4 and si1=16. A fourth pane, a fourth
                ' interspace or a layer with Lambda exactly 0.5 is ignored.
                If (opaca.Materiali(i).Lambda > 0.5) And (sv1 = 0.0) Then
                    sv1 = opaca.Materiali(i).Spessore
                    nv = nv + 1
                ElseIf (opaca.Materiali(i).Lambda > 0.5) And (sv2 = 0.0) Then
                    sv2 = opaca.Materiali(i).Spessore
                    nv = nv + 1
                ElseIf (opaca.Materiali(i).Lambda > 0.5) And (sv3 = 0.0) Then
                    sv3 = opaca.Materiali(i).Spessore
                    nv = nv + 1
                ElseIf (opaca.Materiali(i).Lambda < 0.5) And (si1 = 0.0) Then
                    si1 = opaca.Materiali(i).Spessore
                ElseIf (opaca.Materiali(i).Lambda < 0.5) And (si2 = 0.0) Then
                    si2 = opaca.Materiali(i).Spessore
                ElseIf (opaca.Materiali(i).Lambda < 0.5) And (si3 = 0.0) Then
                    si3 = opaca.Materiali(i).Spessore
                End If
            Next
        End Sub

        Public Shared Function g_gn_l_rispetto_TipoVetro(ByVal indexCmbVetro As Integer) As Double
            On Error Resume Next
            ' Each of the six indexes 0 to 5 maps to a fixed factor. For example, index 4 gives
            ' 0.5.
            Select Case indexCmbVetro
                Case 0 : Return 0.85
                Case 1 : Return 0.75
                Case 2 : Return 0.67
                Case 3 : Return 0.7
                Case 4 : Return 0.5
                Case 5 : Return 0.75
            End Select
            ' Any index outside 0 to 5 falls through here, and Nothing converted to Double returns
            ' 0.
            Return Nothing
        End Function

        Public Shared Sub RicalcolaUFinestra_modificatoVetro(ByVal path_DB As String, ByVal IDFinestra As Integer, ByVal LavoroSuArchivio As Boolean, Optional ByVal connection As SqlCeConnection = Nothing)
            On Error Resume Next

            Dim closeconn As Boolean
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnectionWrite(path_DB)
                closeconn = True
            End If

            ' Leaves only when there is no usable connection. The middle test is true exactly when
            ' the state is Closed.
            If connection Is Nothing OrElse Not connection.State <> ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub

            Dim sql As String

            ' The window is built with the global project and temp folder and then loaded on the
            ' same connection, so the later write-back targets the same row.
            Dim fin As New Finestra(path_DB, ClGlobal.prog, ClGlobal.folderTemp)
            fin.RetrieveFromId(path_DB, IDFinestra, connection)


            '1)sulla base del tipo di vetro ricavo l'uVetro e l'indexProprieta
            sql = "SELECT * FROM Struttura WHERE Descrizione = @descrizione"
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = sql
                ' Looks up the first glazing's structure by its description. A Nothing name is
                ' sent as an empty string so the parameter always has a value.
                cmd.Parameters.AddWithValue("@descrizione", If(fin.primoVetro.NomeOpaca_Vetro, ""))
                Dim rdr As SqlCeDataReader = cmd.ExecuteReader()
                ' When no Struttura row matches, the glazing values stay as loaded, but the
                ' calculation and the write-back below still run.
                If rdr.Read() Then
                    ' The structure's k column becomes the glazing's Ug.
                    fin.primoVetro.Ug = CDbl(rdr("k"))
                    Dim oocioVETROprimo As New Opaca
                    oocioVETROprimo.RetrieveFromId(path_DB, CInt(rdr("idstruttura")), False, connection)
                    ' indexProprieta is 2 for a single pane. For any other pane count (including
                    ' 0), it is 1 if the glass is low-emissive and 0 otherwise.
                    Select Case oocioVETROprimo.VETRO_numeroLastre
                        Case 1 : fin.primoVetro.indexProprieta = 2
                        Case 2
                            If oocioVETROprimo.VETRO_isBassoEmissivo Then
                                fin.primoVetro.indexProprieta = 1
                            Else
                                fin.primoVetro.indexProprieta = 0
                            End If
                        Case Else
                            If oocioVETROprimo.VETRO_isBassoEmissivo Then
                                fin.primoVetro.indexProprieta = 1
                            Else
                                fin.primoVetro.indexProprieta = 0
                            End If
                    End Select
                    ' Runs only after Ug and indexProprieta have been assigned, so it sees the
                    ' updated glazing values.
                    fin.Calcola_Psi_g(True)
                    ' The solar glass type maps 1 pane to single, 2 panes to normal or
                    ' low-emissive double, and 3 panes to normal or low-emissive triple. Any other
                    ' count falls back to single. For example, a 3-pane low-e structure gives
                    ' indexProprieta 1 and TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO.
                    Select Case oocioVETROprimo.VETRO_numeroLastre
                        Case 1 : fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                        Case 2
                            If oocioVETROprimo.VETRO_isBassoEmissivo Then
                                fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                            Else
                                fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                            End If
                        Case 3
                            If oocioVETROprimo.VETRO_isBassoEmissivo Then
                                fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                            Else
                                fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                            End If
                        Case Else
                            fin.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                    End Select
                    fin.Calcola_g_gl_n(True)
                End If
                rdr.Close()
            End Using

            ' A single window is finished by Calcola_Singolo. A double window first refreshes the
            ' second glazing the same way and then calls Calcola_Combinato.
            If Not fin.Doppio Then
                fin.Calcola_Singolo()
            Else
                sql = "SELECT * FROM Struttura WHERE Descrizione = @descrizione"
                Using cmd As SqlCeCommand = connection.CreateCommand
                    cmd.CommandText = sql
                    cmd.Parameters.AddWithValue("@descrizione", If(fin.secondoVetro.NomeOpaca_Vetro, ""))
                    Dim rdr As SqlCeDataReader = cmd.ExecuteReader()
                    If rdr.Read() Then
                        fin.secondoVetro.Ug = CDbl(rdr("k"))
                        Dim oocioVETROsecondo As New Opaca
                        oocioVETROsecondo.RetrieveFromId(path_DB, CInt(rdr("idstruttura")), False, connection)
                        Select Case oocioVETROsecondo.VETRO_numeroLastre
                            ' The second glazing follows the same indexProprieta mapping as the
                            ' first.
                            Case 1 : fin.secondoVetro.indexProprieta = 2
                            Case 2
                                If oocioVETROsecondo.VETRO_isBassoEmissivo Then
                                    fin.secondoVetro.indexProprieta = 1
                                Else
                                    fin.secondoVetro.indexProprieta = 0
                                End If
                            Case Else
                                If oocioVETROsecondo.VETRO_isBassoEmissivo Then
                                    fin.secondoVetro.indexProprieta = 1
                                Else
                                    fin.secondoVetro.indexProprieta = 0
                                End If
                        End Select
                        fin.Calcola_Psi_g(True)
                        ' The second glazing's solar glass type uses the same pane-count mapping
                        ' as the first, including the fallback to single.
                        Select Case oocioVETROsecondo.VETRO_numeroLastre
                            Case 1 : fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                            Case 2
                                If oocioVETROsecondo.VETRO_isBassoEmissivo Then
                                    fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                                Else
                                    fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                                End If
                            Case 3
                                If oocioVETROsecondo.VETRO_isBassoEmissivo Then
                                    fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                                Else
                                    fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                                End If
                            Case Else
                                fin.secondoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                        End Select
                        fin.Calcola_g_gl_n(True)
                    End If
                    rdr.Close()
                End Using


                ' Runs only after both glazings have been refreshed.
                fin.Calcola_Combinato()

            End If

            ' Writes the recalculated window back on the same connection used to read it.
            fin.writeOnDB(path_DB, False, False, False, connection)

            ' Dispersions are resynchronised only for project work, not when working on the
            ' archive. The call passes the new U together with the first geometry's width and
            ' height converted to Single.
            If Not LavoroSuArchivio Then
                clCollezioneOpache.syncDispersioni(connection, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, fin.Id, fin.U, "", CSng(fin.primoGeometria.Larghezza), CSng(fin.primoGeometria.Altezza))
            End If

            ' The connection is closed only if this call opened it.
            If closeconn Then connection.Close()
            fin = Nothing

        End Sub

        ''' <summary>
        ''' Returns True only when the row with this id has testoSchermatureMobili exactly equal to
        ''' schermo. A Nothing schermo is compared as an empty string.
        ''' </summary>
        Public Shared Function EsisteFinestraConSchermatura(ByVal nomedb As String, ByVal idfinestra As Integer, ByVal schermo As String) As Boolean
            On Error Resume Next
            Dim esiste As Boolean
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Using cmd As SqlCeCommand = connection.CreateCommand
                cmd.CommandText = "SELECT * FROM Finestre WHERE IDFinestra=" & idfinestra.ToString & " AND testoSchermatureMobili= @schermo"
                cmd.Parameters.AddWithValue("@schermo", If(schermo, ""))
                Dim rdr As SqlCeDataReader = cmd.ExecuteReader
                If rdr.Read() Then
                    esiste = True
                End If
                rdr.Close()
            End Using
            ' The connection opened here is always closed before the result is returned.
            connection.Close()
            Return esiste
        End Function

        ''' <summary>
        ''' Builds the service input by plain string concatenation and writes it to nomefilexmlIN
        ''' with File.WriteAllText, replacing any existing file. Arguments with suffix 2 describe
        ''' the first (primo) frame and glazing, and arguments with suffix 1 describe the second.
        ''' </summary>
        Public Sub ToXML_Cened20(ByVal nomefilexmlIN As String)
            On Error Resume Next
            Dim xmlINToWrite As New System.Text.StringBuilder
            xmlINToWrite.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
            xmlINToWrite.AppendLine("<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Serramenti"">")
            xmlINToWrite.AppendLine("<s:input>")

            '----------- doppio
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "doppio", IIf(Doppio = True, "true", "false"))

            '----------- area telai
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "a_t_2", Str(primoGeometria.AreaTelaio))

            '----------- u_w
            If IndicatiDallUtenteValoriFinali Then
                ' u_w_2 is written only when the user supplied the final values.
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_w_2", Str(Uw))
            End If

            '----------- tipo telaio
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTelaio2", Me.CENED20_TipoTelaio(True))

            '----------- U telaio
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_t_2", Str(primoTelaio.Uf).Trim)

            '----------- area vetri
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "a_g_2", Str(primoGeometria.AreaVetro).Trim)

            '----------- tipo vetro
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoVetro2", Me.CENED20_TipoVetro(True))

            '----------- tipo gas
            If Me.CENED20_TipoVetro(True) > 1 Then
                ' Gas, spacer and psi_g are written only when the type code for the first glazing
                ' is above 1.
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoGas2", Me.CENED20_TipoGas(True))
                '-----------  tipo distanziatore
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoDistanziatore2", Me.CENED20_TipoDistanziatore(True))

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "psi_g_2", Str(primoVetro.psiG).Trim)

                ' Epsilon is added only for the low-emissive double and triple glass types.
                If (Me.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO) Or (Me.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO) Then
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "epsilon_ne_2", Str(Me.Epsilon).Trim)
                End If
            End If

            '----------- tipo trattamento
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTrattamento2", Me.CENED20_TipoTrattamento(True))

            Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_g_2", Str(primoVetro.Ug).Trim)

            Me.ToXML_Cened20_Argomento(xmlINToWrite, "l_g_2", Str(primoGeometria.lg).Trim)

            ' The second frame and glazing are described only for double windows.
            If Me.Doppio = True Then
                '----------- u_w
                If IndicatiDallUtenteValoriFinali Then
                    ' u_w_1 carries the same Uw value as u_w_2.
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_w_1", Str(Uw))
                End If

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "a_t_1", Str(secondoGeometria.AreaTelaio))
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTelaio1", Me.CENED20_TipoTelaio(False))

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_t_1", Str(secondoTelaio.Uf).Trim)
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "a_g_1", Str(secondoGeometria.AreaVetro).Trim)
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoVetro1", Me.CENED20_TipoVetro(False))

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTrattamento1", Me.CENED20_TipoTrattamento(False))

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "u_g_1", Str(secondoVetro.Ug).Trim)

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "l_g_1", Str(secondoGeometria.lg).Trim)

                ' For the second glazing, the gas, spacer and psi_g arguments follow the same rule
                ' as for the first: they are written only when its type code is above 1.
                If Me.CENED20_TipoVetro(False) > 1 Then
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoGas1", Me.CENED20_TipoGas(False))
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoDistanziatore1", Me.CENED20_TipoDistanziatore(False))
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "psi_g_1", Str(secondoVetro.psiG).Trim)
                End If

                ' These two arguments, for the treatment and thickness of the cavity between the
                ' two frames, exist only for double windows.
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTrattInterc", Me.CENED20_TipoTrattamentoIntercapedine)
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoSpessore", Me.CENED20_TipoSpessoreIntercapedine)

            End If
            '----------- chiusure cassonetto
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "chiusura", IIf(Me.SenzaTapparelle = True, "false", "true"))

            ' Roller-shutter box arguments are written only when shutters are present. deltaR is
            ' omitted when DR is 0.
            If Not Me.SenzaTapparelle Then

                If Me.DR <> 0 Then
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "deltaR", Str(DR).Trim)
                End If

                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoChiusura", Me.CENED20_TipoChiusuraEsterna)
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoPermChiusura", Me.CENED20_TipoPermeabilità)

            End If
            '-----------  tipo schermatura
            If Not Me.boolNessunaSchermaturaMobile Then

                ' testoSchermatureMobili is a semicolon-separated record. When it is empty or has
                ' fewer than 4 fields, shading type 1 is sent without further details.
                If Me.testoSchermatureMobili = "" OrElse Me.testoSchermatureMobili.Split(";"c).Length < 4 Then
                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoSchermatura", "1")
                Else

                    Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoSchermatura", Me.CENED20_TipoSchermoSolare)
                    ' The shading position is omitted for type 2, which is handled through
                    ' tipoTendaggio below.
                    If Me.CENED20_TipoSchermoSolare <> 2 Then
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoPosizSchermatura", Me.CENED20_TipoPosizioneSchermoSolare)
                    End If

                    Dim splitta() As String = Me.testoSchermatureMobili.Split(";"c)

                    ' Field 4 is a custom flag. When it is true and the shading type is above 2,
                    ' fields 5 to 10 are passed through unchanged. For example,
                    ' "a;b;c;d;True;0.1;0.2;0.3;0.4;0.5;0.6" gives tau_e_b 0.1 through alpha_e_d
                    ' 0.6.
                    If CBool(splitta(4)) And Me.CENED20_TipoSchermoSolare > 2 Then
                        'custom
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "tau_e_b", splitta(5))
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "tau_e_d", splitta(6))
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "rho_e_b", splitta(7))
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "rho_e_d", splitta(8))
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "alpha_e_b", splitta(9))
                        Me.ToXML_Cened20_Argomento(xmlINToWrite, "alpha_e_d", splitta(10))
                    Else
                        'calcolato da g_n
                        If Me.CENED20_TipoSchermoSolare = 2 Then
                            ' Type 2 sends only the curtain kind. Other types send their
                            ' transparency and colour codes instead.
                            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTendaggio", Me.CENED20_TipoTendaggio)
                        Else
                            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoTraspSchermatura", Me.CENED20_TipoTrasparenzaSchermoSolare)
                            Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoColoreSchermatura", Me.CENED20_TipoColoreSchermoSolare)
                        End If
                    End If
                End If

            Else
                ' With no mobile shading, type 1 is sent, the same value used when the shading
                ' record is missing.
                Me.ToXML_Cened20_Argomento(xmlINToWrite, "tipoSchermatura", "1")
            End If

            ' g_n is always taken from the first glazing, even for double windows.
            Me.ToXML_Cened20_Argomento(xmlINToWrite, "g_n", Str(Me.primoCoeffTrasmSolare.g_gl_n).Trim)

            xmlINToWrite.AppendLine("</s:input>")
            xmlINToWrite.AppendLine("</s:servizio>")

            ' The document is closed only after all optional arguments have been appended, so the
            ' root element wraps every argument.
            IO.File.WriteAllText(nomefilexmlIN, xmlINToWrite.ToString)
        End Sub

        Private Sub ToXML_Cened20_Argomento(ByRef sb As System.Text.StringBuilder, ByVal nome As String, ByVal valore As String)
            On Error Resume Next

            ' Each argument becomes one self-closing element. For example, nome "doppio" and
            ' valore "true" give <s:argomento nome="doppio" valore="true"/> followed by a line
            ' break.
            sb.AppendLine("<s:argomento nome=""" & nome & """ valore=""" & valore & """/>")
        End Sub
    End Class
End Namespace

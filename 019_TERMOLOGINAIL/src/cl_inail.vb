' Keeps a working dossier in a temporary folder that holds an SQL CE database (inail.sdf) and a
' ProgettoCorrente.xml snapshot of ClGlobal.prog, and moves that folder to and from .InaX archive
' files. creaNuovaTemp must run first so that p_foldertemp names a folder. Every database method
' builds its connection string from that folder and reads or writes rows of the ispels table,
' matched by their tipo value. salvaFileProgetto writes the XML and hands the folder to
' Zip.Comprimi, and caricaFileProgetto calls completaApertura, which empties the folder and
' refills it from an archive or from an imported .RelX/.CerX file. The percorsoFileAperto and
' modificato fields, shared by all these paths, decide whether a save opens a dialog and whether
' closing prompts the user.
Imports System.IO
Imports System.Xml
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Moduli
Imports TERMOLOG.Archivi
Imports System.Linq
Imports clsDatiCatasto
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Syncfusion.Drawing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Web
Imports System.Xml.Serialization
Imports TXTextControl
Imports JsonBody

Partial Public Class cl_inail

    ''' <summary>
    ''' Each insert and update resets this to 0 just before binding it, so those methods always
    ''' write 0 into id_tabella_registrati. CercaProgettoEsistente stores the id it finds here.
    ''' </summary>
    Private p_id As Integer
    Private p_id_tabella_registrati As String
    Private p_nomeProgetto As String
    ''' <summary>
    ''' Inserts and updates bind whatever these hold, so they write empty strings unless they are
    ''' set beforehand.
    ''' </summary>
    Private p_idriga As String = ""
    Private p_iddevice As String = ""
    Private p_tipo As String
    Private p_dati As String
    Private p_eliminato As Boolean

    Private p_dataCreazione As DateTime
    Private p_dataUltimaModifica As DateTime

    ''' <summary>
    ''' Set to True by creaNuovaTemp once a folder has been prepared.
    ''' </summary>
    Private p_progettoCaricato As Boolean = False
    ''' <summary>
    ''' Empty until creaNuovaTemp picks Temp_N under Folder_Temp2(). Every query and every save uses
    ''' the folder named here.
    ''' </summary>
    Private p_foldertemp As String = ""

    ''' <summary>
    ''' An empty value makes salvaFileProgetto open a Save dialog. Save As clears it, and so does
    ''' importing a .RelX/.CerX file.
    ''' </summary>
    Public percorsoFileAperto As String = ""
    ''' <summary>
    ''' Set to True only when AddProgetto or UpdateProgetto returns "ok". Saving and opening an
    ''' archive set it back to False, and messaggioChiusura prompts only while it is True.
    ''' </summary>
    Public modificato As Boolean = False
    Public nomeFileAperto As String = ""
    Public AutoSaveON As Boolean = True
    Public AutoSaveSuReteAvvisato As Boolean

    'vecchio codice
    Public Shared istanza As cl_inail

    ''' <summary>
    ''' Creates the shared instance lazily on first read. The setter ignores its value, so assigning
    ''' to this property changes nothing, although the public istanza field can still be replaced
    ''' directly.
    ''' </summary>
    Public Shared Property IstanzaINAIL() As cl_inail
        Get
            If istanza Is Nothing Then
                istanza = New cl_inail
            End If
            Return istanza
        End Get
        Set(ByVal value As cl_inail)

        End Set
    End Property

    Public Property id_tabella_registrati() As String
        Get
            Return p_id_tabella_registrati
        End Get
        Set(ByVal Value As String)
            p_id_tabella_registrati = Value
        End Set
    End Property
    Public Property nomeProgetto() As String
        Get
            Return p_nomeProgetto
        End Get
        Set(ByVal Value As String)
            p_nomeProgetto = Value
        End Set
    End Property

    Public Property tipo() As String
        Get
            Return p_tipo
        End Get
        Set(ByVal Value As String)
            p_tipo = Value
        End Set
    End Property

    Public Property dati() As String
        Get
            Return p_dati
        End Get
        Set(ByVal Value As String)
            p_dati = Value
        End Set
    End Property

    Public Property eliminato() As Boolean
        Get
            Return p_eliminato
        End Get
        Set(ByVal value As Boolean)
            p_eliminato = value
        End Set
    End Property

    Public Property folderTemp() As String
        Get
            Return p_foldertemp
        End Get
        Set(ByVal value As String)
            p_foldertemp = value
        End Set
    End Property

    ''' <summary>
    ''' Returns dati from the first row whose tipo matches, with no ORDER BY and no filter on
    ''' eliminato. A missing row or a NULL value gives "", and On Error Resume Next keeps any error
    ''' from reaching the caller.
    ''' </summary>
    Public Function ReadTable(tablename As String) As String
        On Error Resume Next
        Dim IPsql As String = cl_impostaVariabili.getIPsql
        Dim DBsql As String = cl_impostaVariabili.getDBsql

        Dim Query As String = "SELECT dati FROM ispels WHERE tipo = @tipo;"

        Dim connectionString As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        Using con As New SqlCeConnection(connectionString)
            Dim cmd1 As SqlCeCommand = New SqlCeCommand(Query, con)
            ' A Nothing table name is sent as "", so the query never binds a null parameter.
            cmd1.Parameters.AddWithValue("@tipo", If(tablename, ""))
            con.Open()
            Dim dr As SqlCeDataReader
            dr = cmd1.ExecuteReader
            Dim count As Integer = 0
            If dr.Read Then
                If dr.GetValue(0) Is DBNull.Value Then
                    Return ""
                Else
                    Return CStr(dr.GetValue(0))
                End If
            End If
            Return ""
        End Using
    End Function

    ''' <summary>
    ''' With no folder chosen yet, it probes Temp_1, Temp_2 and so on until a name is free. For
    ''' example, if Temp_1 and Temp_2 exist, it picks Temp_3. With a folder already chosen, it
    ''' reuses that path.
    ''' </summary>
    Public Sub creaNuovaTemp(Optional ByVal creaDBVuoto As Boolean = False)
        If p_foldertemp = "" Then
            Dim istemp As Boolean = True
            Dim i As Integer = 0

            While istemp
                i += 1

                p_foldertemp = System.IO.Path.Combine(Folder_Temp2(), "Temp_" & i.ToString)


                If Directory.Exists(p_foldertemp) Then
                Else
                    istemp = False
                End If
            End While
        End If

        ' A reused folder is wiped with all its contents, so the caller always starts from an
        ' empty directory.
        If Directory.Exists(p_foldertemp) Then
            Directory.Delete(p_foldertemp, True)
        End If

        System.IO.Directory.CreateDirectory(p_foldertemp)
        ' Without the blank template there is no inail.sdf in the folder, and the database methods
        ' fail until an archive is unpacked into it.
        If creaDBVuoto = True Then
            ' Folder_Inail() is concatenated directly, so its value must end with a path
            ' separator.
            File.Copy(Folder_Inail() & "inail_vuoto.sdf", p_foldertemp & "\inail.sdf")
        End If


        p_progettoCaricato = True
    End Sub

    ''' <summary>
    ''' Writes into the database of the folder passed in, which may differ from p_foldertemp.
    ''' Returns False for an empty path or when the insert fails. Insert errors are caught and kept
    ''' in risposta.
    ''' </summary>
    Public Function inserisciInDb(ByVal folderTemp As String) As Boolean

        If folderTemp = "" Then Return False

        Dim risposta As String = ""

        Dim connectionString As String = cl_impostaVariabili.getConnectionStringNuova(folderTemp)

        Dim Query As String

        Query = "INSERT INTO ispels (id_tabella_registrati,nome_progetto,idriga,iddevice,tipo,dati,eliminato,data_creazione,data_ultima_modifica)" _
             & " VALUES (@id_tabella_registrati,@nome_progetto,@idriga,@iddevice,@tipo,@dati,@eliminato,@data_creazione,@data_ultima_modifica)"
        ' id_tabella_registrati is always inserted as 0. The p_id_tabella_registrati property is
        ' not used here.
        p_id = 0
        Using con As New SqlCeConnection(connectionString)
            Dim CMD As New SqlCeCommand
            ' con.Open runs outside the Try, so a failure to open the database surfaces as an
            ' exception instead of a False result.
            con.Open()
            CMD.Connection = con
            CMD.CommandText = Query

            Dim idParam As New SqlCeParameter("@id_tabella_registrati", p_id)
            CMD.Parameters.Add(idParam)

            Dim NomeProgettoParam As New SqlCeParameter("@nome_progetto", p_nomeProgetto)
            CMD.Parameters.Add(NomeProgettoParam)

            Dim IdrigaParam As New SqlCeParameter("@idriga", p_idriga)
            CMD.Parameters.Add(IdrigaParam)

            Dim IddeviceParam As New SqlCeParameter("@iddevice", p_iddevice)
            CMD.Parameters.Add(IddeviceParam)

            Dim TipoParam As New SqlCeParameter("@Tipo", p_tipo)
            CMD.Parameters.Add(TipoParam)

            Dim DatiParam As New SqlCeParameter("@dati", p_dati)
            CMD.Parameters.Add(DatiParam)

            Dim EliminatoParam As New SqlCeParameter("@Eliminato", p_eliminato)
            CMD.Parameters.Add(EliminatoParam)

            ' Both timestamps come from separate DateTime.Now calls, so on a new row they can
            ' differ by a few ticks.
            Dim data_creazioneParam As New SqlCeParameter("@data_creazione", DateTime.Now)
            CMD.Parameters.Add(data_creazioneParam)

            Dim data_ultima_modificaParam As New SqlCeParameter("@data_ultima_modifica", DateTime.Now)
            CMD.Parameters.Add(data_ultima_modificaParam)

            Try
                Dim ReadCount As Integer = CMD.ExecuteNonQuery()
                con.Close()
                risposta = "ok"
            Catch ex As Exception

                risposta = ex.ToString
            End Try

        End Using


        ' True means only that ExecuteNonQuery did not throw. The exception text stays in risposta
        ' and is not returned.
        Return risposta = "ok"

    End Function

    ''' <summary>
    ''' Writes the XML before archiving, so the archive always carries the current state of
    ''' ClGlobal.prog. Returns False when no temp folder exists or the dialog is cancelled, and
    ''' otherwise returns the result of Zip.Comprimi.
    ''' </summary>
    Public Function salvaFileProgetto(Optional salvaConNome As Boolean = False) As Boolean
        If p_foldertemp = "" Then
            Return False
        End If
        ' Clearing the path forces the Save dialog, which is what makes this a Save As.
        If salvaConNome Then percorsoFileAperto = ""
        ' StreamWriter overwrites any earlier ProgettoCorrente.xml in the folder.
        Dim fs As New StreamWriter(p_foldertemp & "/ProgettoCorrente.xml")
        Dim w As New XmlTextWriter(fs)
        ' This root element wraps whatever ClGlobal.prog.WriteXml emits. completaApertura reads
        ' the same file back through ReadXml.
        w.WriteStartElement("ProgettoCorrente")
        ClGlobal.prog.WriteXml(w)
        w.WriteEndElement()
        w.Close()
        fs.Close()

        'scrittura della cartella temp su Zip file
        If percorsoFileAperto = "" Then
            ' Suggests the first free PraticaInail_NNN name in the projects folder.
            Dim testoSalva As String = dammiNomeFile(Folder_Progetti())

            Dim dialog As SaveFileDialog = New SaveFileDialog()
            dialog.FileName = testoSalva
            dialog.InitialDirectory = Folder_Progetti()
            dialog.Filter = "File di progetto INAIL (*.InaX)|*.InaX"
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The check ignores case, so "a.INAX" is kept as it is, while "pratica" becomes
                ' "pratica.InaX".
                If dialog.FileName.ToLower.EndsWith(".inax") = False Then
                    dialog.FileName &= ".InaX"
                End If

                percorsoFileAperto = dialog.FileName
                nomeFileAperto = System.IO.Path.GetFileName(percorsoFileAperto)
                ' modificato is cleared before Zip.Comprimi runs, so it stays False even if
                ' compression returns False.
                modificato = False

                Return Zip.Comprimi(p_foldertemp, "*", dialog.FileName, True)
            End If
        Else
            modificato = False
            Return Zip.Comprimi(p_foldertemp, "*", percorsoFileAperto, True)
        End If


        ' Reached only when the dialog is cancelled. The XML has already been rewritten, but
        ' percorsoFileAperto stays empty.
        Return False
    End Function

    ''' <summary>
    ''' Counts from 1 with three-digit padding and returns only the file name, not the path. For
    ''' example, if 001 and 002 exist it returns "PraticaInail_003.InaX", and past 999 the number
    ''' simply grows to four digits.
    ''' </summary>
    Public Function dammiNomeFile(Optional path As String = "") As String

        If path = "" Then path = Folder_Progetti()

        Dim conta As Integer = 0
        Dim vaibene As Boolean = True
        While vaibene
            conta += 1
            vaibene = File.Exists(System.IO.Path.Combine(path, "PraticaInail_" & conta.ToString("000") & ".InaX"))
        End While

        Return "PraticaInail_" & conta.ToString("000") & ".InaX"
    End Function

    ''' <summary>
    ''' When salva is True, the unsaved-changes prompt runs first, and a Cancel there returns False
    ''' before any files are touched. The chosen path goes to completaApertura, which picks import
    ''' or unpacking by extension.
    ''' </summary>
    Public Function caricaFileProgetto(Optional ByVal nomeFile As String = "", Optional salva As Boolean = True) As Boolean
        Dim retVal As Boolean = False

        If salva Then
            If messaggioChiusura() = False Then Return False
        End If

        If nomeFile = "" Then
            Dim dialog As OpenFileDialog = New OpenFileDialog()
            dialog.Title = "Seleziona un file da caricare"
            dialog.InitialDirectory = Folder_Progetti()
            dialog.Filter = "File di progetto INAIL (*.InaX)|*.InaX|Certificazione (*.CerX)|*.CerX|Progettista(*.RelX)|*.RelX"

            dialog.RestoreDirectory = True
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return completaApertura(dialog.FileName)
            End If
        Else
            Return completaApertura(nomeFile)
        End If
        Return False

    End Function

    ''' <summary>
    ''' Returns False when the archive cannot be unpacked. Other errors, such as a failed delete
    ''' or XML read, pass silently under On Error Resume Next.
    ''' </summary>
    Private Function completaApertura(nomefile As String) As Boolean

        On Error Resume Next
        ' An existing folder is emptied and recreated. If none exists, including when p_foldertemp
        ' is still "", creaNuovaTemp chooses a fresh Temp_N folder.
        If Directory.Exists(p_foldertemp) Then
            Directory.Delete(p_foldertemp, True)
            Directory.CreateDirectory(p_foldertemp)
        Else
            creaNuovaTemp()
        End If

        ' .RelX and .CerX files start from the blank database and are imported. percorsoFileAperto
        ' is cleared here, so the next save opens the dialog and writes a new .InaX instead of
        ' overwriting the source file.
        If nomefile.ToLower.EndsWith(".relx") Or nomefile.ToLower.EndsWith(".cerx") Then
            percorsoFileAperto = ""

            ' The blank database is placed in the folder before importaRelazione receives that
            ' folder. modificato is not reset in this branch.
            File.Copy(Folder_Inail() & "inail_vuoto.sdf", p_foldertemp & "\inail.sdf")


            importaRelazione(p_foldertemp, nomefile)


        Else
            ' An archive that cannot be unpacked leaves a blank dossier with no file name, so no
            ' later save overwrites a file with it.
            If Not Zip.Decomprimi(p_foldertemp, ".zip", nomefile, False, False) Then
                percorsoFileAperto = ""
                nomeFileAperto = ""
                creaNuovaTemp(True)
                MessageBox.Show("Impossibile aprire il file " & nomefile, "Apertura", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' Keeping the source path means later saves write back into the same archive without a
            ' dialog.
            percorsoFileAperto = nomefile
            nomeFileAperto = System.IO.Path.GetFileName(percorsoFileAperto)
            ' The XML is optional. When it is absent, ClGlobal.prog is not read here and keeps
            ' whatever state it already had.
            If File.Exists(System.IO.Path.Combine(p_foldertemp, "ProgettoCorrente.xml")) Then
                Dim fs2 As New StreamReader(System.IO.Path.Combine(p_foldertemp, "ProgettoCorrente.xml"))
                Dim w As New XmlTextReader(fs2)

                ClGlobal.prog.ReadXml(w)
                w.Close()
                fs2.Close()
            End If
            modificato = False
        End If


        ' True is also returned when the import or XML read raised errors, because On Error Resume
        ' Next swallows them.
        Return True
    End Function

    ''' <summary>
    ''' Matches the fuel name without regard to case and stores its code under P03_selTipoFluido01.
    ''' For example, "Metano" gives "004", and any unmatched name gives "008". Dictionary.Add throws
    ''' if the key is already present, so this must run once per dictionary, and a Nothing name
    ''' fails on ToLower.
    ''' </summary>
    Private Sub settaCombustibile(combustibile As String, ByRef jsondict As Dictionary(Of String, String))
        Select Case combustibile.ToLower
            Case "fluido solare"
                jsondict.Add("P03_selTipoFluido01", "001")
            Case "olio combustibile"
                jsondict.Add("P03_selTipoFluido01", "002")
            Case "gasolio"
                jsondict.Add("P03_selTipoFluido01", "003")
            Case "metano"
                jsondict.Add("P03_selTipoFluido01", "004")
            Case "acqua surriscaldata"
                jsondict.Add("P03_selTipoFluido01", "005")
            Case "g.p.l."
                jsondict.Add("P03_selTipoFluido01", "006")
            Case "vapore"
                jsondict.Add("P03_selTipoFluido01", "007")
            Case Else
                jsondict.Add("P03_selTipoFluido01", "008")
        End Select
    End Sub

    ''' <summary>
    ''' Adds all 19 P03_chk_DL_ keys as "False" and then turns the ones for the class to True.
    ''' Because the values are strings, they end up as "True" or "False". For example, 0 marks A, F
    ''' and G. Classes 9, 10 and 11 all mark H only, and any value outside 0 to 13 leaves every key
    ''' "False". A dictionary that already holds these keys makes Add throw.
    ''' </summary>
    Private Sub settaDestinazioneUso(classificazione As Integer, ByRef jsondict As Dictionary(Of String, String))

        jsondict.Add("P03_chk_DL_A", CStr(False))
        jsondict.Add("P03_chk_DL_B", CStr(False))
        jsondict.Add("P03_chk_DL_C", CStr(False))
        jsondict.Add("P03_chk_DL_D", CStr(False))
        jsondict.Add("P03_chk_DL_E", CStr(False))
        jsondict.Add("P03_chk_DL_F", CStr(False))
        jsondict.Add("P03_chk_DL_G", CStr(False))
        jsondict.Add("P03_chk_DL_H", CStr(False))
        jsondict.Add("P03_chk_DL_I", CStr(False))
        jsondict.Add("P03_chk_DL_L", CStr(False))
        jsondict.Add("P03_chk_DL_M", CStr(False))
        jsondict.Add("P03_chk_DL_N", CStr(False))
        jsondict.Add("P03_chk_DL_O", CStr(False))
        jsondict.Add("P03_chk_DL_P", CStr(False))
        jsondict.Add("P03_chk_DL_Q", CStr(False))
        jsondict.Add("P03_chk_DL_R", CStr(False))
        jsondict.Add("P03_chk_DL_S", CStr(False))
        jsondict.Add("P03_chk_DL_T", CStr(False))
        jsondict.Add("P03_chk_DL_Z", CStr(False))


        Select Case classificazione
            Case 0
                jsondict("P03_chk_DL_A") = True
                jsondict("P03_chk_DL_F") = True
                jsondict("P03_chk_DL_G") = True
            Case 1
                jsondict("P03_chk_DL_B") = True
            Case 2
                jsondict("P03_chk_DL_C") = True
            Case 3
                jsondict("P03_chk_DL_S") = True
                jsondict("P03_chk_DL_T") = True

            Case 4
                jsondict("P03_chk_DL_D") = True
                jsondict("P03_chk_DL_E") = True
                jsondict("P03_chk_DL_N") = True
            Case 5
                jsondict("P03_chk_DL_O") = True
            Case 6
                jsondict("P03_chk_DL_I") = True
                jsondict("P03_chk_DL_L") = True

            Case 7
                jsondict("P03_chk_DL_P") = True
            Case 8
                jsondict("P03_chk_DL_M") = True
            Case 9
                jsondict("P03_chk_DL_H") = True
            Case 10
                jsondict("P03_chk_DL_H") = True
            Case 11
                jsondict("P03_chk_DL_H") = True
            Case 12
                jsondict("P03_chk_DL_Q") = True
            Case 13
                jsondict("P03_chk_DL_R") = True
        End Select

    End Sub

    ''' <summary>
    ''' Returns False when the user picks Cancel or the save does not succeed. No lets the caller
    ''' continue, and Yes saves first.
    ''' </summary>
    Public Function messaggioChiusura() As Boolean

        ' Nothing has changed, so closing or opening goes ahead without a prompt.
        If modificato = False Then Return True

        Dim risposta As Integer = MessageBox.Show("Vuoi salvare il progetto corrente?", "Salvataggio", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If risposta = DialogResult.Cancel Then
            Return False
        ElseIf risposta = DialogResult.Yes Then
            ' The save can itself open a dialog, and cancelling that dialog also aborts the close.
            If salvaFileProgetto() = False Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Inserts a new ispels row from the current fields and then confirms that a row with this tipo
    ''' exists. It returns "ok", "fallito", or the exception text of a failed insert. A failure to
    ''' open either connection throws to the caller.
    ''' </summary>
    Public Function AddProgetto() As String

        Dim risposta As String = ""

        Dim IPsql As String = cl_impostaVariabili.getIPsql
        Dim DBsql As String = cl_impostaVariabili.getDBsql

        Dim connectionString As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        Dim Query As String

        Query = "INSERT INTO ispels (id_tabella_registrati,nome_progetto,idriga,iddevice,tipo,dati,eliminato,data_creazione,data_ultima_modifica)" _
             & " VALUES (@id_tabella_registrati,@nome_progetto,@idriga,@iddevice,@tipo,@dati,@eliminato,@data_creazione,@data_ultima_modifica)"
        p_id = 0


        Using con As New SqlCeConnection(connectionString)
            Dim CMD As New SqlCeCommand
            con.Open()
            CMD.Connection = con
            CMD.CommandText = Query

            Dim idParam As New SqlCeParameter("@id_tabella_registrati", p_id)
            CMD.Parameters.Add(idParam)

            Dim NomeProgettoParam As New SqlCeParameter("@nome_progetto", p_nomeProgetto)
            CMD.Parameters.Add(NomeProgettoParam)

            Dim IdrigaParam As New SqlCeParameter("@idriga", p_idriga)
            CMD.Parameters.Add(IdrigaParam)

            Dim IddeviceParam As New SqlCeParameter("@iddevice", p_iddevice)
            CMD.Parameters.Add(IddeviceParam)

            Dim TipoParam As New SqlCeParameter("@Tipo", p_tipo)
            CMD.Parameters.Add(TipoParam)

            Dim DatiParam As New SqlCeParameter("@dati", p_dati)
            CMD.Parameters.Add(DatiParam)

            Dim EliminatoParam As New SqlCeParameter("@Eliminato", p_eliminato)
            CMD.Parameters.Add(EliminatoParam)

            Dim data_creazioneParam As New SqlCeParameter("@data_creazione", Now)
            CMD.Parameters.Add(data_creazioneParam)

            Dim data_ultima_modificaParam As New SqlCeParameter("@data_ultima_modifica", Now)
            CMD.Parameters.Add(data_ultima_modificaParam)
            Try
                Dim ReadCount As Integer = CMD.ExecuteNonQuery()
                con.Close()
                risposta = "ok"
            Catch ex As Exception

                risposta = ex.ToString
            End Try

        End Using

        ' The check reads the first row with this tipo, with no ORDER BY and no eliminato filter,
        ' so an older row with the same tipo can satisfy it.
        Dim Query2 As String = "SELECT id FROM ispels WHERE tipo = @tipo;"

        Dim cs2 As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        Using con As New SqlCeConnection(cs2)
            Dim cmd1 As SqlCeCommand = New SqlCeCommand(Query2, con)
            cmd1.Parameters.AddWithValue("@tipo", If(p_tipo, ""))
            con.Open()
            Dim dr As SqlCeDataReader
            dr = cmd1.ExecuteReader
            Dim count As Integer = 0
            If dr.Read AndAlso risposta = "ok" Then
                ' A NULL or zero id counts as "fallito". When the insert succeeded and a row is
                ' found, this result replaces "ok". Otherwise the insert's "ok" or exception
                ' text is returned.
                risposta = IIf(dr.GetValue(0) Is DBNull.Value, "fallito", IIf(dr.GetValue(0) = 0, "fallito", "ok"))
            Else

            End If

        End Using

        ' A successful write marks the dossier as changed, so messaggioChiusura will ask before
        ' closing.
        If risposta = "ok" Then
            modificato = True
        End If

        Return risposta
    End Function

    ''' <summary>
    ''' Rewrites every row whose tipo equals p_tipo and leaves eliminato and data_creazione as they
    ''' were. If no row matches, ExecuteNonQuery still succeeds and the check below finds nothing,
    ''' so the result stays "ok" and modificato is set.
    ''' </summary>
    Public Function UpdateProgetto() As String

        Dim risposta As String = ""

        Dim IPsql As String = cl_impostaVariabili.getIPsql
        Dim DBsql As String = cl_impostaVariabili.getDBsql
        Dim connectionString As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        Dim Query As String

        ' tipo appears in both SET and WHERE and is bound once, so the update can never change a
        ' row's tipo.
        Query = "UPDATE  ispels" _
              & " SET id_tabella_registrati=@id_tabella_registrati,nome_progetto=@nome_progetto," _
              & "idriga=@idriga,iddevice=@iddevice,tipo=@tipo,dati=@dati,data_ultima_modifica=@data_ultima_modifica" _
              & " WHERE tipo=@tipo"
        p_id = 0


        Using con As New SqlCeConnection(connectionString)
            Dim CMD As New SqlCeCommand
            con.Open()
            CMD.Connection = con
            CMD.CommandText = Query

            Dim idParam As New SqlCeParameter("@id_tabella_registrati", p_id)
            CMD.Parameters.Add(idParam)

            Dim NomeProgettoParam As New SqlCeParameter("@nome_progetto", p_nomeProgetto)
            CMD.Parameters.Add(NomeProgettoParam)

            Dim IdrigaParam As New SqlCeParameter("@idriga", p_idriga)
            CMD.Parameters.Add(IdrigaParam)

            Dim IddeviceParam As New SqlCeParameter("@iddevice", p_iddevice)
            CMD.Parameters.Add(IddeviceParam)

            Dim TipoParam As New SqlCeParameter("@Tipo", p_tipo)
            CMD.Parameters.Add(TipoParam)

            Dim DatiParam As New SqlCeParameter("@dati", p_dati)
            CMD.Parameters.Add(DatiParam)


            Dim data_ultima_modificaParam As New SqlCeParameter("@data_ultima_modifica", Now)
            CMD.Parameters.Add(data_ultima_modificaParam)
            Try
                Dim ReadCount As Integer = CMD.ExecuteNonQuery()
                con.Close()
                risposta = "ok"
            Catch ex As Exception

                risposta = ex.ToString
            End Try

        End Using

        Dim Query2 As String = "SELECT id FROM ispels WHERE tipo = @tipo;"

        Dim cs2 As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        Using con As New SqlCeConnection(cs2)
            Dim cmd1 As SqlCeCommand = New SqlCeCommand(Query2, con)
            cmd1.Parameters.AddWithValue("@tipo", If(p_tipo, ""))
            con.Open()
            Dim dr As SqlCeDataReader
            dr = cmd1.ExecuteReader
            Dim count As Integer = 0
            If dr.Read AndAlso risposta = "ok" Then
                ' Same id check as in AddProgetto. A NULL or zero id turns an "ok" update into
                ' "fallito".
                risposta = IIf(dr.GetValue(0) Is DBNull.Value, "fallito", IIf(dr.GetValue(0) = 0, "fallito", "ok"))
            Else

            End If

        End Using

        If risposta = "ok" Then
            modificato = True
        End If

        Return risposta
    End Function

    ''' <summary>
    ''' Returns the id of the lowest-id row with this tipo that is not deleted, or 0 when there is
    ''' none. The value is also stored in p_id, which the next insert or update resets to 0.
    ''' </summary>
    Public Function CercaProgettoEsistente(ByVal tipo As String) As Integer
        Dim IPsql As String = cl_impostaVariabili.getIPsql
        Dim DBsql As String = cl_impostaVariabili.getDBsql

        Dim Query As String = "SELECT * FROM ispels WHERE tipo = @tipo AND Eliminato = '0' order by id;"

        Dim connectionString As String = cl_impostaVariabili.getConnectionStringNuova(p_foldertemp)
        p_id = 0
        Using con As New SqlCeConnection(connectionString)
            Dim cmd1 As SqlCeCommand = New SqlCeCommand(Query, con)
            cmd1.Parameters.AddWithValue("@tipo", If(tipo, ""))
            con.Open()
            Dim dr As SqlCeDataReader
            dr = cmd1.ExecuteReader
            If dr.Read Then
                ' A NULL id is read as 0, the same value as "not found".
                p_id = IIf(dr.Item("id") Is DBNull.Value, 0, dr.Item("id"))

            Else

            End If
            dr.Close()
            con.Close()
        End Using
        Return p_id
    End Function

    ''' <summary>
    ''' Deletes the folder but keeps p_foldertemp, so a later creaNuovaTemp recreates the same path
    ''' instead of probing for a new one. A delete that fails, for example on a locked file, is
    ''' ignored silently.
    ''' </summary>
    Public Sub pulisciTemp()
        On Error Resume Next
        If Directory.Exists(p_foldertemp) Then
            Directory.Delete(p_foldertemp, True)
        End If
    End Sub


End Class

''' <summary>
''' Lets the user pick a db_exp.zip archive, parse it with one clImportaDBCened instance, browse its
''' records tab by tab and write the checked ones into the program's SQL CE database. Choosing a
''' file fills the importer's lists, and mostra then rebuilds lstElenco for the selected tab through
''' one of the retrieve methods. Each of those methods tags every row as "letter|code". Checking
''' rows enables OK_Button, and Importa then reads the code back from each checked row's Tag and
''' finds the matching parsed records. It turns them into domain objects with the crea functions and
''' writes them over one shared connection. The tab index is the only thing that ties the listed
''' rows to the import branch, so the same tab must stay selected from listing to import.
''' </summary>
Public Class frmImportaDBDaCENED2


    ''' <summary>
    ''' Full path chosen in the file dialog; it is passed to importaDBCened and only its file name
    ''' is shown in lblFileArchivio.
    ''' </summary>
    Private nomeFileArchivio As String
    Public ListaOpache As New List(Of Integer)
    Public ListaSerramenti As New List(Of Integer)

    Private pNomeDB As String
    ''' <summary>
    ''' One parser instance for the life of the form; its lists are reloaded on each new archive and
    ''' read by the retrieve methods, by Importa and by creaFinestra.
    ''' </summary>
    Private importatore As New Importa.clImportaDBCened
    ''' <summary>
    ''' Result of the last parse. While it is False, mostra fills nothing, so the list stays empty
    ''' after a failed parse.
    ''' </summary>
    Private importazioneValida As Boolean = False

    'Dizionari dei nomi delle strutture opache, serramenti, ponti termici e materiali
    Private nomiStruttureUtilizzati As Dictionary(Of String, String)
    Private nomiSerramentiUtilizzati As Dictionary(Of String, String)
    Private nomiPontiTermiciUtilizzati As Dictionary(Of String, String)
    Private nomiMaterialiUtilizzati As Dictionary(Of String, String)

    ''' <summary>
    ''' InitializeComponent has to run before inizializza, because Elenco_PreparaColonne reads
    ''' lstElenco's columns and TabControlAdv2's selected index.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        inizializza()
    End Sub

    Private Sub inizializza()

        ' Sets the column headers for the starting tab before any archive is loaded.
        Elenco_PreparaColonne()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ' Any failure in the dialog or the parse is skipped. If importaDBCened throws, its
        ' assignment is skipped too, so importazioneValida keeps the value from the previous
        ' archive.
        On Error Resume Next
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Title = "Archivio generale di TERMOLOG EpiX"
        OpenFileDialog1.Filter = "Archivio generale (db_exp.zip)|db_exp.zip"
        ' The dialog starts on Documents\db_exp.zip, and the filter accepts only files with
        ' exactly that name.
        OpenFileDialog1.FileName = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "db_exp.zip")
        OpenFileDialog1.CheckFileExists = True
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The old rows are cleared before parsing so that nothing from a previous archive
            ' stays visible.
            lstElenco.Items.Clear()
            nomeFileArchivio = OpenFileDialog1.FileName
            lblFileArchivio.Text = "Archivio: " & System.IO.Path.GetFileName(OpenFileDialog1.FileName)
            importazioneValida = importatore.importaDBCened(nomeFileArchivio)
            mostra()
            ' A freshly built list has nothing checked, so OK stays off until
            ' lstElenco_ItemChecked turns it back on.
            Me.OK_Button.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lstElenco from the parsed lists for the current tab, applying the text in txtTrova
    ''' as a filter. It runs on archive load, on tab change and on search.
    ''' </summary>
    Private Sub mostra()

        On Error Resume Next

        If importazioneValida Then

            Dim indice As String = ""

            ' BeginUpdate stops repainting during the bulk add. Because of Resume Next, an error
            ' in the middle still reaches EndUpdate at the bottom.
            lstElenco.BeginUpdate()

            Elenco_PreparaColonne()

            lstElenco.Items.Clear()
            lstElenco.Groups.Clear()

            ' Groups are used only on the materials tab. The retrieve methods put every row into
            ' Groups(1), which on this tab is "Altri", the second group added.
            If TabControlAdv2.SelectedIndex = 5 Then
                lstElenco.Groups.Add("Materiali utente", "Materiali utente")
                lstElenco.Groups.Add("Altri", "Altri")
                lstElenco.ShowGroups = True
            Else
                lstElenco.ShowGroups = False
            End If

            ' Maps the tab index to the letter stored before "|" in each row's Tag. Tabs 3 and 4
            ' have no case here, so their list stays empty.
            Select Case TabControlAdv2.SelectedIndex
                Case 0
                    retrieveListaStrutture(importatore, "P", 0, txtTrova.Text)
                Case 1
                    retrieveListaStrutture(importatore, "S", 1, txtTrova.Text)
                Case 2
                    retrieveListaStrutture(importatore, "F", 2, txtTrova.Text)
                Case 5
                    retrieveListaMateriali(importatore, "M", txtTrova.Text)
                Case 6
                    retrieveListaAnagrafiche(importatore, "A", txtTrova.Text)
                Case 7
                    retrieveListaStrutture(importatore, "D", 7, txtTrova.Text)
                Case 8
                    retrieveListaStrutture(importatore, "B", 8, txtTrova.Text)
                Case 9
                    retrieveListaPontiTermici(importatore, "C", txtTrova.Text)
                Case 10
                    retrieveListaStrutture(importatore, "T", 10, txtTrova.Text)
            End Select

            ' An empty Tag makes QualcosaCeccato count checked rows instead of returning 0 as it
            ' does for "A".
            lstElenco.Tag = ""

            ' Keeps the selected row highlighted when focus moves to the search box.
            lstElenco.HideSelection = False

            lstElenco.EndUpdate()

        End If

    End Sub

    ''' <summary>
    ''' Imports every checked row. It opens one connection, rebuilds each row's object from the
    ''' parsed records, writes it, and advances a progress window. The connection and window are
    ''' released either at the end of the pass or in the error handler.
    ''' </summary>
    Private Sub Importa()

        On Error GoTo ErroreImportazione

        Dim prefisso As String

        Dim i, conta As Integer
        Dim confYesNo As Boolean
        Dim conn As Global.System.Data.SqlServerCe.SqlCeConnection
        Dim app_String As String
        Dim fstatus As TERMOLOG.Strumenti.frmStatus

        ' The loop runs again only when some branch left text in str. On the first such pass it
        ' compacts the database with CompattaDB and repeats the import; on the second it exits.
        ' Without messages it exits after one pass.
        Do
            fstatus = New TERMOLOG.Strumenti.frmStatus
            ' The maximum equals the number of checked rows, which matches the single increment
            ' per checked row further down.
            fstatus.ProgressBar1.Maximum = QualcosaCeccato()
            fstatus.ProgressBar1.Value = 0
            fstatus.TopMost = True
            fstatus.Text = My.Resources.Importazione_in_corso
            fstatus.Show()

            app_String = ""
            confYesNo = False
            Dim str As String

            ' One connection serves every lookup and write below; it is passed explicitly to each
            ' writeOnDB and GetNomeUnivoco call.
            clHelperDBSqlCE.ApriConnessione(conn, TERMOLOG.Strumenti.Programma.Nome_db, True)

            Dim nomeDB As String
            nomeDB = TERMOLOG.Strumenti.Programma.Nome_db

            For i = 0 To lstElenco.Items.Count - 1
                If lstElenco.Items(i).Checked Then
                    'Importa!!
                    fstatus.Text = My.Resources.Importazione_in_corso_di & lstElenco.Items(i).Text
                    fstatus.Refresh()
                    ' DoEvents lets the status window repaint during a long import, but it also
                    ' processes other pending input on this form.
                    System.Windows.Forms.Application.DoEvents()
                    ' Despite its name, prefisso receives the part after "|", which is the
                    ' record's code. For example, Tag "P|PAR001" gives "PAR001", which is then
                    ' compared with the CODICE fields.
                    prefisso = Split(lstElenco.Items(i).Tag, "|")(1)
                    str = ""

                    ' The branch is chosen from the current tab, not from the Tag letter, which
                    ' goes unused here.
                    Select Case TabControlAdv2.SelectedIndex
                        Case 0 'strutture - opache verticali
                            ' Every structure whose CODICE equals the code is imported, so a code
                            ' that appears twice in the archive produces two records.
                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim opa As New Elementi.Opaca
                                    opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.PARETE)
                                    opa.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Struttura", opa.Nome, conn)
                                    opa.Tipo = "Parete"
                                    'adesso prendo la stratigrafia
                                    For Each stratigrafia As Importa.clImportaDBCened.stratigrafiaDBCENED In importatore.listaStratigrafie

                                        If stratigrafia.CODICE_STRUTTURA = struttura.CODICE Then
                                            'ho trovato la stratigrafia
                                            'creo il nuovo materiale e lo carico in memoria
                                            For Each materiale As Importa.clImportaDBCened.materialeDBCENED In importatore.listaMateriali
                                                If materiale.CODICE_MATERIALE = stratigrafia.RIF_CODICE_MATERIALE Then
                                                    Dim mat As New Elementi.Materiale
                                                    ' Existing materials are reused by name. An Id of 0
                                                    ' after the lookup means no match, so the material
                                                    ' is built and written once, and later layers with
                                                    ' the same name will find it.
                                                    mat.RetrieveFromName(nomeDB, materiale.NOME, "", conn)
                                                    If mat.Id = 0 Then
                                                        mat = creaMateriale(materiale)
                                                        mat.writeOnDB(nomeDB, False, False, conn)
                                                    End If
                                                    ' Thickness comes from the layer's own S and not
                                                    ' from the material record, so one material can
                                                    ' appear with different thicknesses. Val reads only
                                                    ' a period as the decimal separator.
                                                    mat.Spessore = Val(stratigrafia.S)
                                                    opa.Materiali.Add(mat)
                                                End If
                                            Next
                                        End If

                                    Next

                                    ' U is computed only after every layer has been added, because
                                    ' it depends on the completed layer list.
                                    opa.CalcolaU()
                                    'qui devo inizializzare il nome db !! altrimenti la CalcolaC non funzionerà e darà eccezioni
                                    opa.NomeDB = nomeDB
                                    opa.CalcolaC()
                                    opa.writeOnDB(nomeDB, True, False, False, conn)
                                End If
                            Next
                        Case 1 'strutture - opache orizzontali

                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim opa As New Elementi.Opaca

                                    ' Select Case True takes the first prefix that matches the
                                    ' upper-cased code. If the code starts with none of them, opa
                                    ' remains the blank Opaca created above, with no type set.
                                    Select Case True
                                        Case struttura.CODICE.ToUpper.StartsWith("SOF")

                                            opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.SOFFITTO)

                                        Case struttura.CODICE.ToUpper.StartsWith("PAV")

                                            opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.PAVIMENTO)

                                        Case struttura.CODICE.ToUpper.StartsWith("COP")

                                            opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.COPERTURA)

                                    End Select

                                    opa.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Struttura", opa.Nome, conn)

                                    'adesso prendo la stratigrafia
                                    For Each stratigrafia As Importa.clImportaDBCened.stratigrafiaDBCENED In importatore.listaStratigrafie

                                        If stratigrafia.CODICE_STRUTTURA = struttura.CODICE Then
                                            'ho trovato la stratigrafia
                                            'creo il nuovo materiale e lo carico in memoria
                                            For Each materiale As Importa.clImportaDBCened.materialeDBCENED In importatore.listaMateriali
                                                If materiale.CODICE_MATERIALE = stratigrafia.RIF_CODICE_MATERIALE Then
                                                    Dim mat As New Elementi.Materiale
                                                    mat.RetrieveFromName(nomeDB, materiale.NOME, "", conn)
                                                    If mat.Id = 0 Then

                                                        mat = creaMateriale(materiale)
                                                        mat.writeOnDB(nomeDB, False, False, conn)
                                                    End If

                                                    mat.Spessore = Val(stratigrafia.S)
                                                    opa.Materiali.Add(mat)
                                                End If
                                            Next
                                        End If

                                    Next

                                    ' Same order as for walls: first U from the finished layers,
                                    ' then NomeDB, then C, then the write.
                                    opa.CalcolaU()
                                    'qui devo inizializzare il nome db !! altrimenti la CalcolaC non funzionerà e darà eccezioni
                                    opa.NomeDB = nomeDB
                                    opa.CalcolaC()
                                    opa.writeOnDB(nomeDB, True, False, False, conn)
                                End If
                            Next
                        ' Windows have no stratigraphy; every value comes from the structure
                        ' record through creaFinestra, and the name is made unique within
                        ' "Finestre".
                        Case 2 ' finestre
                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim finestra As Elementi.Finestra
                                    finestra = creaFinestra(struttura)
                                    finestra.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Finestre", finestra.Nome, conn)
                                    finestra.writeOnDB(nomeDB, False, False, False, conn)
                                End If
                            Next
                        ' Tab 3 has no import code, and mostra lists nothing for it either.
                        Case 3 ' generatori

                        Case 5 ' materiali
                            For Each materiale As Importa.clImportaDBCened.materialeDBCENED In importatore.listaMateriali
                                ' Surface-resistance entries are skipped here as they are in
                                ' retrieveListaMateriali, so they are never written as standalone
                                ' materials.
                                If materiale.CODICE_MATERIALE.ToUpper.StartsWith("RES SUP") Then Continue For
                                If materiale.CODICE_MATERIALE <> prefisso Then Continue For
                                Dim mat As Elementi.Materiale = creaMateriale(materiale)
                                ' The material is written only when ConfrontaMateriale returns
                                ' True for it; otherwise the row is passed over without a message.
                                If Elementi.clCollezioneMateriali.ConfrontaMateriale(mat, nomeDB) Then
                                    mat.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Materiali", mat.Nome, conn)
                                    mat.writeOnDB(nomeDB, False, False, conn)
                                End If
                            Next
                        Case 6
                            'anagrafiche
                            For Each infoAnag As Importa.clImportaDBCened.anagraficaDBCENED In importatore.listaAnagrafiche
                                If infoAnag.CODICE = prefisso Then

                                    Dim enne As Elementi.clAnagrafica = creaAnagrafica(infoAnag)
                                    ' The registry record is written through its own method,
                                    ' without the shared connection.
                                    enne.WriteOnDBSqlce()

                                End If
                            Next

                        Case 7
                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim opa As New Elementi.Opaca
                                    ' Doors follow the same layered build as walls, typed as PORTA
                                    ' and named uniquely within "Struttura".
                                    opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.PORTA)
                                    opa.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Struttura", opa.Nome, conn)
                                    'adesso prendo la stratigrafia
                                    For Each stratigrafia As Importa.clImportaDBCened.stratigrafiaDBCENED In importatore.listaStratigrafie

                                        If stratigrafia.CODICE_STRUTTURA = struttura.CODICE Then
                                            'ho trovato la stratigrafia
                                            'creo il nuovo materiale e lo carico in memoria
                                            For Each materiale As Importa.clImportaDBCened.materialeDBCENED In importatore.listaMateriali
                                                If materiale.CODICE_MATERIALE = stratigrafia.RIF_CODICE_MATERIALE Then
                                                    Dim mat As New Elementi.Materiale
                                                    mat.RetrieveFromName(nomeDB, materiale.NOME, "", conn)
                                                    If mat.Id = 0 Then
                                                        mat = creaMateriale(materiale)
                                                        mat.writeOnDB(nomeDB, False, False, conn)
                                                    End If
                                                    mat.Spessore = Val(stratigrafia.S)
                                                    opa.Materiali.Add(mat)
                                                End If
                                            Next
                                        End If

                                    Next

                                    opa.CalcolaU()
                                    'qui devo inizializzare il nome db !! altrimenti la CalcolaC non funzionerà e darà eccezioni
                                    opa.NomeDB = nomeDB
                                    opa.CalcolaC()
                                    opa.writeOnDB(nomeDB, True, False, False, conn)
                                End If
                            Next
                        Case 8
                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim precal As New Elementi.Precalcolata

                                    ' The precalculated type is chosen from the code prefix: PAR,
                                    ' SOF, PAV, COP, POR or CAS. Any other prefix leaves the blank
                                    ' Precalcolata created above.
                                    Select Case True
                                        Case struttura.CODICE.ToUpper.StartsWith("PAR")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE)
                                        Case struttura.CODICE.ToUpper.StartsWith("SOF")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO)
                                        Case struttura.CODICE.ToUpper.StartsWith("PAV")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO)
                                        Case struttura.CODICE.ToUpper.StartsWith("COP")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA)
                                        Case struttura.CODICE.ToUpper.StartsWith("POR")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA)
                                        Case struttura.CODICE.ToUpper.StartsWith("CAS")
                                            precal = creaPrecalcolata(struttura, Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO)
                                    End Select

                                    precal.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Precalcolate", precal.Nome, conn)
                                    precal.writeOnDB(nomeDB, False, False, conn)
                                End If
                            Next

                        Case 9
                            For Each ponte As Importa.clImportaDBCened.ponteDBCENED In importatore.listaPonti
                                If ponte.CODICE = prefisso Then
                                    ' Bridge values come straight from the record, and the name is
                                    ' made unique within "PontiTermici" before writing.
                                    Dim pont As Elementi.PonteTermico = Me.creaPonte(ponte)
                                    pont.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "PontiTermici", pont.Nome, conn)
                                    pont.writeOnDB(nomeDB, False, 0, False, conn)
                                End If
                            Next


                        Case 10
                            For Each struttura As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                                If struttura.CODICE = prefisso Then
                                    'è la struttura voluta (prefisso)
                                    Dim opa As New Elementi.Opaca
                                    ' Same layered build as walls, typed as CASSONETTO.
                                    opa = creaOpaca(struttura, Elementi.Opaca.E_TIPO.CASSONETTO)
                                    opa.Nome = Elementi.clCollezioneOpache.GetNomeUnivoco(nomeDB, "Struttura", opa.Nome, conn)
                                    'adesso prendo la stratigrafia
                                    For Each stratigrafia As Importa.clImportaDBCened.stratigrafiaDBCENED In importatore.listaStratigrafie

                                        If stratigrafia.CODICE_STRUTTURA = struttura.CODICE Then
                                            'ho trovato la stratigrafia
                                            'creo il nuovo materiale e lo carico in memoria
                                            For Each materiale As Importa.clImportaDBCened.materialeDBCENED In importatore.listaMateriali
                                                If materiale.CODICE_MATERIALE = stratigrafia.RIF_CODICE_MATERIALE Then
                                                    Dim mat As New Elementi.Materiale
                                                    mat.RetrieveFromName(nomeDB, materiale.NOME, "", conn)
                                                    If mat.Id = 0 Then
                                                        mat = creaMateriale(materiale)
                                                        mat.writeOnDB(nomeDB, False, False, conn)
                                                    End If
                                                    mat.Spessore = Val(stratigrafia.S)
                                                    opa.Materiali.Add(mat)
                                                End If
                                            Next
                                        End If

                                    Next

                                    opa.CalcolaU()
                                    'qui devo inizializzare il nome db !! altrimenti la CalcolaC non funzionerà e darà eccezioni
                                    opa.NomeDB = nomeDB
                                    opa.CalcolaC()
                                    opa.writeOnDB(nomeDB, True, False, False, conn)
                                End If
                            Next

                    End Select

                    ' A non-empty str marks this row for the final report and starts the
                    ' compact-and-repeat path of the outer loop.
                    If str <> "" Then
                        confYesNo = True
                        app_String = app_String & vbCrLf & str
                    End If

                    ' One step per checked row, so the bar ends exactly at the Maximum set above.
                    fstatus.ProgressBar1.Value += 1
                    fstatus.Refresh()
                    System.Windows.Forms.Application.DoEvents()

                End If
            Next

            ' The connection is closed and released before a possible CompattaDB on the next pass
            ' and before the message box.
            clHelperDBSqlCE.ChiudiDB(conn)

            conn = Nothing

            fstatus.Dispose()

            If confYesNo Then
                conta = conta + 1
                If conta = 1 Then
                    AggiornaDB.CompattaDB(nomeDB)
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If

        Loop

        ' When any row left a message, the success text is followed by the collected messages.
        If confYesNo Then
            MsgBox(My.Resources.Importazione_effettuata_con_al +
                   vbCrLf & vbCrLf & app_String, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            MsgBox(My.Resources.Importazione_effettuata, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' Stops the normal path from falling through into the error handler below.
        Exit Sub

ErroreImportazione:
        ' Err.Description is read first because executing On Error Resume Next clears the Err
        ' object; reading it afterwards would give empty text.
        Dim descrizioneErrore As String = Err.Description
        On Error Resume Next
        ' Cleanup runs under Resume Next, so a failing close or dispose still lets the error
        ' message appear.
        If conn IsNot Nothing Then clHelperDBSqlCE.ChiudiDB(conn)
        conn = Nothing
        If fstatus IsNot Nothing Then fstatus.Dispose()
        MsgBox(descrizioneErrore, MsgBoxStyle.Critical, My.Resources.Attenzione)

    End Sub

    ''' <summary>
    ''' Converts one parsed material record into a Materiale, with lambda taken from LAMBDA, from S
    ''' over R, or from 1/R for surface resistances.
    ''' </summary>
    Private Function creaMateriale(materiale As Importa.clImportaDBCened.materialeDBCENED) As Elementi.Materiale
        Dim ris As New Elementi.Materiale

        ' Normalizza runs before any field is assigned, so each assignment below replaces whatever
        ' value it left in that field.
        ris.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)

        ' The category code is read as a number. For example, "13" gives "Murature Laterizi",
        ' while empty text gives 0 and therefore "Adduttanza".
        ris.Categoria = categoriaMateriale_ToString(Val(materiale.CODICE_CATEGORIA))

        ' For a surface resistance, lambda is 1/R; for example, R 0.13 gives about 7.69. Val
        ' returns 0 for empty text, and Double division by 0 gives Infinity rather than an
        ' exception.
        If materiale.CODICE_MATERIALE.ToUpper.StartsWith("RES SUP") Then
            ris.Tipo = 0
            ris.Lambda = (1 / Val(materiale.R))
            ris.LambdaM = ris.Lambda
        Else
            ris.Tipo = 99
            ' An explicit LAMBDA takes precedence. Otherwise thickness in mm is converted to
            ' metres and divided by R: S 250 with R 0.5 gives 0.25 / 0.5 = 0.5.
            If materiale.LAMBDA <> "" Then
                ris.Lambda = Val(materiale.LAMBDA)
            Else
                ris.Lambda = Val(materiale.S) / 1000 / Val(materiale.R)
            End If
            ris.LambdaM = ris.Lambda
        End If

        ris.Nome = materiale.NOME
        ris.Note = materiale.NOTE
        ' This is the material's own S. When the material is used as a layer, Importa replaces it
        ' with that layer's thickness.
        ris.Spessore = Val(materiale.S)
        ris.Ro = Val(materiale.RHO)
        ris.Capacita = Val(materiale.C_P)
        ris.MuA = Val(materiale.MU)
        ' MuU receives the same value as MuA.
        ris.MuU = ris.MuA
        ris.RicavatoDa = "Importato da DB CENED2"
        ris.Visibile = True
        ris.TipoFill = 4
        ris.ColoreFill = -1
        ris.ColoreLinea = -16777216

        Return ris


    End Function

    ''' <summary>
    ''' Fills only the header fields of a structure. The caller adds the layers, then computes U and
    ''' C and writes it.
    ''' </summary>
    Private Function creaOpaca(struttura As Importa.clImportaDBCened.strutturaDBCENED, tipo As Elementi.Opaca.E_TIPO) As Elementi.Opaca
        Dim ris As New Elementi.Opaca

        ' Here Normalizza runs after Nome, Codice and Note are set, unlike in the other crea
        ' functions, where it comes first.
        ris.Nome = ClGlobal.pulisciStringa(struttura.NOME, "-")
        ris.Codice = struttura.CODICE
        ris.Note = struttura.NOTE

        ris.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)

        ' The tipo passed by the caller is chosen from the tab or, for horizontal structures, from
        ' the code prefix.
        ris.SetTipo(tipo)
        ris.DisperdeVerso = "Esterno"

        ris.RicavatoDa = "Importato da DB CENED2"

        Return ris

    End Function

    ''' <summary>
    ''' Builds a thermal bridge from the record's psi values.
    ''' </summary>
    Private Function creaPonte(ponte As Importa.clImportaDBCened.ponteDBCENED) As Elementi.PonteTermico
        Dim ris As New Elementi.PonteTermico

        ris.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)

        ris.Codice = ponte.CODICE
        ris.Nome = ponte.NOME
        ris.Note = ponte.NOTE

        ' Val turns empty or non-numeric text into 0, so a missing psi value is stored as 0.
        ris.PsiE = Val(ponte.OUTPUT_PSI_E)
        ris.PsII = Val(ponte.OUTPUT_PSI_I) 'potrebbe essere vuoto

        ris.RicavatoDa = "Importato da DB CENED2"
        ris.Visibile = True

        Return ris

    End Function

    ''' <summary>
    ''' Copies a registry record field by field, with no Normalizza call. Its two lookups open the
    ''' database through Nome_db rather than the import connection.
    ''' </summary>
    Private Function creaAnagrafica(anag As Importa.clImportaDBCened.anagraficaDBCENED) As Elementi.clAnagrafica
        Dim ris As New Elementi.clAnagrafica


        ris.Codice = anag.CODICE
        ris.Nome = anag.NOME
        ris.Cognome = anag.COGNOME
        ris.cf = anag.CF
        ris.RagioneSociale = anag.RAG_SOCIALE
        ris.piva = anag.PIVA
        ris.indirizzo_abitazione = anag.INDIRIZZO
        ris.CivicoAbitazione = anag.CIVICO
        ris.StatoAbitazione = anag.STATO
        ris.prov_abitazione = anag.PROVINCIA
        ris.Comune_Abitazione = New Elementi.ComuneSlim
        ' The municipality is resolved from the archive's COMUNE text by a lookup in the SQL CE
        ' database.
        ris.Comune_Abitazione.RetrieveFromDbSqlCE(anag.COMUNE, Strumenti.Programma.Nome_db())
        ris.cap_abitazione = anag.CAP
        ris.tel_abitazione = anag.TELEFONO
        ris.email = anag.EMAIL
        ris.titolo = anag.TITOLO
        ris.Niscrizionealbocertificatori = anag.CODICE_CERT 'numero iscrizione albo certificatori
        ' The register's name is fetched using the numeric value of ALBO, while
        ' IDAlboProfessionale below stores the raw ALBO text.
        ris.iscrizionealboprofessionale = Archivi.ArchivioGenerale.DAAnagrafica.GetAlboProfessionale(Strumenti.Programma.Nome_db, Val(anag.ALBO)) 'nome albo professionale
        ris.IDAlboProfessionale = anag.ALBO 'id iscrizione albo professionale
        ris.Niscrizionealboprofessionale = anag.NUM_ISCRIZIONE 'numero iscrizione albo professionale
        ris.RicavatoDa = "Importato da DB CENED2" 'ricavato da
        ris.Visibile = True

        Return ris

    End Function

    ''' <summary>
    ''' Builds a single-pane window from user-entered values; only the primo glass, frame and
    ''' geometry parts are filled.
    ''' </summary>
    Private Function creaFinestra(struttura As Importa.clImportaDBCened.strutturaDBCENED) As Elementi.Finestra
        Dim ris As New Elementi.Finestra
        ris.Nome = struttura.NOME

        ris.primoVetro.Ug = Val(struttura.U_G)
        ris.primoTelaio.Uf = Val(struttura.U_T)
        ris.Doppio = False

        ris.Note = struttura.NOTE

        ris.primoGeometria.Af = Val(struttura.A_T)
        ris.primoGeometria.Ag = Val(struttura.A_G)
        ris.primoGeometria.lg = Val(struttura.L_G)
        ' The geometry type is set to user values, so the areas and length above are stored as
        ' given.
        ris.primoGeometria.Tipo = Elementi.Finestra.E_TIPO_FINESTRA.E_VALORI_UTENTE

        ris.primoVetro.psiG = Val(struttura.PSI_G_T)

        ' Emissivity comes from a separate glass structure named by CODICE_STR_VETRO, and the
        ' first match wins. An empty reference or no match leaves Epsilon unchanged. This reads
        ' importatore directly rather than a parameter.
        If struttura.CODICE_STR_VETRO <> "" Then
            'cerchiamo il codice del vetro
            For Each strutturaVetro As Importa.clImportaDBCened.strutturaDBCENED In importatore.listaStrutture
                If strutturaVetro.CODICE = struttura.CODICE_STR_VETRO Then
                    ris.Epsilon = Val(strutturaVetro.EPSILON)
                    Exit For
                End If
            Next
        End If

        ris.DisperdeVerso = "Esterno"
        ris.RicavatoDa = "Importato da DB CENED2"
        ris.IndicatiDallUtenteValoriFinali = True
        ris.Visibile = True

        Return ris

    End Function

    ''' <summary>
    ''' Builds a precalculated structure from the record's output values.
    ''' </summary>
    Private Function creaPrecalcolata(struttura As Importa.clImportaDBCened.strutturaDBCENED, tipo As Elementi.Precalcolata.E_TIPO_PRECALCOLATA) As Elementi.Precalcolata
        Dim ris As New Elementi.Precalcolata

        ris.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)

        ris.Tipo = tipo
        ' CreaConULimite runs before the fields below are set, so OUT_U, OUT_D and K_M are the
        ' values left when this method returns.
        ris.CreaConULimite()
        ris.Nome = struttura.NOME
        ris.Note = struttura.NOTE
        ris.Spessore = Val(struttura.OUT_D)
        ris.U = Val(struttura.OUT_U)
        ris.DisperdeVerso = "Esterno"
        ris.RicavatoDa = "Importato da DB CENED2"
        ris.Capacita = Val(struttura.K_M)

        Return ris

    End Function

    ''' <summary>
    ''' Maps the archive's category codes 0 to 18 to category names; any other code gives an empty
    ''' string.
    ''' </summary>
    Private Function categoriaMateriale_ToString(codiceCategoria As Integer) As String
        Select Case codiceCategoria
            Case 0
                Return "Adduttanza"
            Case 1
                Return "Aria"
            Case 2
                Return "Calcestruzzo"
            Case 3
                Return "Carta"
            Case 4
                Return "Fibre minerali"
            Case 5
                Return "Materiali per impermeabilizzazioni"
            Case 6
                Return "Intercapedine"
            Case 7
                Return "Intonaci e malte"
            Case 8
                Return "Legnami"
            Case 9
                Return "Materie plastiche compatte"
            Case 10
                Return "Materie plastiche cellulari"
            Case 11
                Return "Materiali sfusi e di riempimento"
            Case 12
                Return "Metalli"
            Case 13
                Return "Murature Laterizi"
            Case 14
                Return "Pannelli e lastre varie"
            Case 15
                Return "Porcellana"
            Case 16
                Return "Resistenze termiche superficiali"
            Case 17
                Return "Rocce naturali"
            Case 18
                Return "Vetro"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Counts checked rows. The count enables OK_Button and sets the progress bar maximum in
    ''' Importa.
    ''' </summary>
    Private Function QualcosaCeccato() As Integer
        On Error Resume Next
        Dim ris As Integer = 0
        ' Returns 0 when the list Tag is "A". Every list fill in this form resets the Tag to
        ' empty, so after one the count runs normally.
        If lstElenco.Tag = "A" Then Return ris
        Dim i As Integer
        For i = 0 To lstElenco.Items.Count - 1
            If lstElenco.Items(i).Checked Then
                ris = ris + 1
            End If
        Next
        Return ris

    End Function

#Region "Elenco - Tool"

    ''' <summary>
    ''' Sets the column headers for the current tab and stretches column 0 over the width that
    ''' column 1 does not use.
    ''' </summary>
    Private Sub Elenco_PreparaColonne()

        On Error Resume Next

        lstElenco.Columns(0).Text = "Nome"
        lstElenco.Columns(1).Text = "spessore [mm]"

        ' The thickness header stays only on tabs 0, 1, 3 and 7, the same tabs on which
        ' retrieveListaStrutture fills the thickness sub-item.
        Select Case TabControlAdv2.SelectedIndex
            Case 0
            Case 1
            Case 2
                lstElenco.Columns(1).Text = ""
            Case 3
            Case 4
                lstElenco.Columns(1).Text = ""
            Case 5
                lstElenco.Columns(1).Text = ""
            Case 6
                lstElenco.Columns(1).Text = ""
            Case 7
            Case 8
                lstElenco.Columns(1).Text = ""
            Case 9
                lstElenco.Columns(1).Text = ""
            Case 10
                lstElenco.Columns(1).Text = ""
        End Select


        lstElenco.Columns(1).Width = 100
        lstElenco.Columns(1).TextAlign = HorizontalAlignment.Right

        Dim totaleLarghezzaColonne As Single
        Dim i As Integer
        ' The loop sums only column 1, which is 100. With a list width of 600, column 0 becomes
        ' 600 - 23 - 100 = 477; at a width of 120 or less, column 0 is left as it was.
        For i = 1 To 1
            totaleLarghezzaColonne = totaleLarghezzaColonne + lstElenco.Columns(i).Width
        Next
        If lstElenco.Width - 20 - totaleLarghezzaColonne > 0 Then
            lstElenco.Columns(0).Width = lstElenco.Width - 23 - totaleLarghezzaColonne
        End If

    End Sub

#End Region

#Region "Elenco - Retrieving"

    ''' <summary>
    ''' Adds one row per structure that passes the search filter and the rule for its kind.
    ''' qualiStrutture repeats the tab index chosen in mostra.
    ''' </summary>
    Private Sub retrieveListaStrutture(istanzaImp As Importa.clImportaDBCened, pre As String, qualiStrutture As Byte, Optional cerca As String = "")

        For Each infoStruttura As Importa.clImportaDBCened.strutturaDBCENED In istanzaImp.listaStrutture

            ' The search is a case-insensitive substring match on NOME; an empty search lets every
            ' record through.
            If cerca <> "" Then
                Dim cercaLower As String = cerca.ToLower
                If Not infoStruttura.NOME.ToLower.Contains(cercaLower) Then
                    Continue For
                End If
            End If

            ' Prefix tests here are case-sensitive, while Importa upper-cases the code. Kinds 0,
            ' 1, 7 and 10 also require at least one stratigraphy row.
            Select Case qualiStrutture
                Case 0 'opache - pareti
                    If Not infoStruttura.CODICE.StartsWith("PAR") Then
                        Continue For
                    Else
                        Dim trovata As Boolean = False
                        For Each itm As Importa.clImportaDBCened.stratigrafiaDBCENED In istanzaImp.listaStratigrafie
                            If itm.CODICE_STRUTTURA = infoStruttura.CODICE Then
                                trovata = True
                                Exit For
                            End If
                        Next
                        If trovata = False Then
                            Continue For
                        End If
                    End If
                Case 1 ' opache orizzontali
                    ' The three negated tests joined by And let a code through when it starts with
                    ' any one of SOF, PAV or COP.
                    If Not infoStruttura.CODICE.StartsWith("SOF") And Not infoStruttura.CODICE.StartsWith("PAV") And Not infoStruttura.CODICE.StartsWith("COP") Then
                        Continue For
                    Else
                        Dim trovata As Boolean = False
                        For Each itm As Importa.clImportaDBCened.stratigrafiaDBCENED In istanzaImp.listaStratigrafie
                            If itm.CODICE_STRUTTURA = infoStruttura.CODICE Then
                                trovata = True
                                Exit For
                            End If
                        Next
                        If trovata = False Then
                            Continue For
                        End If
                    End If
                Case 2 ' serramenti
                    ' Windows need no stratigraphy, only the SER prefix.
                    If Not infoStruttura.CODICE.StartsWith("SER") Then Continue For
                Case 7
                    If Not infoStruttura.CODICE.StartsWith("POR") Then
                        Continue For
                    Else
                        Dim trovata As Boolean = False
                        For Each itm As Importa.clImportaDBCened.stratigrafiaDBCENED In istanzaImp.listaStratigrafie
                            If itm.CODICE_STRUTTURA = infoStruttura.CODICE Then
                                trovata = True
                                Exit For
                            End If
                        Next
                        If trovata = False Then
                            Continue For
                        End If
                    End If
                ' A precalculated structure is any record that is neither SER nor VET and has no
                ' stratigraphy. For example, a PAR code with no layers appears here rather than on
                ' tab 0.
                Case 8 ' precalcolate
                    If infoStruttura.CODICE.StartsWith("SER") Then Continue For
                    If infoStruttura.CODICE.StartsWith("VET") Then Continue For
                    Dim trovata As Boolean = False
                    For Each itm As Importa.clImportaDBCened.stratigrafiaDBCENED In istanzaImp.listaStratigrafie
                        If itm.CODICE_STRUTTURA = infoStruttura.CODICE Then
                            trovata = True
                            Exit For
                        End If
                    Next
                    If trovata = True Then
                        Continue For
                    End If
                Case 10
                    If Not infoStruttura.CODICE.StartsWith("CAS") Then
                        Continue For
                    Else
                        Dim trovata As Boolean = False
                        For Each itm As Importa.clImportaDBCened.stratigrafiaDBCENED In istanzaImp.listaStratigrafie
                            If itm.CODICE_STRUTTURA = infoStruttura.CODICE Then
                                trovata = True
                                Exit For
                            End If
                        Next
                        If trovata = False Then
                            Continue For
                        End If
                    End If
            End Select

            Dim itm1 As New System.Windows.Forms.ListViewItem
            itm1.Text = infoStruttura.NOME
            ' Tag format "letter|CODICE"; Importa splits it on "|" and takes the second part.
            itm1.Tag = pre & "|" & infoStruttura.CODICE
            If lstElenco.ShowGroups Then
                itm1.Group = lstElenco.Groups(1)
            End If
            ' Only tabs 0, 1, 3 and 7 show thickness; other tabs get a single space so the second
            ' column still has a sub-item.
            If TabControlAdv2.SelectedIndex = 0 Or TabControlAdv2.SelectedIndex = 1 Or TabControlAdv2.SelectedIndex = 3 Or TabControlAdv2.SelectedIndex = 7 Then
                itm1.SubItems.Add(infoStruttura.S)
            Else
                itm1.SubItems.Add(" ")
            End If
            lstElenco.Items.Add(itm1)
        Next

        lstElenco.Tag = ""

        lstElenco.Columns(0).Text = "Nome"

    End Sub

    ''' <summary>
    ''' Lists thermal bridges filtered only by the search text, with the same Tag format as the
    ''' other lists.
    ''' </summary>
    Private Sub retrieveListaPontiTermici(istanzaImp As Importa.clImportaDBCened, pre As String, Optional cerca As String = "")

        For Each infoPonte As Importa.clImportaDBCened.ponteDBCENED In istanzaImp.listaPonti
            If cerca <> "" Then
                Dim cercaLower As String = cerca.ToLower
                If Not infoPonte.NOME.ToLower.Contains(cercaLower) Then
                    Continue For
                End If
            End If

            Dim itm1 As New System.Windows.Forms.ListViewItem
            itm1.Text = infoPonte.NOME
            itm1.Tag = pre & "|" & infoPonte.CODICE
            If lstElenco.ShowGroups Then
                itm1.Group = lstElenco.Groups(1)
            End If
            itm1.SubItems.Add(" ")
            lstElenco.Items.Add(itm1)
        Next

        lstElenco.Tag = ""

        lstElenco.Columns(0).Text = "Nome"

    End Sub

    ''' <summary>
    ''' Lists materials on the grouped tab, leaving out surface-resistance entries so they cannot be
    ''' chosen for import.
    ''' </summary>
    Private Sub retrieveListaMateriali(istanzaImp As Importa.clImportaDBCened, pre As String, Optional cerca As String = "")

        Dim itm As System.Windows.Forms.ListViewItem

        For Each materiale As Importa.clImportaDBCened.materialeDBCENED In istanzaImp.listaMateriali

            If cerca <> "" Then
                Dim cercaLower As String = cerca.ToLower
                If Not materiale.NOME.ToLower.Contains(cercaLower) Then
                    Continue For
                End If
            End If

            If materiale.CODICE_MATERIALE.ToUpper.StartsWith("RES SUP") Then Continue For

            itm = New System.Windows.Forms.ListViewItem
            itm.Text = materiale.NOME
            itm.Tag = pre & "|" & materiale.CODICE_MATERIALE
            If lstElenco.ShowGroups Then
                itm.Group = lstElenco.Groups(1)
            End If
            itm.SubItems.Add(" ")
            lstElenco.Items.Add(itm)

        Next

        lstElenco.Tag = ""

        lstElenco.Columns(0).Text = "Nome"

        itm.Group = lstElenco.Groups("Altri") 'l'ultimo, tanto sono in ordine alfabetico

    End Sub

    ''' <summary>
    ''' Lists registry records; the search matches NOME only.
    ''' </summary>
    Private Sub retrieveListaAnagrafiche(istanzaImp As Importa.clImportaDBCened, pre As String, Optional cerca As String = "")

        Dim itm As System.Windows.Forms.ListViewItem

        For Each infoAnag As Importa.clImportaDBCened.anagraficaDBCENED In istanzaImp.listaAnagrafiche

            If cerca <> "" Then
                Dim cercaLower As String = cerca.ToLower
                If Not infoAnag.NOME.ToLower.Contains(cercaLower) Then
                    Continue For
                End If
            End If

            itm = New System.Windows.Forms.ListViewItem
            itm.Text = infoAnag.NOME
            itm.Tag = pre & "|" & infoAnag.CODICE
            If lstElenco.ShowGroups Then
                itm.Group = lstElenco.Groups(1)
            End If
            itm.SubItems.Add(" ")
            lstElenco.Items.Add(itm)

        Next

        lstElenco.Tag = ""

        lstElenco.Columns(0).Text = "Nome"

    End Sub

#End Region

    ''' <summary>
    ''' Switching tabs rebuilds the list for the new category, and OK is turned off because the new
    ''' rows start unchecked.
    ''' </summary>
    Private Sub TabControlAdv2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlAdv2.SelectedIndexChanged
        On Error Resume Next
        mostra()
        Me.OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Recounts on every check toggle, so OK is enabled only while at least one row is checked.
    ''' </summary>
    Private Sub lstElenco_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstElenco.ItemChecked
        Me.OK_Button.Enabled = QualcosaCeccato() > 0
    End Sub


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Importa has its own error handler; this line catches anything that escapes it.
        On Error Resume Next

        Call Importa()

    End Sub

    ''' <summary>
    ''' The custom button clears the search text and refills the list with every record.
    ''' </summary>
    Private Sub txtTrova_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtTrova.ButtonCustomClick
        Me.txtTrova.Text = ""
        mostra()
    End Sub

    Private Sub txtTrova_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTrova.KeyDown
        ' The search runs only on Enter, not on each keystroke.
        If e.KeyCode = Keys.Enter Then mostra()
    End Sub


End Class

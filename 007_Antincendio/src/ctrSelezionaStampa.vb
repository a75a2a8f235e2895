' Lets the user choose which parts of a fire-prevention report to produce, and writes them to a
' folder they pick. InitGrid builds a fixed grid once: a case row, one row per PIN_1 to PIN_7
' form, and two attachment rows. Mostra then hides the forms the current practice does not require
' and sizes the grid to the shown rows, and Ridimensiona lays the header checkbox and attachment
' buttons over it. Stampa reads the ticked rows by their zero-based index, merges the case section
' and attachments into one document, and moves the separate form files next to it.
#Region " Imports "

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio

Imports LOGICAL_ControlliBase.Classi
Imports LOGICAL_ControlliBase.Classi.Grid
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Form
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.SplitRow

Imports LOGICAL_Strumenti.Utility.Griglia
Imports LOGICAL_Strumenti.Utility.Enumeratori
Imports LOGICAL_Strumenti.Utility.Stringhe
Imports LOGICAL_Strumenti.Utility.Processi
Imports LOGICAL_Strumenti.Messaggi
Imports LOGICAL_Archivio.Base
Imports TERMOLOG.Strumenti.LogWriter

#End Region

''' <summary>
''' Row positions carry meaning throughout. A form row's zero-based index is passed straight on as
''' its TIPO_PIN value, row 0 is the case, and Stampa reads zero-based rows 21 and 22 as the two
''' attachment rows. The form rows built by InitGrid must therefore fill indices 1 to 20.
''' </summary>
Public Class ctrSelezionaStampa
    Inherits LogicalUserControl

#Region "Const & Var"

#End Region


#Region "Constructor"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        RegistraModifiche = False

    End Sub

#End Region

#Region " Proprieta "

    ''' <summary>
    ''' Created in code by InitGrid; WithEvents lets the CheckBoxClick and KeyDown handlers below
    ''' attach to it.
    ''' </summary>
    Private WithEvents GrigliaDoc As LogicalGrid

#End Region

#Region " Inizializzazione controllo "

    ''' <summary>
    ''' One tooltip component serves the two attachment buttons and the header checkbox.
    ''' </summary>
    Private tip As LogicalToolTip

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Padding = New Padding(0, 5, 0, 5)

        tip = New LogicalToolTip

        '=========================
        'PARAMETRI GRAFICI CONTROLLO
        tblDoc.ColumnStyles(0).Width = 40
        ' The right-hand column gives up the width of a vertical scrollbar, e.g. 40 - 17 = 23
        ' pixels with a 17-pixel scrollbar.
        tblDoc.ColumnStyles(2).Width = 40 - SystemInformation.VerticalScrollBarWidth

        btnStampa.Font = New Font("arial", 14)
        btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        btnStampa.FocusCuesEnabled = False
        btnStampa.Margin = New Padding(0, 5, SystemInformation.VerticalScrollBarWidth, 0)

        btnAllegatiDoc.Image = My.Resources.apri_allegati_24
        btnAllegatiDoc.Size = New Size(24, 28)
        btnAllegatiDoc.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        btnAllegatiDoc.FocusCuesEnabled = False

        tip.SetToolTip(btnAllegatiDoc, "Compila l'elenco degli allegati alla relazione")

        btnAllegatiFoto.Image = My.Resources.apri_immagini_24
        btnAllegatiFoto.Size = New Size(24, 28)
        btnAllegatiFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        btnAllegatiFoto.FocusCuesEnabled = False

        tip.SetToolTip(btnAllegatiFoto, "Genera un documento fotografico da allegare alla relazione")

        lblCodice.Text = String.Empty
        lblCodice.Font = New Font("arial", 11)
        lblCodice.TextLineAlignment = StringAlignment.Center
        lblCodice.TextAlignment = StringAlignment.Center
        lblCodice.WordWrap = True
        lblCodice.Height = 45
        lblCodice.PaddingTop = 30
        lblAttivita.Text = String.Empty
        lblAttivita.Font = New Font("arial", 11)
        lblAttivita.TextLineAlignment = StringAlignment.Center
        lblAttivita.TextAlignment = StringAlignment.Center
        lblAttivita.WordWrap = True
        lblAttivita.Height = 50
        lblDescrizione.Text = "Seleziona i documenti da inserire nella relazione e premi 'Stampa'"
        lblDescrizione.Font = New Font("Arial", 11)
        lblDescrizione.TextLineAlignment = StringAlignment.Center
        lblDescrizione.TextAlignment = StringAlignment.Near
        lblDescrizione.WordWrap = True
        lblDescrizione.Height = 30

        chkSelDesel.Text = String.Empty
        chkSelDesel.Size = New Size(15, 15)
        chkSelDesel.Cursor = Cursors.Hand
        chkSelDesel.FocusCuesEnabled = False
        tip.SetToolTip(chkSelDesel, "Seleziona/Deseleziona tutti i documenti")

        ' The grid is built last and stays hidden until Mostra first fills it.
        InitGrid()

    End Sub

    ''' <summary>
    ''' Re-applies only the font and colour tables of the three buttons, leaving the rest of
    ''' Init_Controllo's setup as it is.
    ''' </summary>
    Public Overrides Sub New_Load_Soft()
        btnStampa.Font = New Font("arial", 14)
        btnStampa.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        btnAllegatiDoc.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        btnAllegatiFoto.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Mostra must run before Ridimensiona. It sets the activity text that Ridimensiona
        ' measures and the grid height whose bottom edge the attachment buttons are placed
        ' against.
        Mostra()

        Ridimensiona()
    End Sub

    Private Sub InitGrid()
        ' Any failing statement is skipped and the next one runs, so a failure leaves a partly
        ' styled grid rather than an exception.
        On Error Resume Next

        ' Placed in column 1, row 3 of tblDoc and kept hidden until Mostra's Finally block shows
        ' it.
        GrigliaDoc = New LogicalGrid
        GrigliaDoc.Visible = False
        tblDoc.Controls.Add(GrigliaDoc, 1, 3)
        GrigliaDoc.Dock = DockStyle.Top

        With GrigliaDoc
            .BeginUpdate()

            .Pulisci()
            GrigliaDoc.Font = New Font("arial", 12)
            GrigliaDoc.BaseStylesMap("Column Header").StyleInfo.Font = New GridFontInfo(New Font("arial", 11))

            GrigliaDoc.Properties.ColHeaders = True
            GrigliaDoc.Properties.RowHeaders = False

            GrigliaDoc.DefaultRowHeight = 30

            'COLONNE
            Dim tmpColonna = New GridColumn

            tmpColonna.Text = "Stampa"
            tmpColonna.CellType = GRID_CELL_TYPE.CheckBox
            tmpColonna.HorizontalAlignment = GridHorizontalAlignment.Center
            tmpColonna.Tip = "Spunta i documenti che vuoi stampare"
            tmpColonna.Width = 80
            GrigliaDoc.AggiungiColonna(tmpColonna)

            tmpColonna = New GridColumn
            tmpColonna.Text = "Codice"
            tmpColonna.CellType = GRID_CELL_TYPE.Text
            tmpColonna.HorizontalAlignment = GridHorizontalAlignment.Left
            tmpColonna.Width = 120
            GrigliaDoc.AggiungiColonna(tmpColonna)

            tmpColonna = New GridColumn
            tmpColonna.Text = "Elenco dei procedimenti"
            tmpColonna.CellType = GRID_CELL_TYPE.Text
            tmpColonna.HorizontalAlignment = GridHorizontalAlignment.Left
            tmpColonna.Width = 700
            GrigliaDoc.AggiungiColonna(tmpColonna)

            ' Column 1 (1-based in Item and ColStyles) is the checkbox column. Its cells hold
            ' Booleans, which Stampa and the click handler cast and test.
            .ColStyles(1).CheckBoxOptions = New GridCheckBoxCellInfo("True", "False", "", True)
            .ColStyles(1).CellValueType = GetType(Boolean)
            ' Matches the 15 by 15 header checkbox chkSelDesel, which Ridimensiona lays over this
            ' column's header.
            Dim ctRenderer As GridCheckBoxCellRenderer = CType(.CellRenderers("CheckBox"), GridCheckBoxCellRenderer)
            ctRenderer.CheckBoxSize = New Size(15, 15)

            ' Item row 0 is the column header row.
            .Item(0, 1).HorizontalAlignment = GridHorizontalAlignment.Left

            .Item(0, 1).Borders.Left = New GridBorder(GridBorderStyle.None, LOGICAL_Strumenti.clGlobal.Colori.BORDER, GridBorderWeight.Thin)

            'RIGHE
            AggiungiRiga(String.Empty, "Pratica Prevenzione Incendi")

            ' Only the forms, PIN_1 to PIN_7, get a row: the case, the print page and the members
            ' added to compile do not. Mostra and Stampa skip the same values, so all three loops
            ' must stay in step.
            For Each tipo As Pratica.TIPO_PIN In [Enum].GetValues(GetType(Pratica.TIPO_PIN))
                Select Case tipo
                    Case Is < Pratica.TIPO_PIN.PIN_1, Is > Pratica.TIPO_PIN.PIN_7

                    Case Else
                        ' The code column gets the value's enum description and the third column
                        ' DescrizionePIN with False; Stampa calls the same function with True for
                        ' its status text.
                        AggiungiRiga(Enumeratori.GetEnumDescription(tipo), Pratica.DescrizionePIN(tipo, False))
                End Select
            Next

            ' These two rows come after every form row, so they are always the last two rows of
            ' the grid. Ridimensiona places the attachment buttons on them by counting up from the
            ' grid's bottom edge.
            AggiungiRiga(String.Empty, "Allegati documentali")
            AggiungiRiga(String.Empty, "Allegato fotografico")


            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Appends one row; because Item is 1-based, RowCount addresses the row just added.
    ''' </summary>
    Private Sub AggiungiRiga(ByVal codice As String, ByVal testo As String)
        On Error Resume Next

        GrigliaDoc.AggiungiRiga(New GridRow)

        GrigliaDoc.Item(GrigliaDoc.RowCount, 1).Borders.Left = New GridBorder(GridBorderStyle.None, LOGICAL_Strumenti.clGlobal.Colori.BORDER, GridBorderWeight.Thin)
        ' Every row starts unticked, so a fresh grid prints nothing until the user ticks rows.
        GrigliaDoc.Item(GrigliaDoc.RowCount, 1).CellValue = False
        GrigliaDoc.Item(GrigliaDoc.RowCount, 2).Text = codice
        GrigliaDoc.Item(GrigliaDoc.RowCount, 3).Text = testo

    End Sub

    ''' <summary>
    ''' Sizes the activity label to its wrapped text, stretches the description column to the
    ''' remaining grid width, and places the header checkbox and attachment buttons over fixed grid
    ''' cells.
    ''' </summary>
    Private Sub Ridimensiona()
        If String.IsNullOrEmpty(lblAttivita.Text) Then
            lblAttivita.Height = 50
        Else
            ' Text is measured 100 pixels narrower than the label, plus 10 pixels of height; empty
            ' text falls back to the 50 pixels set in Init_Controllo.
            Dim h As Integer = Stringhe.Height(lblAttivita.Text, lblAttivita.Font, lblAttivita.Width - 100, Nothing)
            lblAttivita.Height = h + 10
        End If

        ' Ridimensiona is also called from OnResize, so it must cope with a grid not yet built or
        ' without columns.
        If GrigliaDoc Is Nothing OrElse GrigliaDoc.Colonne.Count <= 0 Then Exit Sub

        'RIDIMENSIONO COLONNA E RELATIVO CHECKALL 
        GrigliaDoc.BeginUpdate()
        ' Colonne is zero-based, so 0 and 1 are the checkbox and code columns. A 1000-pixel grid
        ' with 80 and 120 pixel columns and a 17-pixel scrollbar leaves 1000 - 80 - 120 - 17 = 783
        ' pixels for descriptions.
        GrigliaDoc.Colonne(2).Width = GrigliaDoc.Width - GrigliaDoc.Colonne(0).Width - GrigliaDoc.Colonne(1).Width - SystemInformation.VerticalScrollBarWidth
        GrigliaDoc.EndUpdate()

        ' Puts the 15-pixel checkbox inside the header of the 80-pixel checkbox column: 80 - 15 -
        ' 2 = 63 pixels from the grid's left edge, 9 pixels down.
        chkSelDesel.Location = New Point(GrigliaDoc.Left + (GrigliaDoc.Colonne(0).Width - chkSelDesel.Width) - 2, GrigliaDoc.Top + 9)
        ' Both buttons sit 170 pixels into the description column. With 30-pixel rows this one
        ' lands on the second-last row and the next on the last, which holds only while Mostra
        ' sizes the grid to exactly its shown rows.
        btnAllegatiDoc.Location = New Point(GrigliaDoc.Left + GrigliaDoc.Colonne(0).Width + GrigliaDoc.Colonne(1).Width + 170, GrigliaDoc.Bottom - GrigliaDoc.DefaultRowHeight * 2)
        btnAllegatiFoto.Location = New Point(GrigliaDoc.Left + GrigliaDoc.Colonne(0).Width + GrigliaDoc.Colonne(1).Width + 170, GrigliaDoc.Bottom - GrigliaDoc.DefaultRowHeight)

    End Sub

    ''' <summary>
    ''' Ticks or unticks every row at once. A hidden row is always set to False, so select-all never
    ''' ticks rows the practice does not require.
    ''' </summary>
    Private Sub SelezionaTutto(ByVal checked As Boolean)
        On Error Resume Next

        Dim righe As Integer = GrigliaDoc.RowCount
        Dim r As Integer = 1
        Do While r <= righe
            ' Item is 1-based while Righe is zero-based, hence r - 1 for the same row.
            GrigliaDoc.Item(r, 1).CellValue = checked AndAlso Not GrigliaDoc.Righe(r - 1).Hidden
            r += 1
        Loop
    End Sub

    ''' <summary>
    ''' Fills the labels and the case code from the current practice. It hides form rows for which
    ''' RichiestoPIN returns False for the practice's activity and category, then sets the grid
    ''' height to the shown rows.
    ''' </summary>
    Private Sub Mostra()

        Try

            lblCodice.Text = String.Concat("Attività ".ToUpper(), clPratica.Archivio.Pratica.Codice)
            lblAttivita.Text = clPratica.Archivio.Pratica.Descrizione.ToUpper()

            ' Starts at 4 for the rows always shown: column header, case row and the two
            ' attachment rows. Each shown form adds one, so three shown forms give 7 × 30 = 210
            ' pixels.
            Dim nrighe As UShort = 4
            GrigliaDoc.BeginUpdate()

            GrigliaDoc.Item(1, 2).Text = clPratica.Archivio.Pratica.Codice

            For Each tipo As Pratica.TIPO_PIN In [Enum].GetValues(GetType(Pratica.TIPO_PIN))
                Select Case tipo
                    Case Is < Pratica.TIPO_PIN.PIN_1, Is > Pratica.TIPO_PIN.PIN_7

                    Case Else
                        '-------------------------------------------------------------
                        'VISIBILITA' PIN

                        GrigliaDoc.Righe(tipo).Hidden = Not Pratica.RichiestoPIN(tipo, clPratica.Archivio.Pratica.Attivita, clPratica.Archivio.Pratica.Categoria)

                        ' Righe is indexed by the enum value itself, which only finds the right
                        ' row while each form row's zero-based index equals its TIPO_PIN value.
                        If Not GrigliaDoc.Righe(tipo).Hidden Then nrighe += 1
                End Select
            Next

            GrigliaDoc.Height = GrigliaDoc.DefaultRowHeight * nrighe
        Catch ex As Exception
            Log.WriteException(ex)
        Finally
            ' In Finally so the grid is shown and its update closed even when reading the practice
            ' fails.
            GrigliaDoc.Visible = True
            GrigliaDoc.EndUpdate()
        End Try

    End Sub


    ''' <summary>
    ''' Called by btnStampa_Click; it does nothing when clPratica.CheckDemo returns True.
    ''' </summary>
    Public Sub Stampa()
        Try
            If clPratica.CheckDemo() Then Exit Sub

            'PRENDO LE RIGHE SELEZIONATE
            Dim righe As New List(Of Integer)
            For r As Integer = 1 To GrigliaDoc.RowCount
                ' Stores zero-based indices, so the case row becomes 0 and the attachment rows are
                ' read as 21 and 22 below.
                If CType(GrigliaDoc.Item(r, 1).CellValue, Boolean) = True Then righe.Add(r - 1)
            Next

            If righe.Count = 0 Then
                Msg_Warning("Seleziona almeno un documento da stampare.")
                Exit Sub
            End If

            ' Only the case row needs ctrPreStampa. Cancelling it aborts the whole print, while OK
            ' re-reads Sezioni from the database before the case section is compiled.
            If righe.Contains(0) Then
                If ctrPreStampa.MostraInForm() <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    clPratica.Archivio.Sezioni.ReadFromDB()
                End If

            End If

            'PRENDO UNA CARTELLA DOVE COPIARE I DOCUMENTI
            Dim path As String = Programma.Folder_Progetti
            ' Opens at the projects folder. Cancelling leaves through Exit Try, so Finally still
            ' resets the cursor and no folder is opened.
            Using ff As New LogicalFolderBrowser
                ff.RootFolder = Environment.SpecialFolder.MyComputer
                ff.SelectedPath = path
                If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    path = ff.SelectedPath
                Else
                    Exit Try
                End If
            End Using

            'CREO UNA SUB FOLDER COL NOME DELLA PRATICA
            path = System.IO.Path.Combine(path, System.IO.Path.GetFileNameWithoutExtension(clPratica.Piano.NomeFile))
            ' Output goes to a subfolder named after the plan file without its extension, e.g. a
            ' plan file Scuola.doc gives a Scuola folder inside the chosen one. An existing folder
            ' is reused.
            If Not System.IO.Directory.Exists(path) Then System.IO.Directory.CreateDirectory(path)

            Cursor = Cursors.WaitCursor

            Dim listaAttivita As New List(Of String)
            Dim listaPIN As New List(Of String)
            Dim listaAllegati As New List(Of String)

            Using frmStatus As New LogicalFormStatus(True, False)
                frmStatus.Text = "Stampa relazione prevenzione incendi"

                ' The maximum is the number of selected rows, one per pass of the loop below.
                frmStatus.Maximum = righe.Count
                frmStatus.Value = 0

                frmStatus.Refresh()
                frmStatus.Show(Me)

                ' Lets the status form paint before the blocking compile loop begins.
                Application.DoEvents()

                For Each riga As Integer In righe
                    ' Attachment rows only add files to listaAllegati and skip the code below,
                    ' which would otherwise treat their index as a form.
                    If riga >= 21 Then   'ALLEGATI
                        frmStatus.Avanza(0, "Allegati")
                        Select Case riga
                            Case 21 ' allegati documentali
                                'CARICA ALLEGATI
                                AggiungiAllegatiRelazione(listaAllegati)

                            Case 22 ' allegati fotografici
                                ' The photo attachment is a fixed file name in the temporary
                                ' attachments folder. If the file does not exist, the row adds
                                ' nothing and no message is shown.
                                Dim pathFoto = System.IO.Path.Combine(Programma.Folder_Temp_Allegati(ClGlobal.folderTemp), "Allegato fotografico.doc")
                                If System.IO.File.Exists(pathFoto) Then listaAllegati.Add(pathFoto)
                        End Select

                        Continue For
                    End If

                    ' The zero-based row index is passed as the TIPO_PIN value.
                    Dim descPIN As String = Pratica.DescrizionePIN(riga, True)
                    frmStatus.Avanza(0, descPIN)

                    Select Case riga
                        Case 0    'Sezione generica Attività
                            ' The case row can yield several files; all are merged below and then
                            ' deleted.
                            listaAttivita.AddRange(LoggerAntincendio.CompilaAttività(clPratica.Archivio.Pratica.Attivita, Nothing))

                        Case Else
                            'Compilo il PIN
                            Dim path_I_PIN As String = LoggerAntincendio.CompilaPIN(riga)
                            ' Each form stays a separate file, moved out on its own rather than
                            ' merged; a returned path that does not exist is dropped.
                            If System.IO.File.Exists(path_I_PIN) Then listaPIN.Add(path_I_PIN)

                    End Select
                Next
            End Using

            '==============================================================
            'COSTRUISCO DOCUMENTO UNICO
            Dim _path As String
            Dim pathFileTemp As String

            ' The merged document is built only when the case section or an attachment produced
            ' files. Forms alone yield no merged file.
            If listaAttivita.Count > 0 OrElse listaAllegati.Count > 0 Then
                _path = System.IO.Path.Combine(Programma.Folder_Temp_Stampe(ClGlobal.folderTemp), "Relazione antincendio.doc")

                Using FileTxt As New TXTextControl.TextControl
                    FileTxt.CreateControl()

                    ' Merge order: case sections first, one page break, then each attachment after
                    ' its own page break, then empty pages removed before saving.
                    StampaGenerica.CaricaListaDocsNelTxt_conSEZIONI(FileTxt, listaAttivita, Nothing)
                    StampaGenerica.InterruzionePagina(FileTxt)
                    StampaGenerica.AccodaListaDocsNelTxtConInterruzionePagina(FileTxt, listaAllegati)
                    StampaGenerica.RimuoviPagineVuote(FileTxt)
                    StampaGenerica.SalvaDOC(FileTxt, _path)

                    Application.DoEvents()
                End Using

                'CANCELLO I FILE COMPILATI DAL DOCTEXT
                For Each pathFileTemp In listaAttivita
                    ' The case files are temporary and are removed once merged; attachment files
                    ' are left in place.
                    If System.IO.File.Exists(pathFileTemp) Then System.IO.File.Delete(pathFileTemp)
                Next

                If System.IO.File.Exists(_path) Then
                    ' Overwrites any report of the same name in the output folder, then the
                    ' temporary copy is deleted.
                    System.IO.File.Copy(_path, System.IO.Path.Combine(path, "Relazione antincendio.doc"), True)
                    System.IO.File.Delete(_path)
                End If
            End If

            If listaPIN.Count > 0 Then
                For Each pathFileTemp In listaPIN
                    If System.IO.File.Exists(pathFileTemp) Then
                        _path = System.IO.Path.Combine(path, System.IO.Path.GetFileName(pathFileTemp))
                        ' File.Move does not overwrite, so an older file of the same name is
                        ' deleted first. Moving rather than copying leaves nothing behind in the
                        ' temporary folder.
                        If System.IO.File.Exists(_path) Then System.IO.File.Delete(_path)
                        System.IO.File.Move(pathFileTemp, _path)
                    End If
                Next
            End If

            ' Reached only when every step succeeded; an exception is logged and skips opening the
            ' folder.
            Processi.ApriCartella(path)
        Catch ex As Exception
            Log.WriteException(ex)
        Finally
            ' Restores the cursor on every exit, including a cancelled folder dialog or an
            ' exception.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Carica l'elenco di tutti gli Allegati documentali associati e li aggiunge alla listaFiles
    ''' </summary>
    ''' <param name="listaFiles"></param>
    ''' <remarks></remarks>
    Private Sub AggiungiAllegatiRelazione(ByRef listaFiles As List(Of String))
        'Li carico
        Try

            ' ByRef lets a Nothing list be replaced by a new one that the caller then sees.
            If listaFiles Is Nothing Then listaFiles = New List(Of String)

            ' Only records flagged both Allegato and Stampa are taken, in Ordine order, which
            ' becomes their order in the merged report.
            Dim allegati = (From x In clArchivioAntincendio.TabelleRelazione.Allegati Where x.Allegato = True AndAlso x.Stampa = True Order By x.Ordine)
            For Each alleg In allegati
                If Not String.IsNullOrEmpty(alleg.Link) Then
                    ' Link is a file name in the temporary attachments folder; records whose file
                    ' is missing are skipped without notice.
                    Dim pathFileTemp As String = System.IO.Path.Combine(Programma.Folder_Temp_Allegati(ClGlobal.folderTemp), alleg.Link)
                    If System.IO.File.Exists(pathFileTemp) Then listaFiles.Add(pathFileTemp)
                End If
            Next
        Catch ex As Exception
            ' A failure is logged, and the list keeps the files added before it.
            Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This helper and the next only open their forms and log any exception, so a failing form does
    ''' not escape the button handler.
    ''' </summary>
    Private Sub MostraAllegati()
        Try
            ctrAllegati.MostraInForm()
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

    Private Sub MostraAllegatiFotografici()
        Try
            ctrAllegatiFotografici.MostraInForm(True)
        Catch ex As Exception
            Log.WriteException(ex)
        End Try

    End Sub

#End Region

#Region " Ridefinizioni "

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        ' Keeps column widths and the overlaid controls matched to the new size.
        Ridimensiona()
    End Sub

#End Region

#Region " Eventi Controlli "

    Private Sub btnStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        ' Stampa runs only when Controlla returns True, and always after Registra.
        If Not Controlla() Then Exit Sub

        Registra()
        Stampa()
    End Sub

    Private Sub btnAllegatiDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllegatiDoc.Click
        MostraAllegati()
    End Sub

    Private Sub btnAllegatiFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllegatiFoto.Click
        MostraAllegatiFotografici()
    End Sub

    Private Sub chkSelDesel_CheckedChangedEx(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkSelDesel.CheckedChangedEx
        ' Changes made from code, such as the grid click handler setting CheckState, are ignored
        ' here. Only a user click on the header checkbox ticks or unticks all rows.
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub

        SelezionaTutto(chkSelDesel.Checked)
    End Sub
#End Region

#Region " Eventi Griglie "

    ''' <summary>
    ''' Updates the header checkbox from the clicked box and the other rows. It scans the other rows
    ''' only when the header could move to the opposite end (Checked or Unchecked).
    ''' </summary>
    Private Sub GrigliaDoc_CheckBoxClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GrigliaDoc.CheckBoxClick
        On Error Resume Next

        ' val is treated as the state the clicked box is moving to, True when a row is being
        ' ticked.
        Dim val As Boolean = Not Me.GrigliaDoc.Item(e.RowIndex, e.ColIndex).CellValue

        If val Then
            ' From Unchecked, one tick means some rows are ticked, so no scan is needed.
            If chkSelDesel.CheckState = CheckState.Unchecked Then
                chkSelDesel.CheckState = CheckState.Indeterminate
            Else
                ' From Indeterminate, the header becomes Checked only if every other shown row is
                ' already ticked.
                Dim righe As Integer = GrigliaDoc.RowCount
                Dim r As Integer = 1
                Do While r <= righe
                    If r = e.RowIndex Then
                        r += 1
                        Continue Do
                    End If

                    ' One unchecked row leaves the header checkbox as it is, so only a grid with
                    ' every shown row checked makes it Checked (select-all leaves hidden rows unchecked).
                    If Not GrigliaDoc.Item(r, 1).CellValue AndAlso Not GrigliaDoc.Righe(r - 1).Hidden Then Exit Sub
                    r += 1
                Loop

                chkSelDesel.CheckState = CheckState.Checked
            End If
        Else
            If chkSelDesel.CheckState = CheckState.Checked Then
                ' Unticking any row while the header is Checked leaves a mix.
                chkSelDesel.CheckState = CheckState.Indeterminate
            Else
                Dim righe As Integer = GrigliaDoc.RowCount
                Dim r As Integer = 1
                Do While r <= righe
                    If r = e.RowIndex Then
                        r += 1
                        Continue Do
                    End If

                    ' Unlike the scan above, hidden rows are not skipped here: any other ticked
                    ' row keeps the header as it is.
                    If CType(GrigliaDoc.Item(r, 1).CellValue, Boolean) Then Exit Sub
                    r += 1
                Loop

                ' Reached only when no other row is ticked.
                chkSelDesel.CheckState = CheckState.Unchecked
            End If
        End If

    End Sub

    Private Sub GrigliaDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrigliaDoc.KeyDown
        ' Keys for which IsKeyNavigazione returns False are marked handled and do not reach the
        ' grid's own handling.
        e.Handled = Not IsKeyNavigazione(e.KeyCode)
    End Sub

#End Region

End Class

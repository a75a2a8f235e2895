' Lets the user create and view named sets of custom U limit values, each stored as a
' "Limiti90.<name>.xml" file. Four grids hold the values for the 2015 and 2019 periods, each for
' new construction and for renovation, with climate zones A–F as rows. The constructor calls Nuovo
' for entry mode, then CaricaLista fills the combo. Selecting an entry runs
' SceltiLimitiDaVisualizzare, which loads that file through clLimiti_Legge90 and shows it
' read-only. Saving goes from OK_Button_Click to Registra_Limiti_Legge90, which rebuilds
' collULimite from the grids and calls Salva. ModoNuovo decides whether a save creates a new
' instance after a name check, and pModificato tracks unsaved edits that FormClosing asks about.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class frmLimitiPersonalizzati

    ''' <summary>
    ''' Variabile che indica se l'utente ha modificato le informazioni sulla scheda.
    ''' Se l'utente modifica le informazioni e chiude senza salvare viene attivata una richiesta di conferma.
    ''' </summary>
    Private pModificato As Boolean

    ''' <summary>
    ''' Project whose Limiti name is matched when the list is loaded, and which is switched to
    ''' another limit name when its own set is deleted.
    ''' </summary>
    Private progettoCorrente As clProgetto
    Private istanzaLimiti As clLimiti
    ''' <summary>
    ''' Limit set being edited or shown. It is created fresh on save in new mode, or loaded from the
    ''' selected file by CaricaIstanzaLimiti_Legge90; its collULimite is what Salva writes and what
    ''' the grids display.
    ''' </summary>
    Private istanzaLimitiLegge90 As clLimiti_Legge90

    ''' <summary>
    ''' True while entering a new set (set by Nuovo), False once a set is chosen from the list.
    ''' Registra_Limiti_Legge90 runs the duplicate-name check and creates a new instance only when
    ''' True.
    ''' </summary>
    Private ModoNuovo As Boolean = True

    ''' <summary>
    ''' When True, SceltiLimitiDaVisualizzare shows the button that closes the form with
    ''' DialogResult.OK.
    ''' </summary>
    Public ChiamatoDaHomeDatiGenerali As Boolean = False
    Private pEsciDopoNuova As Boolean
    Private pNuovaSubito As Boolean

    Public Property EsciDopoNuova() As Boolean
        Get
            Return pEsciDopoNuova
        End Get
        Set(ByVal value As Boolean)
            pEsciDopoNuova = value
        End Set
    End Property
    Public Property NuovaSubito() As Boolean
        Get
            Return pNuovaSubito
        End Get
        Set(ByVal value As Boolean)
            pNuovaSubito = value
        End Set
    End Property

    Public Sub New(ByVal _progettoCorrente As clProgetto)

        InitializeComponent()

        progettoCorrente = _progettoCorrente

        OK_Button.Image = Archivi.My.Resources.salva
        butElimina.Image = My.Resources.Resources.elimina_24
        butCreaNuovo_Legge90.Image = My.Resources.Resources.nuovo_24
        butOkLimitiPerProgettoCorrente.Image = My.Resources.Resources.ok_24


        ' The two pages removed here are added back by Prepara_Legge90, which both Nuovo and
        ' SceltiLimitiDaVisualizzare call, so the tabs appear once a mode is set.
        Me.TabControl1.TabPages.RemoveAt(Me.TabControl1.TabPages.Count - 1)
        Me.TabControl1.TabPages.RemoveAt(Me.TabControl1.TabPages.Count - 1)
        PreparaGriglie()
        Nuovo()

        CaricaLista()

        ' Setting index 0 raises SelectedIndexChanged, which switches from the entry state left by
        ' Nuovo to a read-only display of the first listed file. This overrides any selection
        ' CaricaLista made from the project's Limiti.
        cmbListaLimiti.SelectedIndex = 0

        txtNome.Focus()

    End Sub

    Private Sub frmLimitiPersonalizzati_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Raising the button's click runs Nuovo after construction, undoing the view mode left by
        ' the constructor, so the form opens ready for a new entry.
        If NuovaSubito = True Then
            butCreaNuovo_Legge90.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        End If
    End Sub

    ''' <summary>
    ''' Draws the column resize guide as a medium solid border in a grey-blue colour; the row
    ''' handler below does the same for rows.
    ''' </summary>
    Private Sub Grid_ResizingColumns(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs)

        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

    End Sub

    Private Sub Grid_ResizingRows(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingRowsEventArgs)

        e.SizeIndicatorBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)

    End Sub
    ''' <summary>
    ''' A '.' or ',' that differs from Programma.Sep_Dec is swallowed and the correct separator is
    ''' appended to the end of the cell text instead. With separator ',', typing "1.5" gives "1,5".
    ''' The separator is always appended at the end of the text, not at the caret.
    ''' </summary>
    Private Sub Grid_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                    GridControl_U_2015_Nuovo.CurrentCellKeyPress, _
                    GridControl_U_2019_Nuovo.CurrentCellKeyPress, _
                    GridControl_U_2015_Riqua.CurrentCellKeyPress, _
                    GridControl_U_2019_Riqua.CurrentCellKeyPress
        'Permette di inserire sia virgole che punti
        'e di trasformare la virgola in punto nel caso
        'che sia quello il separatore decimale impostato
        'nel sistema

        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' Compares the character codes of the key and the trimmed separator; a key that
            ' matches falls through and is typed normally.
            If Not (Asc(e.KeyChar.ToString) = Asc((Trim(Programma.Sep_Dec())))) Then
                'Se sono qui allora non è il separatore decimale corretto...
                e.Handled = True 'Non fa doppio carattere

                Dim cr As GridTextBoxCellRenderer
                cr = DirectCast(DirectCast(sender, Syncfusion.Windows.Forms.Grid.GridControl).CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                cr.ControlText = cr.ControlText & Programma.Sep_Dec()

                'Metto il cursore alla fine del testo
                cr.TextBox.SelectionStart = cr.TextBox.TextLength
                cr.TextBox.SelectionLength = 1 'Seleziono il ponto appena inserito (questa proprietà va settata per ultima!)
            End If
        End If
        ' Set on every character typed into one of these grids, so closing afterwards asks for
        ' confirmation.
        pModificato = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Salva
        On Error Resume Next

        ' An empty name blocks the save; the only other check is the duplicate-name test inside
        ' Registra_Limiti_Legge90.
        If txtNome.Text = "" Then
            MsgBox(My.Resources.Inserire_un_nome_per_i_limiti_, MsgBoxStyle.Information, "TERMOLOG")
            txtNome.Focus()
            Exit Sub
        End If
        Dim limiti_ As String
        Registra_Limiti()
        ' The name is captured before CaricaLista because reloading can change the selection, and
        ' SceltiLimitiDaVisualizzare then overwrites txtNome with the selected entry. The list is
        ' reloaded whatever Registra_Limiti returned.
        limiti_ = txtNome.Text
        CaricaLista()
        cmbListaLimiti.Text = limiti_


    End Sub
    ''' <summary>
    ''' Single entry point for saving; all the work is in Registra_Limiti_Legge90.
    ''' </summary>
    Private Function Registra_Limiti() As Boolean
        On Error Resume Next
        Return Registra_Limiti_Legge90()
    End Function
    Private Sub butElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butElimina.Click
        'Elimina
        On Error Resume Next


        ' Confirms using the displayed name. If the current project uses this set, a second
        ' confirmation switches the project to a fixed limit name and saves it before the file is
        ' removed, so the project is not left pointing at the deleted file. Answering No to either
        ' question deletes nothing.
        If MsgBox(My.Resources.Vuoi_eliminare_i_valori_limite & cmbListaLimiti.Text & "?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
            'Verifica se la fare è quella corrente
            If progettoCorrente.Limiti = cmbListaLimiti.Text Then
                If MsgBox(My.Resources.La_relazione_corrente_attualme & vbCr & My.Resources.Desideri_proseguire_e_verifica, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                    progettoCorrente.Limiti = "Normativa naevlarix Legge 90"
                    progettoCorrente.Salva(False)
                    Elimina()
                End If
            Else
                Elimina()
            End If
        End If
    End Sub
    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        ' The caption follows the name, and an empty name keeps the previous caption. Any
        ' programmatic write to txtNome also marks the form modified, which is why callers reset
        ' pModificato afterwards.
        If txtNome.Text <> "" Then Me.Text = My.Resources.Visualizzazione_valori_limite & txtNome.Text
        pModificato = True
    End Sub

    ''' <summary>
    ''' BeginUpdate and EndUpdate bracket the work on all four grids, so each one repaints once
    ''' after the generic preparation and the U header are applied.
    ''' </summary>
    Private Sub PreparaGriglie_Legge90()
        'Preparo la griglia
        On Error Resume Next

        GridControl_U_2015_Nuovo.BeginUpdate()
        GridControl_U_2015_Riqua.BeginUpdate()

        GridControl_U_2019_Nuovo.BeginUpdate()
        GridControl_U_2019_Riqua.BeginUpdate()

        PreparazioneIniziale(GridControl_U_2015_Nuovo)
        PreparazioneIniziale(GridControl_U_2015_Riqua)

        PreparazioneIniziale(GridControl_U_2019_Nuovo)
        PreparazioneIniziale(GridControl_U_2019_Riqua)

        IntestazioneU(GridControl_U_2015_Nuovo)
        IntestazioneU(GridControl_U_2015_Riqua)

        IntestazioneU(GridControl_U_2019_Nuovo)
        IntestazioneU(GridControl_U_2019_Riqua)

        GridControl_U_2015_Nuovo.EndUpdate()
        GridControl_U_2015_Riqua.EndUpdate()

        GridControl_U_2019_Nuovo.EndUpdate()
        GridControl_U_2019_Riqua.EndUpdate()
    End Sub


    ''' <summary>
    ''' Styles, clears and centres a grid, then draws a dotted left border on column 0 of rows 0–20,
    ''' which covers both the header rows and the zone rows 0–10.
    ''' </summary>
    Private Sub PreparazioneIniziale(ByVal griglia As GridControl)
        On Error Resume Next
        initGriglia(griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))

        PulisciGriglia(griglia)

        GrigliaDefaultAlignCenter(griglia)
        For k As Integer = 0 To 20
            griglia.Item(k, 0).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        Next

        ' Numbered headers are turned off so the text written by IntestazioneU in row 0 and column
        ' 0 shows instead of numbers.
        griglia.NumberedColHeaders = False
        griglia.NumberedRowHeaders = False

    End Sub


    ''' <summary>
    ''' Rows 0–4 form a header block of merged cells, and rows 5–10 hold zones A–F in column 0.
    ''' Columns 1–4 hold the values that Registra_U_Legge90_Singolo reads and Visualizza_U_Legge90
    ''' writes. Both paths use the ENUM_ZONACLIMATICA value directly as the grid row, so zone values
    ''' must stay equal to rows 5–10.
    ''' </summary>
    Private Sub IntestazioneU(ByVal griglia As GridControl)
        On Error Resume Next

        'Preparo la griglia
        griglia.RowCount = 10
        griglia.ColCount = 4

        PreparaIntestazione(griglia, 4)

        griglia(0, 0).Text = "Zona climatica"
        ' CoveredRanges merges cells: Cells(0, 0, 4, 0) spans rows 0–4 of column 0, so "Zona
        ' climatica" heads the whole header block.
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(0, 0, 4, 0))
        griglia(0, 0).Font.Bold = True

        griglia(0, 1).Text = "Strutture"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, 4))
        griglia(0, 1).Font.Bold = True


        griglia(1, 1).Text = "Opache verticali"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(1, 1, 4, 1))
        griglia(1, 1).Font.Bold = True

        griglia(2, 2).Text = "Coperture"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(2, 2, 4, 2))
        griglia(2, 2).Font.Bold = True
        griglia(2, 2).Font.Italic = True

        griglia(2, 3).Text = "Pavimenti"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(2, 3, 4, 3))
        griglia(2, 3).Font.Bold = True
        griglia(2, 3).Font.Italic = True

        griglia(1, 4).Text = "Chiusure trasparenti, chiusure tecniche opache e cassonetti"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(1, 4, 4, 4))
        griglia(1, 4).Font.Bold = True

        griglia(1, 5).Text = "Chiusure tecniche opache"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(1, 5, 4, 5))
        griglia(1, 5).Font.Bold = True

        ' Spans columns 2–3 in row 1 as a group header above "Coperture" and "Pavimenti", each of
        ' which is merged down rows 2–4.
        griglia(1, 2).Text = "Opache orizzontali o inclinate"
        griglia.Model.CoveredRanges.Add(GridRangeInfo.Cells(1, 2, 1, 3))
        griglia(1, 2).Font.Bold = True

        griglia(5, 0).Text = "A"
        griglia(6, 0).Text = "B"
        griglia(7, 0).Text = "C"
        griglia(8, 0).Text = "D"
        griglia(9, 0).Text = "E"
        griglia(10, 0).Text = "F"

        ' Zone labels are made read-only so only the value columns can be edited.
        For i As Int16 = 5 To 10

            griglia.Item(i, 0).VerticalAlignment = GridVerticalAlignment.Middle
            griglia.Item(i, 0).HorizontalAlignment = GridHorizontalAlignment.Center
            griglia.Item(i, 0).ReadOnly = True

        Next i

        'Larghezza colonne e altezza righe
        griglia.ColWidths(0) = (griglia.Width - 5) / 6
        ' Each of these columns gets a sixth of the width minus 5 pixels. With Width 605, every
        ' column is (605 − 5) / 6 = 100 pixels, and the Double result is rounded into the integer
        ' width.
        griglia.ColWidths(1) = (griglia.Width - 5) / 6
        griglia.ColWidths(2) = (griglia.Width - 5) / 6
        griglia.ColWidths(3) = (griglia.Width - 5) / 6
        griglia.ColWidths(4) = (griglia.Width - 5) / 6
        griglia.ColWidths(5) = (griglia.Width - 5) / 6


    End Sub

    ''' <summary>
    ''' Compares the typed name, ignoring case, against the names returned for user limits, so "mio"
    ''' collides with "Mio". On a match it warns, focuses the name box and returns True; an empty
    ''' list returns False.
    ''' </summary>
    Private Function NomeXML_GiaUsato() As Boolean
        On Error Resume Next

        Dim giaPresente As Boolean = False
        Dim nomeFileDaControllare As String = txtNome.Text
        Dim l As List(Of String) = LimitiENormative.NOMI_XML_LimitiNormativeELimitiUtente(LimitiENormative.E_QUALI_LIMITI.Utente)
        For Each fileName As String In l
            If nomeFileDaControllare.ToLower = fileName.ToLower Then
                giaPresente = True
            End If
        Next
        If giaPresente = True Then
            MsgBox(My.Resources.E_necessario_modificare_il_nom & vbCr & My.Resources.E_già_presente_un_file_con_il_, MsgBoxStyle.Information, "TERMOLOG")
            txtNome.Focus()
        End If
        Return giaPresente
    End Function
    ''' <summary>
    ''' The order is: name check (new mode only), a new instance, collULimite cleared and refilled
    ''' from the grids, then Salva. Clearing first makes the file reflect exactly the current grids
    ''' rather than adding to entries loaded by Apri. The method returns True only when Salva raises
    ''' no error, and only then clears pModificato, so a failed save still prompts on close.
    ''' </summary>
    Private Function Registra_Limiti_Legge90() As Boolean
        On Error Resume Next
        Dim ris As Boolean = False
        If ModoNuovo = True Then
            If NomeXML_GiaUsato() Then
                Me.Cursor = Cursors.Default
                Return ris
            End If
        End If
        Me.Cursor = Cursors.WaitCursor

        ' In view mode the instance loaded by CaricaIstanzaLimiti_Legge90 is reused, so Salva
        ' writes under the name it was loaded with.
        If ModoNuovo = True Then istanzaLimitiLegge90 = New clLimiti_Legge90(txtNome.Text, ModoNuovo)

        istanzaLimitiLegge90.collULimite.Clear()

        Registra_U_Legge90()
        ' Err.Clear runs before Salva so the check below sees only an error raised by Salva, not
        ' one left over from earlier steps under On Error Resume Next.
        Err.Clear()
        istanzaLimitiLegge90.Salva()
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, "TERMOLOG")
            Me.Cursor = Cursors.Default
            Return ris
        End If


        pModificato = False
        Me.Cursor = Cursors.Default
        ris = True
        Return ris
    End Function
    ''' <summary>
    ''' Each call adds twelve entries to collULimite: six zones (rows 5–10) for new construction
    ''' from the _Nuovo grid, then six for renovation from the _Riqua grid. All twelve come from
    ''' column TipoStruttura + 1, so the ten calls in Registra_U_Legge90 give 120 entries.
    ''' </summary>
    Private Sub Registra_U_Legge90_Singolo(ByVal _Anno_ As clFileXML_ULimite_Legge90.ENUM_ANNO, _
                                           ByVal _TipoStruttura_ As clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA)
        On Error Resume Next
        Dim U_Limite_Legge90 As clFileXML_ULimite_Legge90
        Dim griglia_Nuovo As GridControl = Nothing
        Dim griglia_Riqua As GridControl = Nothing

        'Recupera il valore del limite
        Select Case _Anno_
            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015
                griglia_Nuovo = GridControl_U_2015_Nuovo
                griglia_Riqua = GridControl_U_2015_Riqua

            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021
                griglia_Nuovo = GridControl_U_2019_Nuovo
                griglia_Riqua = GridControl_U_2019_Riqua

        End Select

        ' The column comes from the enum value: a TipoStruttura of 0 reads column 1, and 3 reads
        ' column 4. Visualizza_U_Legge90 uses fixed columns instead, and the two must agree for a
        ' saved set to reload into the same cells.
        Dim colonna As Integer = _TipoStruttura_ + 1
        For i As Int16 = 5 To 10
            'Se nella cella non c'è nulla lo imposto a 0
            If griglia_Nuovo.Item(i, colonna).Text = "" Then griglia_Nuovo.Item(i, colonna).CellValue = 0

            'Costruisco un'istanza di norma singola e la affodo alla lista norme
            U_Limite_Legge90 = New clFileXML_ULimite_Legge90(clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione, _Anno_, CType(i, clFileXML_ULimite_Legge90.ENUM_ZONACLIMATICA), _TipoStruttura_, CSng(griglia_Nuovo.Item(i, colonna).CellValue))
            istanzaLimitiLegge90.collULimite.Add(U_Limite_Legge90)
        Next

        For i As Int16 = 5 To 10
            'Se nella cella non c'è nulla lo imposto a 0
            If griglia_Riqua.Item(i, colonna).Text = "" Then griglia_Riqua.Item(i, colonna).CellValue = 0

            U_Limite_Legge90 = New clFileXML_ULimite_Legge90(clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica, _Anno_, CType(i, clFileXML_ULimite_Legge90.ENUM_ZONACLIMATICA), _TipoStruttura_, CSng(griglia_Riqua.Item(i, colonna).CellValue))
            istanzaLimitiLegge90.collULimite.Add(U_Limite_Legge90)
        Next

        U_Limite_Legge90 = Nothing


    End Sub

    ''' <summary>
    ''' Each structure type is saved for both periods, and this call order fixes the order of
    ''' entries in collULimite. That order matters on display, where OpacheOrizzontali and COPERTURE
    ''' share column 2 and the later entry wins.
    ''' </summary>
    Private Sub Registra_U_Legge90()
        On Error Resume Next
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI)
        Registra_U_Legge90_Singolo(clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021, clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi)
    End Sub
    ''' <summary>
    ''' File names follow "Limiti90.&lt;name&gt;.xml". Substring(9, LastIndexOf(".") − 9) skips the
    ''' 9 characters of "Limiti90." and drops the extension, so "Limiti90.Casa.v2.xml" gives
    ''' "Casa.v2". Each item is tagged "LEGGE90", and the one matching the project's Limiti is
    ''' selected, which raises SelectedIndexChanged.
    ''' </summary>
    Private Sub CaricaLista()
        'Carica la lista dei limiti
        On Error Resume Next
        cmbListaLimiti.Items.Clear()

        Dim fileNames() As String
        fileNames = Directory.GetFiles(Programma.Folder_LimitiXML(), "Limiti90.*.xml")
        For Each fileName As String In fileNames
            Dim t As String = System.IO.Path.GetFileName(fileName)
            t = t.Substring(9, t.LastIndexOf(".") - 9)
            Dim s As New clElementoComboInfoAggiuntiva()
            s.Text = t
            s.InfoAggiuntiva = "LEGGE90"
            cmbListaLimiti.Items.Add(s)
            s = Nothing
        Next
        cmbListaLimiti.DisplayMember = "Text"

        If cmbListaLimiti.Items.Count > 0 Then
            For Each stru As clElementoComboInfoAggiuntiva In cmbListaLimiti.Items
                If stru.Text = progettoCorrente.Limiti Then
                    cmbListaLimiti.SelectedItem = stru
                    Exit For
                End If
            Next
        End If


        ' Reset because selecting an item runs SceltiLimitiDaVisualizzare, whose write to txtNome
        ' marks the form modified.
        pModificato = False
    End Sub
    ''' <summary>
    ''' Puts the form into entry mode: tabs restored, grids re-prepared and editable, name cleared
    ''' and unlocked, save enabled, delete disabled. pModificato is reset near the end because
    ''' clearing txtNome has just set it.
    ''' </summary>
    Private Sub Nuovo()
        On Error Resume Next
        butOkLimitiPerProgettoCorrente.Visible = False

        ModoNuovo = True

        Prepara_Legge90()


        GrigliaModificabile(True)

        txtNome.ReadOnly = False
        txtNome.Text = ""
        Me.Text = My.Resources.Inserimento_nuovi_valori_limit
        PreparaGriglie()

        OK_Button.Enabled = True
        butElimina.Enabled = False
        pModificato = False
        txtNome.Focus()
    End Sub

    Private Sub VisualizzaLimiti_Legge90()
        On Error Resume Next
        CaricaIstanzaLimiti_Legge90()
        Visualizza_U_Legge90()

    End Sub
    ''' <summary>
    ''' A new instance is built from the combo name with ModoNuovo False, and Apri fills its
    ''' collULimite from the file.
    ''' </summary>
    Private Sub CaricaIstanzaLimiti_Legge90()
        On Error Resume Next
        istanzaLimitiLegge90 = New clLimiti_Legge90(cmbListaLimiti.Text, False)
        istanzaLimitiLegge90.Apri()
    End Sub

    ''' <summary>
    ''' Routes each entry by relation type, period and structure type to one of four grids. The row
    ''' is the entry's ZonaClimatica value, and the column is fixed per structure type: vertical 1,
    ''' horizontal and roofs 2, floors 3, transparent closures 4. Entries matching no listed case
    ''' are skipped, and cells no entry reaches keep what PreparaGriglie left.
    ''' </summary>
    Private Sub Visualizza_U_Legge90()
        On Error Resume Next

        Dim i As System.Collections.Generic.List(Of clFileXML_ULimite_Legge90).Enumerator
        i = istanzaLimitiLegge90.collULimite.GetEnumerator
        Do While i.MoveNext
            With i.Current
                Select Case .TipologiaRelazione
                    Case clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                        Select Case .Anno
                            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015
                                Select Case .TipoStruttura
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali
                                        GridControl_U_2015_Nuovo.Item(.ZonaClimatica, 1).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali
                                        GridControl_U_2015_Nuovo.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE
                                        GridControl_U_2015_Nuovo.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI
                                        GridControl_U_2015_Nuovo.Item(.ZonaClimatica, 3).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi
                                        GridControl_U_2015_Nuovo.Item(.ZonaClimatica, 4).CellValue = .ValoreLimite
                                End Select
                            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021
                                Select Case .TipoStruttura
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali
                                        GridControl_U_2019_Nuovo.Item(.ZonaClimatica, 1).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali
                                        GridControl_U_2019_Nuovo.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE
                                        GridControl_U_2019_Nuovo.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI
                                        GridControl_U_2019_Nuovo.Item(.ZonaClimatica, 3).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi
                                        GridControl_U_2019_Nuovo.Item(.ZonaClimatica, 4).CellValue = .ValoreLimite
                                End Select

                        End Select
                    Case clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
                        Select Case .Anno
                            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015
                                Select Case .TipoStruttura
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali
                                        GridControl_U_2015_Riqua.Item(.ZonaClimatica, 1).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali
                                        GridControl_U_2015_Riqua.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE
                                        GridControl_U_2015_Riqua.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI
                                        GridControl_U_2015_Riqua.Item(.ZonaClimatica, 3).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi
                                        GridControl_U_2015_Riqua.Item(.ZonaClimatica, 4).CellValue = .ValoreLimite
                                End Select
                            Case clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021
                                Select Case .TipoStruttura
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.Opache_Verticali
                                        GridControl_U_2019_Riqua.Item(.ZonaClimatica, 1).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.OpacheOrizzontali
                                        GridControl_U_2019_Riqua.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.COPERTURE
                                        GridControl_U_2019_Riqua.Item(.ZonaClimatica, 2).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.PAVIMENTI
                                        GridControl_U_2019_Riqua.Item(.ZonaClimatica, 3).CellValue = .ValoreLimite
                                    Case clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA.ChiusureTraspComprensiveInfissi
                                        GridControl_U_2019_Riqua.Item(.ZonaClimatica, 4).CellValue = .ValoreLimite
                                End Select
                        End Select
                End Select
            End With
        Loop
        ' Releases the enumerator obtained from collULimite once the loop ends.
        i.Dispose()
    End Sub


    Private Sub GrigliaModificabile(ByVal Modificabile As Boolean)
        On Error Resume Next
        GrigliaModificabile_Legge90(Modificabile)
    End Sub
    ''' <summary>
    ''' Switches the "Standard" base style of all four grids between "TextBox" (editable) and
    ''' "Static" (display only), affecting every cell that uses that base style.
    ''' </summary>
    Private Sub GrigliaModificabile_Legge90(ByVal Modificabile As Boolean)
        On Error Resume Next
        If Modificabile = True Then
            GridControl_U_2015_Nuovo.BaseStylesMap.Item("Standard").StyleInfo.CellType = "TextBox"
            GridControl_U_2015_Riqua.BaseStylesMap.Item("Standard").StyleInfo.CellType = "TextBox"
            GridControl_U_2019_Nuovo.BaseStylesMap.Item("Standard").StyleInfo.CellType = "TextBox"
            GridControl_U_2019_Riqua.BaseStylesMap.Item("Standard").StyleInfo.CellType = "TextBox"

        Else
            GridControl_U_2015_Nuovo.BaseStylesMap.Item("Standard").StyleInfo.CellType = "Static"
            GridControl_U_2015_Riqua.BaseStylesMap.Item("Standard").StyleInfo.CellType = "Static"
            GridControl_U_2019_Nuovo.BaseStylesMap.Item("Standard").StyleInfo.CellType = "Static"
            GridControl_U_2019_Riqua.BaseStylesMap.Item("Standard").StyleInfo.CellType = "Static"

        End If
    End Sub
    Private Sub PreparaGriglie()
        On Error Resume Next
        PreparaGriglie_Legge90()
    End Sub
    ''' <summary>
    ''' Enters view mode for the combo entry. The first block enables editing and the second
    ''' disables it again, so the final state is read-only: save and delete disabled, name locked,
    ''' grids static. lblFisso shows the text LimitiENormative gives for the name. The grids are
    ''' re-prepared before VisualizzaLimiti fills them.
    ''' </summary>
    Public Sub SceltiLimitiDaVisualizzare()
        On Error Resume Next

        ModoNuovo = False
        Prepara_Legge90()

        PreparaGriglie()

        ' Writing txtNome raises TextChanged, which sets pModificato;
        ' cmbListaLimiti_SelectedIndexChanged clears it afterwards.
        txtNome.Text = cmbListaLimiti.Text

        OK_Button.Enabled = True
        butElimina.Enabled = True

        txtNome.ReadOnly = False
        GrigliaModificabile(True)
        lblFisso.Visible = False


        OK_Button.Enabled = False
        butElimina.Enabled = False

        txtNome.ReadOnly = True
        GrigliaModificabile(False)

        lblFisso.Text = LimitiENormative.GETTesto_DaNomeXML(cmbListaLimiti.Text)
        lblFisso.Visible = True

        VisualizzaLimiti()

        butOkLimitiPerProgettoCorrente.Visible = ChiamatoDaHomeDatiGenerali

    End Sub
    Private Sub VisualizzaLimiti()
        On Error Resume Next
        VisualizzaLimiti_Legge90()

    End Sub
    ''' <summary>
    ''' Builds the same file-name pattern that CaricaLista reads and deletes the file when it
    ''' exists. It then reloads the list and reselects the old position in the shortened list.
    ''' </summary>
    Private Sub Elimina()
        'Eliminazione dell'utenza corrente
        On Error Resume Next
        'Elimino il file Limiti90
        Dim cFileName As String = Path.Combine(Programma.Folder_LimitiXML(), "Limiti90." & cmbListaLimiti.Text & ".xml")
        If File.Exists(cFileName) Then File.Delete(cFileName)

        Dim indice As Integer = cmbListaLimiti.SelectedIndex
        CaricaLista()
        cmbListaLimiti.SelectedIndex = indice

    End Sub
    ''' <summary>
    ''' Asks only when pModificato is set. Answering No cancels closing; Yes closes and discards the
    ''' changes.
    ''' </summary>
    Private Sub frmLimitiPersonalizzati_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If pModificato = True Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
            Else
                'chiude senza salvare
            End If
        Else
            'chiude senza salvare
        End If
    End Sub

    ''' <summary>
    ''' Focus returns to the name box every time the form is activated, not only on first display.
    ''' </summary>
    Private Sub frmLimitiPersonalizzati_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtNome.Focus()

    End Sub
    ''' <summary>
    ''' Form-level counterpart of the grid handler: a '.' (46) or ',' (44) is replaced by the first
    ''' character of Programma.Sep_Dec.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        'Permette di usare sia la virgola che i punti come sep. decimale
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(Programma.Sep_Dec())) Then e.KeyChar = CChar(Programma.Sep_Dec())
        End If

    End Sub

    Private Sub butCreaNuovo_Legge90_Click(sender As Object, e As EventArgs) Handles butCreaNuovo_Legge90.Click
        On Error Resume Next
        Nuovo()
    End Sub

    ''' <summary>
    ''' Adds each Legge90 tab page only when it is missing, so repeated calls from Nuovo and
    ''' SceltiLimitiDaVisualizzare do not duplicate pages.
    ''' </summary>
    Private Sub Prepara_Legge90()
        On Error Resume Next
        If Not (TabControl1.Contains(TabPageU_Legge90_Nuovo)) Then
            TabControl1.TabPages.Add(TabPageU_Legge90_Nuovo)
        End If
        If Not (TabControl1.Contains(TabPageU_Legge90_Riqua)) Then
            TabControl1.TabPages.Add(TabPageU_Legge90_Riqua)
        End If
        TabControl1.Refresh()


    End Sub

    ''' <summary>
    ''' Closes with DialogResult.OK; FormClosing still asks for confirmation if pModificato is set.
    ''' </summary>
    Private Sub butOkLimitiPerProgettoCorrente_Click(sender As Object, e As EventArgs) Handles butOkLimitiPerProgettoCorrente.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Each selection switches to a read-only view of the chosen set and enables the project
    ''' button, whose visibility SceltiLimitiDaVisualizzare sets. The reset below undoes the
    ''' modified flag raised by the view switch.
    ''' </summary>
    Private Sub cmbListaLimiti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbListaLimiti.SelectedIndexChanged

        On Error Resume Next
        butOkLimitiPerProgettoCorrente.Enabled = True
        SceltiLimitiDaVisualizzare()
        pModificato = False

    End Sub
End Class

' Edits the header data of a building element held in Struttura: name, code, type, disposition,
' colour, dimensions, ground category and the direction toward which it loses heat. The host
' passes nomeDb to the constructor and assigns Struttura. It then calls New_Load to push the
' element's fields into the controls and later Registra to copy them back. Registra maps
' "Copertura" and "Vetro" to the stored types "Parete" and "Elemento trasparente", and New_Load
' maps them back. Changing cmbTipo rebuilds the disposition list, colour choices and direction
' combo, and the direction combo in turn shows or hides the ground panels, while a background
' worker gathers existing path strings for txtPercorso.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrOpaca_Nome
    ''' <summary>
    ''' Raised only from SelectionChangeCommitted of cmbDisperdeVerso or cmbTipo, so the changes
    ''' New_Load and the type handler make in code do not raise it.
    ''' </summary>
    Event CambiaAdduttanze(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Read by the background worker, so it must hold its value before initForm starts that worker.
    ''' </summary>
    Public nomeDb As String
    ''' <summary>
    ''' Must be assigned before New_Load or Registra, which read and write its members directly.
    ''' </summary>
    Public Struttura As Archivi.Elementi.Opaca
    ''' <summary>
    ''' Set by New_Load only when Struttura.Nome is not empty; otherwise it keeps its previous
    ''' value.
    ''' </summary>
    Public nomeOpacaAlCaricamento As String
    Friend WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Filled on the worker thread, then read on the UI thread in RunWorkerCompleted, where it also
    ''' becomes the autocomplete source.
    ''' </summary>
    Private pPercorsi As New AutoCompleteStringCollection

    ''' <summary>
    ''' When solovetro is True, cmbTipo offers only "Vetro".
    ''' </summary>
    Public Sub New(ByVal solovetro As Boolean, _nomedb As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        nomeDb = _nomedb

        ' The assignment to nomeDb comes first because initForm starts the worker that passes it
        ' to GetPercorsi.
        initForm(solovetro)
    End Sub
    Private Sub initForm(ByVal soloVetro As Boolean)
        ' Under On Error Resume Next a failing statement is skipped and the remaining combos are
        ' still filled.
        On Error Resume Next
        ' The worker runs alongside the rest of initForm, and its results reach the controls only
        ' in RunWorkerCompleted.
        BackgroundWorker1.RunWorkerAsync()
        cmbColore.BeginUpdate()
        cmbColore.Items.Clear()
        ' The position of each item is the value Registra stores as SfasamentoColore and New_Load
        ' restores. There are only three items, so a stored value outside 0 to 2 fails and is
        ' skipped.
        cmbColore.Items.Add("Colore " & My.Resources.chiaro)
        cmbColore.Items.Add("Colore " & My.Resources.Medio)
        cmbColore.Items.Add("Colore " & My.Resources.Scuro)
        cmbColore.EndUpdate()

        cmbDisposizione.BeginUpdate()
        cmbDisposizione.Items.Clear()
        ' The type handler rebuilds this list only when its count differs from 3, so these three
        ' entries stay in place until Copertura is chosen.
        cmbDisposizione.Items.Add(My.Resources._orizzontale)
        cmbDisposizione.Items.Add(My.Resources.Verticale)
        cmbDisposizione.Items.Add(My.Resources.Inclinata)
        cmbDisposizione.EndUpdate()

        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()
        ' In glass-only mode the single item is what SelectedIndex = 0 selects below.
        If soloVetro Then
            cmbTipo.Items.Add("Vetro")
        Else
            cmbTipo.Items.Add("Parete")
            cmbTipo.Items.Add("Pavimento")

            cmbTipo.Items.Add("Copertura")
            cmbTipo.Items.Add("Porta")
            cmbTipo.Items.Add("Cassonetto")
            cmbTipo.Items.Add("Soffitto")
        End If
        cmbTipo.EndUpdate()

        'popolo comobo terreno
        cmbTerreno.BeginUpdate()
        cmbTerreno.Items.Clear()
        ' ValueMember is Categoria, so SelectedValue is the category number that Registra stores
        ' as TipoTerreno. The columns are added without a type, so they hold strings, for example
        ' "2" for sand or gravel, which Registra converts with CInt.
        cmbTerreno.DropDownColumns = "Categoria,Terreno,Lambda"
        cmbTerreno.ValueMember = "Categoria"
        cmbTerreno.DisplayMember = "Terreno"
        Dim table As New DataTable()
        table.Columns.Add("Categoria")
        table.Columns.Add("Terreno")
        table.Columns.Add("Lambda")
        ' Three ground categories with their conductivity Lambda of 1.5, 2.0 and 3.5. Lambda is
        ' shown in the drop-down and not read anywhere else in this class.
        Dim row As DataRow = table.NewRow()
        row("Categoria") = 1
        row("Terreno") = "Argilla o limo"
        row("Lambda") = 1.5
        table.Rows.Add(row)
        row = table.NewRow()
        row("Categoria") = 2
        row("Terreno") = "Sabbia o ghiaia"
        row("Lambda") = 2.0
        table.Rows.Add(row)

        row = table.NewRow()
        row("Categoria") = 3
        row("Terreno") = "Roccia omogenea"
        row("Lambda") = 3.5
        table.Rows.Add(row)


        cmbTerreno.DataSource = table
        cmbTerreno.EndUpdate()

        ' ImponiBtrg depends on this order: index 0 and 1 give 0.45 and index 2 gives 0.80. The
        ' index is also what gets stored as indexACvsTerreno.
        cmbAmbienteConfinante_11300.Items.Clear()
        cmbAmbienteConfinante_11300.Items.Add("Pavimento controterra")
        cmbAmbienteConfinante_11300.Items.Add("Parete controterra")
        cmbAmbienteConfinante_11300.Items.Add("Pavimento su vespaio aerato")

        ' Setting the index raises SelectedIndexChanged, so ComboCategoria_SelectedIndexChanged
        ' fills disposition, colour and direction before the control is shown.
        cmbTipo.SelectedIndex = 0

        ' The glass panel stays hidden until DiventaVetro shows it.
        PanelVetro.Visible = False
    End Sub
    ''' <summary>
    ''' Used by the Case Else of the type handler, with the same codes as there: Parete 0, Porta 1,
    ''' Copertura 2, Pavimento 3, Vetro 4, Cassonetto 5, Soffitto 6. The handler matches every name
    ''' listed here, so a call from it finds no case and leaves the combo unchanged.
    ''' </summary>
    Private Sub riempiComboVerso()
        On Error Resume Next
        Select Case cmbTipo.Text
            Case "Parete"
                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 0, 0, False, False)

            Case "Porta"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 1, 0, False, False)

            Case "Cassonetto"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 5, 0, False, False)

            Case "Vetro"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 4, 0, False, False)

            Case "Pavimento"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 3, 0, False, False)

            Case "Soffitto"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 6, 0, False, False)

            Case "Copertura"

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 2, 0, False, False)
        End Select
    End Sub
    ''' <summary>
    ''' Fills the coefficient from the neighbouring-space index. For example, index 2 writes
    ''' Format(0.8, "#,##0.00"), which gives "0.80" with the culture's decimal separator. With index
    ''' -1 the text is left as it is.
    ''' </summary>
    Public Sub ImponiBtrg()
        On Error Resume Next
        Select Case cmbAmbienteConfinante_11300.SelectedIndex
            Case 0 'controterra
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 1 'controterra
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 2 ' aerato
                txtBtrg_11300.Text = Format(0.8, "#,##0.00")
        End Select
    End Sub
    ''' <summary>
    ''' Order matters here. Setting cmbTipo.Text runs the type handler, which resets disposition,
    ''' colour, neighbouring space and direction to defaults, so the stored values are restored only
    ''' after it.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If Struttura.Nome <> "" Then
            txtNome.Text = Struttura.Nome
            txtCodice.Text = Struttura.Codice
            nomeOpacaAlCaricamento = Struttura.Nome
        End If

        If Struttura.Tipo <> "" Then
            Select Case Struttura.Tipo.ToLower
                ' Reverses the mapping in Registra, where "Vetro" is saved as "Elemento
                ' trasparente".
                Case "Elemento trasparente".ToLower
                    cmbTipo.Text = "Vetro"
                Case Else
                    cmbTipo.Text = Struttura.Tipo
            End Select

        End If

        If Struttura.Tipo.ToLower = "Parete".ToLower And (Struttura.Disposizione.ToLower = "orizzontale" Or Struttura.Disposizione.ToLower = "inclinata") Then
            cmbTipo.Text = "Copertura"
        End If

        If Struttura.Disposizione <> "" Then
            cmbDisposizione.Text = Struttura.Disposizione
        End If

        CheckPreferita.Checked = Struttura.Preferito

        If Struttura.Note <> "" Then
            txtNote.Text = Struttura.Note
        End If


        ' The display shows two decimals and Registra parses the text back. L and H keep two
        ' decimals as well and the angle none, so 12.6 becomes 13.
        txtArea.Text = Struttura.AreaImposta.ToString("0.00")
        ' Restores the colour after the type handler set it to -1 or 0.
        cmbColore.SelectedIndex = Struttura.SfasamentoColore
        txtAngolo.Text = Struttura.Angolo.ToString("0")
        txtB.Text = Struttura.L.ToString("0.00")
        txtH.Text = Struttura.H.ToString("0.00")
        ' ColoreFill holds an ARGB integer, which Registra writes back with ToArgb.
        btnColore.BackColor = Color.FromArgb(Struttura.ColoreFill)

        ' The type handler forced this index to 0 or 1. Its change event calls ImponiBtrg only if
        ' the index changes, so the explicit call below covers the unchanged case.
        cmbAmbienteConfinante_11300.SelectedIndex = Struttura.indexACvsTerreno

        ImponiBtrg() 'qui


        ' The value is matched against the Categoria column set as ValueMember.
        cmbTerreno.SelectedValue = CInt(Struttura.TipoTerreno)

        chkRiuso.Checked = Struttura.Riciclata


        txtPercorso.Text = Struttura.Percorso

        ' An empty direction is replaced with the text for SCELTO_DALLUTENTE and written back into
        ' Struttura as well.
        If Struttura.DisperdeVerso = "" Then Struttura.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.SCELTO_DALLUTENTE)


        cmbDisperdeVerso.Text = Struttura.DisperdeVerso
        ' Setting Text raises SelectedIndexChanged only when the index changes, so the handler is
        ' called directly to keep the ground panels in step with the direction.
        cmbDisperdeVerso_SelectedIndexChanged(cmbDisperdeVerso, New System.EventArgs)


    End Sub

    ''' <summary>
    ''' Returns True after copying every control into Struttura. It returns False when the name is
    ''' empty, since Nothing converts to False, or when the name holds a forbidden character, since
    ''' Exit Function leaves the default False. Under On Error Resume Next a failing assignment is
    ''' skipped and True is still returned.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If txtNome.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_2, MsgBoxStyle.Information, "TERMOLOG")
            txtNome.Focus()
            Return Nothing
        End If
        Dim trovatoVietati As Integer
        ' A positive result is the position of the offending character and is shown in the
        ' message.
        trovatoVietati = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), False)
        If trovatoVietati > 0 Then
            MsgBox(My.Resources.Carattere_non_valido_alla_posi & trovatoVietati & My.Resources._del_nome_della_struttura, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Function
        End If
        ' An empty area becomes "0" so the numeric check further down stores 0.
        If txtArea.Text = "" Then txtArea.Text = "0"
        txtPercorso.Text = txtPercorso.Text.Trim
        txtNome.Text = txtNome.Text.Trim
        ' Apostrophes become backquotes. The cleaned name is written back to the box so the screen
        ' matches what is stored.
        txtNome.Text = txtNome.Text.Replace("'", "`")

        ' The text is converted implicitly to the angle's type, and anything non-numeric gives 0.
        If IsNumeric(txtAngolo.Text) Then Struttura.Angolo = txtAngolo.Text Else Struttura.Angolo = 0.0

        Struttura.Nome = txtNome.Text
        Struttura.Codice = txtCodice.Text
        Struttura.Disposizione = cmbDisposizione.Text
        ' IsNumeric and CSng both follow the current culture, so with a comma separator "3,50"
        ' becomes 3.5.
        If IsNumeric(txtB.Text) Then Struttura.L = CSng(txtB.Text) Else Struttura.L = 0.0
        If IsNumeric(txtH.Text) Then Struttura.H = CSng(txtH.Text) Else Struttura.H = 0.0
        If IsNumeric(txtArea.Text) Then Struttura.AreaImposta = CSng(txtArea.Text) Else Struttura.AreaImposta = 0.0
        ' If(…, "") gives "" only when Text is Nothing.
        Struttura.Note = If(txtNote.Text, "")

        Struttura.Preferito = CheckPreferita.Checked

        Struttura.SfasamentoColore = cmbColore.SelectedIndex

        Struttura.Percorso = txtPercorso.Text

        Struttura.DisperdeVerso = cmbDisperdeVerso.Text

        Struttura.DataModifica = Now

        Struttura.ColoreFill = btnColore.BackColor.ToArgb
        Struttura.indexACvsTerreno = cmbAmbienteConfinante_11300.SelectedIndex
        ' Converts the string value, for example "1" to 1. With no selection the conversion fails
        ' and is skipped under On Error, leaving TipoTerreno unchanged.
        Struttura.TipoTerreno = CInt(cmbTerreno.SelectedValue)

        Struttura.Riciclata = chkRiuso.Checked

        ' A Copertura is saved as Parete, and its Orizzontale or Inclinata disposition is what
        ' lets New_Load recognise it again.
        If cmbTipo.Text = "Copertura" Then
            Struttura.Tipo = "Parete"

        Else
            Select Case cmbTipo.Text

                Case "Vetro"

                    Struttura.Tipo = "Elemento trasparente"
                Case Else
                    Struttura.Tipo = cmbTipo.Text
            End Select

        End If

        ' Orientamento is set only for these three exact texts; any other text leaves the previous
        ' value.
        Select Case cmbDisposizione.Text
            Case "Orizzontale"
                Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
            Case "Verticale"
                Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            Case "Inclinata"
                Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA
        End Select

        Return True
    End Function
    ''' <summary>
    ''' Hides the panels and controls used only by opaque elements and shows the glass panel that
    ''' initForm hid.
    ''' </summary>
    Public Sub DiventaVetro()
        Panel_NonVetro.Visible = False
        PanelPavimento_btrg.Visible = False

        PanelArea.Visible = False
        chkRiuso.Visible = False
        PanelVetro.Visible = True
        PanelTipo.Visible = False
        cmbColore.Visible = False

    End Sub
    Public Sub Reset()
        txtNome.Text = ""
        txtCodice.Text = ""
        txtNote.Text = ""
    End Sub
    ''' <summary>
    ''' The direction combo can be enabled again through the lock button's CheckedChanged.
    ''' </summary>
    Public Sub Disabilita()
        cmbDisperdeVerso.Enabled = False
        cmbTipo.Enabled = False
        cmbDisposizione.Enabled = False
    End Sub
    Public Sub Blocca(ByVal valore As Boolean)
        ButLucchetto.Visible = valore
    End Sub
    ''' <summary>
    ''' Unchecking the visible lock raises CheckedChanged, which disables the direction combo again.
    ''' </summary>
    Public Sub ControllaLucchetto()

        If ButLucchetto.Visible Then
            ButLucchetto.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' In glass-only mode the list has one item, so the result is 0 once a type is selected.
    ''' </summary>
    Public Function getPosizioneTipo() As Integer
        Return cmbTipo.SelectedIndex
    End Function
    Public Sub Veloce()
        cmbColore.Visible = False
        PanelTipo.Visible = False
        Panelnote.Visible = False
    End Sub
    Public Sub AggiornaNome()
        txtNome.Text = Struttura.Nome
    End Sub
    Public Function haFocus() As Boolean
        If txtNome.Focused Then Return True
        If txtNote.Focused Then Return True
        Return False
    End Function
    Public Sub PannelloVerifiche(ByVal valore As Boolean)
        PanelCC.Visible = valore
    End Sub

    Private Sub ComboDisposizione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDisposizione.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Owner-drawn items get the prefix "Disperde verso → " at x = 3, centred vertically. For
    ''' example, Top 40 and Height 20 draw at y = 50 with centre alignment. For index -1 only the
    ''' background is drawn.
    ''' </summary>
    Private Sub cmbDisperdeVerso_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbDisperdeVerso.DrawItem
        On Error Resume Next

        e.DrawBackground()

        If e.Index = -1 Then Exit Sub

        Using _sf As New StringFormat
        _sf.Alignment = StringAlignment.Near
        _sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString("Disperde verso → " & cmbDisperdeVerso.Items(e.Index).ToString, cmbDisperdeVerso.Font, Brushes.Black, 3, CType(e.Bounds.Top + (e.Bounds.Height / 2), Single), _sf)
        End Using

    End Sub

    Private Sub ButLucchetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto.Click
        ' sender is used late-bound, and toggling Checked raises CheckedChanged below.
        sender.checked = Not (sender.checked)

    End Sub
    Private Sub ButLucchetto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLucchetto.CheckedChanged
        ' Unlocking warns the user and enables the direction combo; locking disables it again.
        If sender.Checked Then
            sender.Image = My.Resources.unlock_16
            MsgBox("Attenzione! La modifica del verso di dispersione provoca la modifica delle adduttanze e della trasmittanza termica dell’elemento, delle eventuali verifiche di legge e delle condizioni al contorno. Si consiglia di ricontrollare la correttezza dell’intero involucro.", MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbDisperdeVerso.Enabled = True
        Else
            sender.Image = My.Resources.lock_16
            cmbDisperdeVerso.Enabled = False
        End If
    End Sub

    Private Sub CheckPreferita_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPreferita.CheckedChanged
        ' IIf evaluates both colours and returns an Object, which is assigned as the highlight.
        CheckPreferita.BackColor = IIf(CheckPreferita.Checked, CostantiColori.VERDE_CHIARO, Color.Transparent)
    End Sub

    Private Sub cmbAmbienteConfinante_11300_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbienteConfinante_11300.SelectedIndexChanged
        ImponiBtrg()
    End Sub

    Private Sub btnColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColore.Click
        On Error Resume Next
        ' The dialog starts from the current colour, and Cancel keeps it.
        Using dColore As New ColorDialog
            dColore.Color = btnColore.BackColor
            If dColore.ShowDialog = DialogResult.OK Then
                btnColore.BackColor = dColore.Color
            End If
        End Using
    End Sub

    Private Sub txtAngolo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAngolo.TextChanged

    End Sub

    ''' <summary>
    ''' Runs on changes made in code as well as by the user, including the one in initForm and those
    ''' in New_Load.
    ''' </summary>
    Public Sub ComboCategoria_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next


        ' Restores the three-item list after a Copertura left only two items.
        If cmbDisposizione.Items.Count <> 3 Then
            cmbDisposizione.BeginUpdate()

            cmbDisposizione.Items.Clear()
            cmbDisposizione.Items.Add("Orizzontale")
            cmbDisposizione.Items.Add("Verticale")
            cmbDisposizione.Items.Add("Inclinata")
            cmbDisposizione.EndUpdate()

        End If


        PanelArea.Visible = False

        Dim isCopertura As Boolean = cmbTipo.Text = "Copertura"
        cmbDisposizione.Visible = isCopertura

        Dim coloreAbilitato As Boolean = cmbTipo.Text = "Parete" OrElse isCopertura

        cmbColore.Enabled = True
        ' Colour is enabled only for Parete and Copertura. The selection is cleared to -1 and then
        ' set to 0 only for those two types.
        cmbColore.Enabled = coloreAbilitato

        cmbColore.SelectedIndex = -1

        Select Case cmbTipo.Text
            Case "Parete"

                cmbDisposizione.SelectedIndex = 1
                cmbColore.SelectedIndex = 0

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 0, 0, False, False)

                ' A wall is fixed to "Parete controterra", and ImponiBtrg at the end of this
                ' handler then writes 0.45.
                cmbAmbienteConfinante_11300.SelectedIndex = 1
                cmbAmbienteConfinante_11300.Enabled = False ' ho deciso  di disabilitarlo in quanto per come tratto la parete l'ambiente minafctesso non ha senso

            Case "Porta"

                cmbDisposizione.SelectedIndex = 1


                ' Porta is the only type that shows the area panel.
                PanelArea.Visible = True 'qui nel caso particolare della porta

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 1, 0, False, False)

            Case "Cassonetto"

                cmbDisposizione.SelectedIndex = 1


                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 5, 0, False, False)

            Case "Vetro"

                cmbDisposizione.SelectedIndex = 1

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 4, 0, False, False)

            Case "Pavimento", "Soffitto"

                cmbDisposizione.SelectedIndex = 0

                If cmbTipo.Text = "Soffitto" Then 'esagero, ma mi piace fare le cose meglio di così non si muore e il verso di pavimento coincide con quello di soffitto

                    Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 6, 0, False, False)
                Else
                    Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 3, 0, False, False)
                End If

                ' Forcing index 0 and re-enabling the combo undoes the lock a previous Parete
                ' selection applied. Other types keep their current index and enabled state.
                cmbAmbienteConfinante_11300.SelectedIndex = 0 'questo inpedirà che , per es il pavimento su terra veng impostato aerato
                cmbAmbienteConfinante_11300.Enabled = True

            Case "Copertura"
                ' A roof offers only two dispositions, and index 0 selects Orizzontale.
                If cmbDisposizione.Items.Count <> 2 Then
                    cmbDisposizione.BeginUpdate()

                    cmbDisposizione.Items.Clear()
                    cmbDisposizione.Items.Add("Orizzontale")
                    cmbDisposizione.Items.Add("Inclinata")
                    cmbDisposizione.EndUpdate()

                End If

                cmbDisposizione.SelectedIndex = 0
                cmbColore.SelectedIndex = 0

                Call ClGlobal.RiempiComboConVerso(cmbDisperdeVerso, 1, 2, 0, False, False)

            Case Else

                Call riempiComboVerso()
        End Select

        ImponiBtrg()


        ' chkRiuso sits 5 px to the right of whichever combo is visible. The disposition combo is
        ' visible only for Copertura.
        If cmbDisposizione.Visible Then
            chkRiuso.Left = cmbDisposizione.Left + cmbDisposizione.Width + 5
        Else
            chkRiuso.Left = cmbTipo.Left + cmbTipo.Width + 5
        End If

    End Sub
    '#111
    Private Sub cmbDisperdeVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        On Error Resume Next
        ' The Btrg panel appears whenever the direction maps to TERRENO. PanelTerreno additionally
        ' requires ClGlobal.prog to be set and IsLombardia to be True.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.TERRENO Then
            PanelPavimento_btrg.Show()
            PanelPavimento_btrg.Enabled = True
        Else
            PanelPavimento_btrg.Hide()
            PanelPavimento_btrg.Enabled = False
        End If

        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.TERRENO AndAlso ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.IsLombardia Then
            PanelTerreno.Show()
            PanelTerreno.Enabled = True
        Else
            PanelTerreno.Hide()
            PanelTerreno.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for choices the user makes, not for changes made in
    ''' code.
    ''' </summary>
    Private Sub cmbDisperdeVerso_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectionChangeCommitted, cmbTipo.SelectionChangeCommitted
        RaiseEvent CambiaAdduttanze(Me, New System.EventArgs)
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' Runs on the worker thread, so it touches only pPercorsi and no controls. A failure is
        ' skipped and leaves the list empty.
        Dim ListOpacheCompletAutocomplete As List(Of String) = Archivi.Elementi.clCollezioneOpache.GetPercorsi(nomeDb, False)

        If ListOpacheCompletAutocomplete IsNot Nothing Then
            If ListOpacheCompletAutocomplete.Count > 0 Then

                pPercorsi.AddRange(ListOpacheCompletAutocomplete.ToArray)

            End If

        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next

        ' Runs back on the UI thread, where the combo items and autocomplete settings can be
        ' applied safely.
        For Each percorso As String In pPercorsi
            txtPercorso.Items.Add(percorso)
        Next

        txtPercorso.DropDownHeight = 200

        txtPercorso.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtPercorso.AutoCompleteMode = AutoCompleteMode.Suggest
        txtPercorso.AutoCompleteCustomSource = pPercorsi

    End Sub
End Class

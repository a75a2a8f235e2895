' Windows Forms dialog that shows, creates, saves, duplicates and deletes one radiator record held
' in istanzaRad (a clRadiatore), with p_Id = 0 meaning a new record. The constructor fills the
' lists and calls Mostra, which clears the fields through Pulisci and loads the record with
' readFromDB. Saving runs btnRegistra_Click → Registra → controlliCampi, then converts the text
' boxes with CSng and calls writeOnDB; the returned idDB becomes p_Id, so later deletes,
' favourites and duplicates act on that row. The image is kept as a file name in PictureBox2.Text.
' Nearly every routine uses On Error Resume Next, so a statement that raises is skipped and
' execution goes on.
Imports System.IO

Public Class frmArchivioRadiatori
    Private istanzaRad As clRadiatore
    ''' <summary>
    ''' Holds the culture's decimal separator: CStr(1.1) gives "1.1" or "1,1", and Mid takes its
    ''' second character. It is declared without a type, so it is an Object holding a one-character
    ''' string.
    ''' </summary>
    Private p_SepDec = Mid(CStr(1.1), 2, 1)
    ''' <summary>
    ''' Set to True only by key presses while an existing record is shown (p_Id &gt; 0). Closing and
    ''' clearing ask for confirmation only when it is set, and a successful save resets it.
    ''' </summary>
    Private p_Modificato As Boolean = False
    ''' <summary>
    ''' 0 means insert mode and any positive value is the row id in the database. Registra and
    ''' Duplica overwrite it with the id that writeOnDB produced.
    ''' </summary>
    Private p_Id As Long

    ''' <summary>
    ''' InitializeComponent must run before any control is touched. The title is chosen from the id,
    ''' and the combos are filled before Mostra so the loaded text can match their items.
    ''' </summary>
    Public Sub New(ByVal _id As Long)
        MyBase.New()
        InitializeComponent()
        p_Id = _id
        ' se siamo in modalità inserimento stampo inserisci prodotto
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_RADIATORI_Inserimento
        Else
            ' se siamo in modalitò di modifca diamo alla form il titolo --inserisci x-- 
            Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        End If
        Me.txtMarca.AutoCompleteCustomSource = helper.AutoCompleta() 'READ ONLY! MODIFICARE LE COSTANTI DI AUTOCOMPLETAMENTO!!
        Me.txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        Me.txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.btnImmagine_Elimina.Image = My.Resources.elimina_16
        Me.btnImmagine_Modifica.Image = My.Resources.modifica_16
        Me.btnImmagine_Seleziona.Image = My.Resources.apri_16
        ' Sets the default material for a new record. Mostra overwrites it for an existing one,
        ' and Pulisci never resets it.
        Me.cmbMateriale.SelectedIndex = 0
        Me.ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
        Call RiempiCombo()
        Call Mostra()
    End Sub

    Private Sub frmArchivio_Template_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the reference to the record object when the window closes by any route.
        istanzaRad = Nothing
    End Sub

    Private Sub frmArchivioRadiatori_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is moved in Shown because calling Focus before the form is visible has no effect.
        Me.txtMarca.Focus()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPreview is on, so this runs before the focused control sees the key. Except in the
        ' brand, certificate and thread fields, both "." (46)
        ' and "," (44) become the culture separator, so on an Italian system typing 2.5 yields
        ' "2,5", which IsNumeric and CSng accept.
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) AndAlso Not (Me.ActiveControl Is Me.txtMarca OrElse Me.ActiveControl Is Me.txtNCertificato OrElse Me.ActiveControl Is Me.txtFilettatura) Then
            If e.KeyChar.ToString.Equals(p_SepDec) = False Then
                e.KeyChar = CChar(p_SepDec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets typing replace the preformatted zeros such as "0,00"
    ''' without deleting them first.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.GotFocus, txtB.GotFocus, txtC.GotFocus, txtCapacitaAcqua.GotFocus, txtD.GotFocus, txtDiffPress.GotFocus, txtEsponenteN.GotFocus, txtPeso.GotFocus, txtQn.GotFocus, txtGn.GotFocus, txtNCertificato.GotFocus, txtFilettatura.GotFocus
        'in corrisponsenza del gotfocus selezio tutto il testo
        Dim txtBox = CType(sender, TextBox)
        txtBox.SelectAll()
    End Sub


    ''' <summary>
    ''' Cancel path: it asks only when an existing record was edited, and it sets
    ''' DialogResult.Cancel so the caller knows nothing was saved.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        If p_Modificato = True Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE0) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next

        ' Registra returns False both when validation fails and when nothing was written. In
        ' either case the form stays open with the user's input.
        If Registra() = False Then Exit Sub
        p_Modificato = False
        ' DialogResult.OK tells the caller that a record was written.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnPulisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPulisci.Click
        On Error Resume Next
        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE0) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Switches to insert mode: p_Id = 0 disables Elimina, and readFromDB(0) prepares an empty
        ' record exactly as Mostra does for a new entry.
        p_Id = 0
        istanzaRad = New clRadiatore
        btnElimina.Enabled = p_Id > 0
        istanzaRad.readFromDB(p_Id, Nothing)
        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Inserimento
        Call Pulisci()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        ' Deletes the row from the "Caloriferi" table only after a Yes answer. A return of 0 from
        ' Elimina keeps the window open, and the form closes without setting DialogResult.
        If MsgBox(My.Resources.Vuoi_eliminare_l_elemento_corr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE0) = MsgBoxResult.No Then Exit Sub
        If clHelperDBSqlCE.Elimina(Nothing, "Caloriferi", p_Id) = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtCapacitaAcqua.KeyPress, txtD.KeyPress, txtDiffPress.KeyPress, txtEsponenteN.KeyPress, txtPeso.KeyPress, txtQn.KeyPress, txtGn.KeyPress, txtNCertificato.KeyPress, txtFilettatura.KeyPress
        On Error Resume Next
        ' Only edits to an existing record count as modifications, so in insert mode Chiudi and
        ' Pulisci never ask for confirmation.
        If p_Id > 0 Then p_Modificato = True
        Dim o = CType(sender, TextBox)
        If o.Name = "txtSito" Then
            If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then e.KeyChar = "."c
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call Duplica()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Draws a one-pixel silver frame. Subtracting 1 keeps the right and bottom edges inside
        ' the drawable area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, e.Graphics.VisibleClipBounds.Width - 1, e.Graphics.VisibleClipBounds.Height - 1)
    End Sub

    Private Sub Picturebox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick
        Call Immagine_Modifica()
    End Sub

    Private Sub Picturebox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
        On Error Resume Next
        ' Draws the frame from ClientSize so it follows the box's size rather than the current
        ' clip region.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.PictureBox2.ClientSize.Width - 1, Me.PictureBox2.ClientSize.Height - 1)
    End Sub

    Private Sub Picturebox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' A double click also raises Click first, so the file chooser opens before
        ' Immagine_Modifica runs.
        Call Immagine_Chiedi()
    End Sub

    Private Sub btnImmagine_Seleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImmagine_Seleziona.Click
        Call Immagine_Chiedi()
    End Sub

    Private Sub btnImmagine_Modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImmagine_Modifica.Click
        Call Immagine_Modifica()
    End Sub

    Private Sub btnImmagine_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImmagine_Elimina.Click
        Call Immagine_Elimina()
    End Sub

    Private Sub RiempiCombo()
        On Error Resume Next
        Dim l_marche, l_modelli, l_tipi As List(Of String)
        ' MarcaModelloTipo fills the three lists through its arguments. txtMarca has an Items
        ' collection, so it is a combo box despite its prefix. If a list comes back as Nothing,
        ' ToArray raises and the skipped AddRange leaves that control cleared.
        clRadiatore.MarcaModelloTipo(Nothing, l_marche, l_modelli, l_tipi)
        Me.txtMarca.Items.Clear()
        Me.txtMarca.Items.AddRange(l_marche.ToArray)
        Me.cmbMod.Items.Clear()
        Me.cmbMod.Items.AddRange(l_modelli.ToArray)
        Me.cmbTipo.Items.Clear()
        Me.cmbTipo.Items.AddRange(l_tipi.ToArray)
    End Sub

    Private Sub Pulisci()
        ' Puts every field back to an empty record: lists refilled, text cleared, numeric boxes
        ' set to a formatted zero (Format(0, "#,##0.00") gives "0,00" on an Italian system).
        ' cmbMateriale keeps its current value.
        On Error Resume Next
        Call Me.RiempiCombo()
        Me.txtMarca.Text = ""
        Me.cmbMod.Text = ""
        Me.cmbTipo.Text = ""
        Me.txtA.Text = Format(0, "#,##0")
        Me.txtB.Text = Format(0, "#,##0")
        Me.txtC.Text = Format(0, "#,##0")
        Me.txtD.Text = Format(0, "#,##0")
        Me.txtCapacitaAcqua.Text = Format(0, "#,##0.00")
        Me.txtQn.Text = Format(0, "#,##0.0")
        Me.txtNCertificato.Text = ""
        Me.txtEsponenteN.Text = Format(0, "#,##0.00")
        Me.txtFilettatura.Text = ""
        ' Cost is left empty rather than zero, and controlliCampi accepts an empty value.
        Me.txtCosto.Text = ""
        ' Clearing Text also forgets the image file name, which Registra saves from
        ' PictureBox2.Text.
        Me.PictureBox2.Image = Nothing
        Me.PictureBox2.Text = ""
        Me.txtPeso.Text = Format(0, "#,##0.00")
        Me.txtGn.Text = Format(0, "#,##0.00")
        Me.chkPezzoUnico.Checked = False
        Me.txtDiffPress.Text = Format(0, "#,##0.00")
        Me.chkPreferito.Checked = False
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        Call Pulisci()

        ' A fresh object is created on every call, so Registra always writes through the instance
        ' loaded here.
        istanzaRad = New clRadiatore

        'se l'id è > 0 allora siamo in modalità modifica : debbo abilitare il btnElimina
        btnElimina.Enabled = p_Id > 0

        istanzaRad.readFromDB(p_Id, Nothing)
        ' In insert mode the form stays as Pulisci left it.
        If p_Id = 0 Then Exit Sub

        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        Me.txtMarca.Text = istanzaRad.Marca
        Me.cmbMod.Text = istanzaRad.Modello
        Me.cmbTipo.Text = istanzaRad.Tipo
        ' The "#,##0" formats use the culture's group and decimal symbols. For example, a = 1200
        ' shows as "1.200" in Italian, and CSng in Registra reads it back as 1200.
        Me.txtA.Text = Format(istanzaRad.a, "#,##0")
        Me.txtB.Text = Format(istanzaRad.b, "#,##0")
        Me.txtC.Text = Format(istanzaRad.c, "#,##0")
        Me.txtD.Text = Format(istanzaRad.d, "#,##0")
        Me.txtCapacitaAcqua.Text = Format(istanzaRad.Acqua, "#,##0.00")
        Me.txtQn.Text = Format(istanzaRad.Qn, "#,##0.0")
        Me.txtNCertificato.Text = istanzaRad.Certificato
        Me.txtEsponenteN.Text = Format(istanzaRad.n, "#,##0.00")
        Me.txtFilettatura.Text = istanzaRad.Filettatura
        Me.cmbMateriale.Text = istanzaRad.Materiale
        ' Cost uses the number's own ToString, which also follows the current culture. For
        ' example, 1234.5 becomes "1.234,50" on an Italian system.
        Me.txtCosto.Text = istanzaRad.Costo.ToString("#,##0.00")
        Me.txtPeso.Text = Format(istanzaRad.Peso, "#,##0.00")
        Me.txtGn.Text = Format(istanzaRad.gn, "#,##0.00")
        Me.txtDiffPress.Text = Format(istanzaRad.hn, "#,##0.00")
        Me.chkPreferito.Checked = istanzaRad.Preferito
        Me.chkPezzoUnico.Checked = istanzaRad.PezzoUnico
        ' PictureBox.Text is not displayed, so it serves as storage for the image name or path
        ' that Registra saves.
        Me.PictureBox2.Text = istanzaRad.Immagine
        Call Immagine_Anteprima(istanzaRad.Immagine)
    End Sub

    ''' <summary>
    ''' Validates first, then copies every control into istanzaRad. A numeric box left empty makes
    ''' CSng raise, and On Error Resume Next skips that assignment, so the property keeps the value
    ''' read by readFromDB.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Registra = False
        If controlliCampi() = False Then Exit Function
        istanzaRad.Marca = Me.txtMarca.Text
        istanzaRad.Modello = Me.cmbMod.Text
        istanzaRad.Tipo = Me.cmbTipo.Text
        ' The body type is always stored as "Radiatore" by this form.
        istanzaRad.TipoCorpo = "Radiatore"
        istanzaRad.a = CSng(Me.txtA.Text)
        istanzaRad.b = CSng(Me.txtB.Text)
        istanzaRad.c = CSng(Me.txtC.Text)
        istanzaRad.d = CSng(Me.txtD.Text)
        istanzaRad.Costo = CSng(Me.txtCosto.Text)
        istanzaRad.Acqua = CSng(Me.txtCapacitaAcqua.Text)
        istanzaRad.Qn = CSng(Me.txtQn.Text)
        istanzaRad.Certificato = Me.txtNCertificato.Text
        istanzaRad.n = CSng(Me.txtEsponenteN.Text)
        istanzaRad.Filettatura = Me.txtFilettatura.Text
        istanzaRad.Materiale = Me.cmbMateriale.Text
        istanzaRad.Peso = CSng(Me.txtPeso.Text)
        istanzaRad.gn = CSng(Me.txtGn.Text)
        istanzaRad.hn = CSng(Me.txtDiffPress.Text)
        istanzaRad.Preferito = Me.chkPreferito.Checked
        istanzaRad.Immagine = Me.PictureBox2.Text
        istanzaRad.PezzoUnico = Me.chkPezzoUnico.Checked
        ' writeOnDB gives 0 when nothing was written; the window then stays open.
        If istanzaRad.writeOnDB(Nothing, False) = 0 Then Exit Function
        ' Keeping the new id turns an insert into an edit. A second save, or a following Duplica
        ' or Elimina, then works on the same row.
        p_Id = istanzaRad.idDB
        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        Return True
    End Function

    ''' <summary>
    ''' Writes a copy of the shown record under a new model name and makes the form point at the
    ''' copy. It does nothing for an unsaved record.
    ''' </summary>
    Public Sub Duplica()
        'Tenta di duplicare questo elemento nel DB read/write tramite quadratino verde
        If p_Id = 0 Then
            Exit Sub
        End If
        ' The prompt shows "brand - model" and proposes "Copia di <model>". Cancelling InputBox
        ' returns an empty string, which the next line treats as abort.
        Dim newModello = InputBox(Me.txtMarca.Text & " - " & Me.cmbMod.Text, "Duplica", "Copia di " & Me.cmbMod.Text)
        If newModello = "" Then Exit Sub
        ' Error skipping starts only here, so a failure in InputBox is not suppressed.
        On Error Resume Next
        ' The current fields are checked as for a normal save, because their values are copied
        ' into the duplicate.
        If controlliCampi() = False Then Exit Sub
        Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(newModello), False)
        If c > 0 Then
            MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._del_modello, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        ' A new object is used so the loaded record is left unchanged. The copy is built from the
        ' controls, not from the database.
        istanzaRad = New clRadiatore
        istanzaRad.pathDB = "" ' mettiamo ad "" la path per identificare che il record è da inserire!
        istanzaRad.Marca = Me.txtMarca.Text
        istanzaRad.Modello = newModello
        ' The new name is used for both model and type, and the combos are updated to match at the
        ' end.
        istanzaRad.Tipo = newModello
        istanzaRad.TipoCorpo = "Radiatore"
        istanzaRad.a = CSng(Me.txtA.Text)
        istanzaRad.b = CSng(Me.txtB.Text)
        istanzaRad.c = CSng(Me.txtC.Text)
        istanzaRad.d = CSng(Me.txtD.Text)
        istanzaRad.Costo = CSng(Me.txtCosto.Text)
        istanzaRad.Acqua = CSng(Me.txtCapacitaAcqua.Text)
        istanzaRad.Qn = CSng(Me.txtQn.Text)
        istanzaRad.Certificato = Me.txtNCertificato.Text
        istanzaRad.n = CSng(Me.txtEsponenteN.Text)
        istanzaRad.Filettatura = Me.txtFilettatura.Text
        istanzaRad.Materiale = Me.cmbMateriale.Text
        istanzaRad.Peso = CSng(Me.txtPeso.Text)
        istanzaRad.gn = CSng(Me.txtGn.Text)
        istanzaRad.hn = CSng(Me.txtDiffPress.Text)
        istanzaRad.Preferito = Me.chkPreferito.Checked
        istanzaRad.Immagine = Me.PictureBox2.Text
        istanzaRad.PezzoUnico = Me.chkPezzoUnico.Checked
        ' The id returned by writeOnDB is stored in the object and in p_Id. If it returns 0, the
        ' form goes back to treating itself as unsaved.
        istanzaRad.idDB = istanzaRad.writeOnDB(Nothing, False)
        p_Id = istanzaRad.idDB
        Me.cmbMod.Text = newModello
        Me.cmbTipo.Text = newModello
    End Sub

    ''' <summary>
    ''' Delegates the favourite flag of the current row in "Caloriferi" to clHelperDBSqlCE. It does
    ''' nothing while the record is unsaved.
    ''' </summary>
    Public Sub Preferito()
        On Error Resume Next
        If p_Id = 0 Then
            Exit Sub
        End If
        Call clHelperDBSqlCE.Preferito(Nothing, "Caloriferi", p_Id, Nothing)
    End Sub

    ''' <summary>
    ''' Checks fields in display order and stops at the first problem: it shows a message, focuses
    ''' that control and returns False. Brand and model are required, numeric boxes may be empty but
    ''' otherwise must pass IsNumeric, and type, thread and certificate become "-" when empty.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        controlliCampi = False
        'controlliamo che i campi obbligatori siano stati compilati

        If Me.txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_produttor, MsgBoxStyle.Information, My.Resources.Attenzione)
            'mettiamo il focus sulla textbox del campo save
            Me.txtMarca.Focus()
            Exit Function
        Else
            ' controllaCaratteriVietati returns the 1-based position of the first forbidden
            ' character, or 0 when there is none. For example, a 3 produces a message naming
            ' position 3 of the brand.
            Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.txtMarca.Text), False)
            If c > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._del_produttore, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.txtMarca.Focus()
                Exit Function
            End If
        End If
        If Me.cmbMod.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_modello, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.cmbMod.Focus()
            Exit Function
        Else
            Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.cmbMod.Text), False)
            If c > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._del_modello, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.cmbMod.Focus()
                Exit Function
            End If
        End If

        If Me.cmbTipo.Text = "" Then
            ' The "-" is written back into the control, so it stays visible even if a later check
            ' fails and the save is abandoned.
            Me.cmbTipo.Text = "-" ' Set -Senza Tipo-
        Else
            Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.cmbTipo.Text), False)
            If c > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._del_nome, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.cmbTipo.Focus()
                Exit Function
            End If
        End If

        ' IsNumeric follows the current culture, so "2,5" passes on an Italian system. The form
        ' KeyPress handler turns a typed "." into that separator.
        If Me.txtA.Text <> "" Then
            If Not IsNumeric(Me.txtA.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtA.Focus()
                Exit Function
            End If
        End If
        If Me.txtB.Text <> "" Then
            If Not IsNumeric(Me.txtB.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe0, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtB.Focus()
                Exit Function
            End If
        End If
        If Me.txtC.Text <> "" Then
            If Not IsNumeric(Me.txtC.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe1, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtC.Focus()
                Exit Function
            End If
        End If
        If Me.txtD.Text <> "" Then
            If Not IsNumeric(Me.txtD.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe2, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtD.Focus()
                Exit Function
            End If
        End If
        If Me.txtCapacitaAcqua.Text <> "" Then
            If Not IsNumeric(Me.txtCapacitaAcqua.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe3, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtCapacitaAcqua.Focus()
                Exit Function
            End If
        End If

        If Me.txtQn.Text <> "" Then
            If Not IsNumeric(Me.txtQn.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe4, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtQn.Focus()
                Exit Function
            End If
        End If
        If Me.txtEsponenteN.Text <> "" Then
            If Not IsNumeric(Me.txtEsponenteN.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe5, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtEsponenteN.Focus()
                Exit Function
            End If
        End If
        If Me.txtGn.Text <> "" Then
            If Not IsNumeric(Me.txtGn.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe6, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtGn.Focus()
                Exit Function
            End If
        End If
        If Me.txtDiffPress.Text <> "" Then
            If Not IsNumeric(Me.txtDiffPress.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe7, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtDiffPress.Focus()
                Exit Function
            End If
        End If
        If Me.txtPeso.Text <> "" Then
            If Not IsNumeric(Me.txtPeso.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe8, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.txtPeso.Focus()
                Exit Function
            End If
        End If
        ' Same rule as the other numeric boxes, but the message text is written inline instead of
        ' coming from resources.
        If Me.txtCosto.Text <> "" AndAlso Not IsNumeric(Me.txtCosto.Text) Then
            MsgBox("Inserire un valore numerico per il costo", MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.txtCosto.Focus()
            Exit Function
        End If

        ' Thread and certificate are checked last, and only after every numeric field is valid.
        If Me.txtFilettatura.Text = "" Then
            Me.txtFilettatura.Text = "-"
        Else
            Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.txtFilettatura.Text), False)
            If c > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._della_filettatura, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.txtFilettatura.Focus()
                Exit Function
            End If
        End If
        
        If Me.txtNCertificato.Text = "" Then
            Me.txtNCertificato.Text = "-"
        Else
            Dim c As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.txtNCertificato.Text), False)
            If c > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & c & My.Resources._del_certificato, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.txtNCertificato.Focus()
                Exit Function
            End If

        End If
        ' Reached only when every check passed, possibly after the defaults above were filled in.
        controlliCampi = True
    End Function

    ''' <summary>
    ''' Unlike btnElimina_Click, it asks for no confirmation, leaves the form open and keeps p_Id
    ''' unchanged.
    ''' </summary>
    Public Sub Elimina()
        On Error Resume Next
        'Tenta di Eliminare questo elemento nel DB read/write tramite quadratino verde
        If p_Id = 0 Then Exit Sub
        Call clHelperDBSqlCE.Elimina(Nothing, "Caloriferi", p_Id)
    End Sub

    Private Sub Immagine_Chiedi()
        On Error Resume Next
        ' An empty result means no file was chosen, and the current image is kept.
        Dim immagine = Strumenti.Programma.ChiediFileImmagine("", False)
        If immagine <> "" Then
            'aggiorna qua
            Me.PictureBox2.Text = immagine
            Immagine_Anteprima(immagine)
        End If
    End Sub

    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next

        ' A name without a backslash is relative to the image folder. For example, "r1.png"
        ' becomes Path.Combine(<folder>, "r1.png"), while a full path is used as given.
        If nome.Contains("\") = False Then
            nome = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), nome)
        End If
        If System.IO.File.Exists(nome) Then
            Me.PictureBox2.SizeMode = PictureBoxSizeMode.Zoom
            Me.PictureBox2.Image = Strumenti.Immagini.CaricaImmagine(nome)
            Me.ToolTip1.SetToolTip(Me.PictureBox2, Me.PictureBox2.Text)
        Else
            Me.ToolTip1.SetToolTip(Me.PictureBox2, My.Resources.Clicca_per_associare_un_immagi)
        End If

    End Sub

    ''' <summary>
    ''' Removes the association on the form only. The file on disk is untouched, and the record
    ''' changes only when saved.
    ''' </summary>
    Private Sub Immagine_Elimina()
        On Error Resume Next
        Me.PictureBox2.Image = Nothing
        Me.PictureBox2.Text = ""
    End Sub

    Private Sub Immagine_Modifica()
        On Error Resume Next
        If Me.PictureBox2.Text = "" Then
            MsgBox(My.Resources.Nessuna_immagine_da_modificare, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim percorso As String = Me.PictureBox2.Text
        ' The relative name is resolved the same way as in Immagine_Anteprima, so both open the
        ' same file.
        If percorso.Contains("\") = False Then
            percorso = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), percorso)
        End If
        ' Opens the file with the program the shell associates with it and blocks the form until
        ' that program exits, then reloads the preview to show any edits.
        Dim p1 = Process.Start(percorso)
        p1.WaitForExit()
        If p1 IsNot Nothing Then p1.Dispose()
        Immagine_Anteprima(Me.PictureBox2.Text)
    End Sub
End Class

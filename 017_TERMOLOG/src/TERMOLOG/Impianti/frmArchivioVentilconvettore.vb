' Form for creating or editing one clVentilconvettore record, identified by the id passed to the
' constructor, where 0 means a new record. The constructor fills the brand, model and type lists
' and then calls Mostra, which loads the record into istanzaVentilo and copies its values into the
' controls. On save, Registra runs controlliCampi, copies the control texts back into that same
' instance and writes it, and the form closes with OK only if the write succeeds. Duplica writes
' the current values as a new instance under a model name the user types in. The image file name
' is kept in PictureBox2.Text rather than in a field, and Registra and Duplica both store it from
' there.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class frmArchivioVentilconvettore

    ''' <summary>
    ''' Created in Mostra and written by Registra, so a save updates the object that was read;
    ''' Duplica replaces it with the new copy.
    ''' </summary>
    Private istanzaVentilo As clVentilconvettore
    ''' <summary>
    ''' Converting 1.1 to text uses the current culture, so the second character is the decimal
    ''' separator: "1,1" gives "," and "1.1" gives ".".
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)
    ''' <summary>
    ''' Only txt_KeyPress sets this, and only while editing an existing record; btnChiudi checks it
    ''' before discarding and Registra clears it.
    ''' </summary>
    Private p_Modificato As Boolean = False ' messa a True se avviene una modifica in qualsiasi campo (per gestire scomparsa controlli modifiche)


    ''' <summary>
    ''' 0 means the record is not yet stored; Registra and Duplica replace it with the id returned
    ''' after writing.
    ''' </summary>
    Private p_Id As Long

    Public Sub New(_id As Long)

        InitializeComponent()

        p_Id = _id

        ' The title only distinguishes insert from edit; Mostra and Registra set the edit title
        ' again later.
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_VENTILCONVETTORI_Inse
        Else
            Me.Text = My.Resources.ARCHIVIO_VENTILCONVETTORI_Modi
        End If
        txtMarca.AutoCompleteCustomSource = helper.AutoCompleta
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        btnImmagine_Elimina.Image = Archivi.My.Resources.elimina_16
        btnImmagine_Modifica.Image = Archivi.My.Resources.modifica_16
        btnImmagine_Seleziona.Image = Archivi.My.Resources.apri_16
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        ' Pulisci inside Mostra fills the lists again, so the clearing in RiempiCombo keeps
        ' entries from being doubled.
        RiempiCombo()
        Mostra()

    End Sub

    Private Sub frmArchivio_Template_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        istanzaVentilo = Nothing
    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are '.' and ','. Because Shown sets KeyPreview, this runs before any
        ' control gets the key, so either key types the culture separator; with "," as separator,
        ' typing "2.5" enters "2,5".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(p_SepDec) = False Then
                e.KeyChar = CChar(p_SepDec)
            End If
        End If
    End Sub
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.GotFocus, txtB.GotFocus, txtC.GotFocus, txtD.GotFocus
        ' Selecting the whole text lets typing replace the default "0" that Pulisci puts in these
        ' boxes.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As System.EventArgs) Handles btnChiudi.Click
        '"Vuoi abbandonare le modifiche?", "ATTENZIONE"

        On Error Resume Next
        ' A new record (p_Id = 0) never sets p_Modificato, so it closes without asking.
        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnRegistra_Click(sender As Object, e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next
        ' A failed check or write leaves the form open with the entered values intact.
        If Not Registra() Then
            Exit Sub
        End If
        p_Modificato = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub RiempiCombo()
        On Error Resume Next
        Dim marche As List(Of String)
        Dim mods As List(Of String)
        Dim types As List(Of String)

        ' The three lists are passed uninitialised and are expected to come back filled; any error
        ' here is skipped, leaving the controls as they were.
        clVentilconvettore.MarcaModelloTipo(Nothing, marche, mods, types)

        txtMarca.Items.Clear()
        txtMarca.Items.AddRange(marche.ToArray())

        cmbMod.Items.Clear()
        cmbMod.Items.AddRange(mods.ToArray())

        cmbTipo.Items.Clear()
        cmbTipo.Items.AddRange(types.ToArray())
    End Sub
    Private Sub Pulisci()
        On Error Resume Next
        RiempiCombo()
        txtMarca.Text = ""
        cmbMod.Text = ""
        cmbTipo.Text = ""
        ' Each box is reset with the same format that Mostra uses for that field, so a new record
        ' starts at "0", "0.00" or "0.0" style text.
        txtA.Text = Format(0, "#,##0")
        txtB.Text = Format(0, "#,##0")
        txtC.Text = Format(0, "#,##0")
        txtD.Text = Format(0, "#,##0")
        txtCapacitaAcqua.Text = Format(0, "#,##0.00")
        txtQn.Text = Format(0, "#,##0.0")
        txtNCertificato.Text = ""
        txtEsponenteN.Text = Format(0, "#,##0.00")
        txtFilettatura.Text = ""
        txtCosto.Text = ""
        ' Clearing only the image leaves PictureBox2.Text, the stored file name, to be set by
        ' Mostra or Immagine_Elimina.
        PictureBox2.Image = Nothing
        txtPeso.Text = Format(0, "#,##0.00")
        txtGn.Text = Format(0, "#,##0.00")
        txtDiffPress.Text = Format(0, "#,##0.00")
        chkPreferito.Checked = False

    End Sub

    Private Sub Mostra()

        On Error Resume Next

        Pulisci()

        istanzaVentilo = New clVentilconvettore
        ' The read is made even for p_Id = 0, so a new record starts from whatever defaults
        ' readFromDB leaves in the instance.
        istanzaVentilo.readFromDB(p_Id, Nothing)

        If p_Id = 0 Then
            ' siamo in un nuovo inserimento

        Else

            Me.Text = My.Resources.ARCHIVIO_VENTILCONVETTORI_Modi
            txtMarca.Text = istanzaVentilo.Marca
            cmbMod.Text = istanzaVentilo.Modello
            cmbTipo.Text = istanzaVentilo.Tipo
            txtA.Text = Format(istanzaVentilo.a, "#,##0")
            txtB.Text = Format(istanzaVentilo.b, "#,##0")
            txtC.Text = Format(istanzaVentilo.c, "#,##0")
            txtD.Text = Format(istanzaVentilo.d, "#,##0")
            txtCapacitaAcqua.Text = Format(istanzaVentilo.Acqua, "#,##0.00")
            txtQn.Text = Format(istanzaVentilo.QNom, "#,##0.0")
            txtNCertificato.Text = istanzaVentilo.Certificato
            txtEsponenteN.Text = Format(istanzaVentilo.n, "#,##0.00")
            txtFilettatura.Text = istanzaVentilo.Filettatura
            ' Format with "#,##0.00" adds grouping per culture: 1234.5 shows as "1.234,50" with
            ' Italian settings and "1,234.50" with English ones.
            txtCosto.Text = istanzaVentilo.Costo.ToString("#,##0.00")
            txtPeso.Text = Format(istanzaVentilo.Peso, "#,##0.00")
            txtGn.Text = Format(istanzaVentilo.GNom, "#,##0.00")
            txtDiffPress.Text = Format(istanzaVentilo.hn, "#,##0.00")
            chkPreferito.Checked = istanzaVentilo.Preferito
            ' The stored name, relative or absolute, goes into Text; Immagine_Anteprima resolves
            ' it to a full path only for loading.
            PictureBox2.Text = istanzaVentilo.Immagine
            Immagine_Anteprima(istanzaVentilo.Immagine)

        End If

    End Sub

    Private Function Registra() As Boolean

        On Error Resume Next

        ' controlliCampi may also write "-" into empty type, thread and certificate boxes before
        ' the values are copied below.
        If Not controlliCampi() Then Return False


        istanzaVentilo.Marca = txtMarca.Text
        istanzaVentilo.Modello = cmbMod.Text
        istanzaVentilo.Tipo = cmbTipo.Text
        ' Text is converted implicitly to the property's type using the current culture, which is
        ' why the KeyPress handler forces that culture's separator.
        istanzaVentilo.a = txtA.Text
        istanzaVentilo.b = txtB.Text
        istanzaVentilo.c = txtC.Text
        istanzaVentilo.d = txtD.Text
        istanzaVentilo.Costo = txtCosto.Text
        istanzaVentilo.Acqua = txtCapacitaAcqua.Text
        istanzaVentilo.QNom = txtQn.Text
        istanzaVentilo.Certificato = txtNCertificato.Text
        istanzaVentilo.n = txtEsponenteN.Text
        istanzaVentilo.Filettatura = txtFilettatura.Text
        istanzaVentilo.Peso = txtPeso.Text
        istanzaVentilo.GNom = txtGn.Text
        istanzaVentilo.hn = txtDiffPress.Text

        istanzaVentilo.Preferito = chkPreferito.Checked
        istanzaVentilo.Immagine = PictureBox2.Text

        ' A zero return is treated as a failed write, so the title, id and dialog result stay
        ' unchanged.
        If istanzaVentilo.writeOnDB(Nothing, False) = 0 Then Return False
        ' Keeping the new id means the form now treats the record as existing, so Duplica becomes
        ' available.
        p_Id = istanzaVentilo.idDB

        Me.Text = My.Resources.ARCHIVIO_VENTILCONVETTORI_Modi 'pergestire modifica in set se lo si modifica piu volte di seguito



        Return True
    End Function


    Public Sub Duplica()

        ' Only a record already saved can be duplicated.
        If p_Id = 0 Then Exit Sub

        ' The prompt shows brand and model and proposes the current model with the localized copy
        ' prefix; InputBox returns "" on Cancel, which aborts below.
        Dim nome As String = InputBox(txtMarca.Text & " - " & cmbMod.Text, My.Resources.Duplica, My.Resources.Copia_di & cmbMod.Text)
        If nome = "" Then Exit Sub

        On Error Resume Next

        If Not controlliCampi() Then Exit Sub

        ' A fresh instance is filled from the controls rather than from the loaded one, so unsaved
        ' edits on screen go into the copy.
        istanzaVentilo = New clVentilconvettore
        istanzaVentilo.pathDB = ""


        istanzaVentilo.Marca = txtMarca.Text
        istanzaVentilo.Modello = nome
        istanzaVentilo.Tipo = cmbTipo.Text
        istanzaVentilo.a = txtA.Text
        istanzaVentilo.b = txtB.Text
        istanzaVentilo.c = txtC.Text
        istanzaVentilo.d = txtD.Text
        istanzaVentilo.Costo = txtCosto.Text
        istanzaVentilo.Acqua = txtCapacitaAcqua.Text
        istanzaVentilo.QNom = txtQn.Text
        istanzaVentilo.Certificato = txtNCertificato.Text
        istanzaVentilo.n = txtEsponenteN.Text
        istanzaVentilo.Filettatura = txtFilettatura.Text
        istanzaVentilo.Peso = txtPeso.Text
        istanzaVentilo.GNom = txtGn.Text
        istanzaVentilo.hn = txtDiffPress.Text
        istanzaVentilo.Preferito = chkPreferito.Checked
        istanzaVentilo.Immagine = PictureBox2.Text

        istanzaVentilo.writeOnDB(Nothing, False)
        ' From here istanzaVentilo and p_Id refer to the copy, so a later Registra writes to it,
        ' not to the original.
        p_Id = istanzaVentilo.idDB

    End Sub
    ''' <summary>
    ''' Fields are checked top to bottom and the first failure shows its message, moves focus there
    ''' and returns False; numeric boxes may be left empty, and only non-numeric text stops the
    ''' save.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        controlliCampi = False

        If txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_produttor, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtMarca.Focus()
            Exit Function
        End If
        If cmbMod.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_modello, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbMod.Focus()
            Exit Function
        End If
        Dim caratteri As Integer = controllaCaratteriVietati(Trim(cmbMod.Text), False)

        ' An empty type is stored as "-" and also shown in the control.
        If cmbTipo.Text = "" Then
            cmbTipo.Text = "-"
        End If
        If txtA.Text <> "" Then
            ' IsNumeric follows the current culture, so "1.234,5" passes under Italian settings.
            If Not IsNumeric(txtA.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe10, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtA.Focus()
                Exit Function
            End If
        End If
        If txtB.Text <> "" Then
            If Not IsNumeric(txtB.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe11, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtB.Focus()
                Exit Function
            End If
        End If
        If txtC.Text <> "" Then
            If Not IsNumeric(txtC.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe12, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtC.Focus()
                Exit Function
            End If
        End If
        If txtD.Text <> "" Then
            If Not IsNumeric(txtD.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe13, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtD.Focus()
                Exit Function
            End If
        End If
        If txtCapacitaAcqua.Text <> "" Then
            If Not IsNumeric(txtCapacitaAcqua.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe14, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtCapacitaAcqua.Focus()
                Exit Function
            End If
        End If
        If txtQn.Text <> "" Then
            If Not IsNumeric(txtQn.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe15, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtQn.Focus()
                Exit Function
            End If
        End If
        If txtEsponenteN.Text <> "" Then
            If Not IsNumeric(txtEsponenteN.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe16, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtEsponenteN.Focus()
                Exit Function
            End If
        End If
        If txtGn.Text <> "" Then
            If Not IsNumeric(txtGn.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe17, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtGn.Focus()
                Exit Function
            End If
        End If
        If txtDiffPress.Text <> "" Then
            If Not IsNumeric(txtDiffPress.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe18, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtDiffPress.Focus()
                Exit Function
            End If
        End If
        If txtPeso.Text <> "" Then
            If Not IsNumeric(txtPeso.Text) Then
                MsgBox(My.Resources.Inserire_un_valore_numerico_pe19, MsgBoxStyle.Information, My.Resources.Attenzione0)
                txtPeso.Focus()
                Exit Function
            End If
        End If

        If txtCosto.Text <> "" AndAlso Not IsNumeric(txtCosto.Text) Then
            MsgBox("Inserire un valore numerico per il costo", MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCosto.Focus()
            Exit Function
        End If

        ' Thread and certificate are optional, but an empty one is saved as "-".
        If txtFilettatura.Text = "" Then
            txtFilettatura.Text = "-"
        End If
        If txtNCertificato.Text = "" Then
            txtNCertificato.Text = "-"
        End If

        controlliCampi = True
    End Function

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress
        On Error Resume Next
        ' New records never become "modified", which keeps btnChiudi from asking on a fresh
        ' insert.
        If p_Id > 0 Then
            p_Modificato = True 'solo se è un elemento in modifica
        End If

        If CType(sender, System.Windows.Forms.TextBox).Name = "txtSito" Then
            If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
                e.KeyChar = "."
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        Duplica()
    End Sub
    ''' <summary>
    ''' Choosing a file replaces the stored name and refreshes the preview; a cancelled dialog,
    ''' which returns "", changes nothing.
    ''' </summary>
    Private Sub Immagine_Chiedi()

        On Error Resume Next
        Dim nome As String = Programma.ChiediFileImmagine("", False)
        If Not nome = "" Then
            PictureBox2.Text = nome
            Immagine_Anteprima(nome)
        End If

    End Sub

    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        If nome.Contains("\") = False Then
            nome = IO.Path.Combine(Programma.Folder_ImmaginiPonti, nome)
        End If
        If IO.File.Exists(nome) Then
            PictureBox2.SizeMode = PictureBoxSizeMode.Zoom
            PictureBox2.Image = Immagini.CaricaImmagine(nome)
            ToolTip1.SetToolTip(PictureBox2, PictureBox2.Text)
        Else
            ToolTip1.SetToolTip(PictureBox2, My.Resources.Clicca_per_associare_un_immagi)
        End If


    End Sub
    Private Sub Immagine_Elimina()
        On Error Resume Next
        PictureBox2.Image = Nothing
        ' Clearing Text makes Registra store an empty image name and Immagine_Modifica report
        ' there is nothing to open.
        PictureBox2.Text = ""
    End Sub

    Private Sub Immagine_Modifica()
        On Error Resume Next

        If PictureBox2.Text = "" Then
            MsgBox(My.Resources.Nessuna_immagine_da_modificare, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        Else
            Dim percorso As String = PictureBox2.Text
            If percorso.Contains("\") = False Then
                percorso = IO.Path.Combine(Programma.Folder_ImmaginiPonti, percorso)
            End If
            ' The file opens in the program Windows associates with it, and the form waits for
            ' that process to exit so the preview reloads after editing; if Process.Start returns
            ' Nothing, the error is skipped and the preview reloads at once.
            Dim processo As Process = Process.Start(percorso)
            processo.WaitForExit()
            Immagine_Anteprima(PictureBox2.Text)
        End If
    End Sub

    Private Sub Picturebox2_DoubleClick(sender As Object, e As System.EventArgs) Handles PictureBox2.DoubleClick
        Immagine_Modifica()
    End Sub

    Private Sub Picturebox2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
        On Error Resume Next
        ' Width and height minus 1 keep the right and bottom edges of the 1-pixel border inside
        ' the client area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox2.ClientSize.Width - 1, PictureBox2.ClientSize.Height - 1)
    End Sub

    Private Sub Picturebox2_Click(sender As Object, e As System.EventArgs) Handles PictureBox2.Click
        Immagine_Chiedi()
    End Sub

    Private Sub btnImmagine_Seleziona_Click(sender As Object, e As System.EventArgs) Handles btnImmagine_Seleziona.Click
        Immagine_Chiedi()
    End Sub

    Private Sub btnImmagine_Modifica_Click(sender As Object, e As System.EventArgs) Handles btnImmagine_Modifica.Click
        Immagine_Modifica()
    End Sub

    Private Sub btnImmagine_Elimina_Click(sender As Object, e As System.EventArgs) Handles btnImmagine_Elimina.Click
        Immagine_Elimina()
    End Sub


    Private Sub frmArchivioVentilconvettore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' KeyPreview must be on for frm_KeyPress to see keystrokes aimed at the text boxes.
        Me.KeyPreview = True
        txtMarca.Focus()
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub
End Class
End Namespace

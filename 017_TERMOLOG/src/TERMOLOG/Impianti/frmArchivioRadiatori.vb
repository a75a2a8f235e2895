' Windows Forms dialog for inserting or editing one radiator record in the archive, opened with an
' id where 0 means a new record. The constructor fills the brand, model and type lists, then
' Mostra clears the fields through Pulisci and loads a clRadiatore for p_Id into them. Registra
' and Duplica both run controlliCampi first, copy the fields into a clRadiatore and call
' writeOnDB, then move p_Id to the stored id so the form carries on in edit mode. p_Id, istanzaRad
' and p_Modificato are the shared state, and p_Modificato makes btnChiudi and btnPulisci ask
' before discarding edits. Most methods run under On Error Resume Next, so a failing statement is
' skipped rather than ending the method.
Imports System.Data.SqlServerCe

Namespace TERMOLOG.Impianti
Public Class frmArchivioRadiatori

    ''' <summary>
    ''' Record shown by the form, replaced by a fresh instance in Mostra, btnPulisci and Duplica,
    ''' and filled from the fields by Registra before writing.
    ''' </summary>
    Dim istanzaRad As Archivi.clRadiatore
    ''' <summary>
    ''' Takes the second character of 1.1 converted to text with the current culture, which is the
    ''' decimal separator: "1,1" gives "," and "1.1" gives ".".
    ''' </summary>
    Dim p_SepDec = Mid(1.1, 2, 1)
    ''' <summary>
    ''' Raised only by txt_KeyPress while p_Id is above 0, so a record that has not been saved yet
    ''' never triggers the discard prompt.
    ''' </summary>
    Dim p_Modificato As Boolean = False
    ''' <summary>
    ''' Database id of the record on screen, 0 while inserting; Registra and Duplica set it to the
    ''' stored id after writing.
    ''' </summary>
    Dim p_Id As Long

    ''' <summary>
    ''' costruttore overload
    ''' </summary>
    ''' <param name="_id">id dell'apparecchio da aprire in modifica, 0 se si chiede l'inserimento</param>
    Public Sub New(ByVal _id As Long)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        p_Id = _id
        PictureBox1.Image = My.Resources.Radiatori
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_RADIATORI_Inserimento
        Else
            Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        End If

        'Auto completa campi
        txtMarca.AutoCompleteCustomSource = Archivi.helper.AutoCompleta()
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        ' Gives the material list a starting selection; Mostra replaces it with the stored
        ' material when editing, and Pulisci does not change it.
        cmbMateriale.SelectedIndex = 0

        ' The lists are filled before Mostra so the brand, model and type texts it assigns are set
        ' on populated combos; Mostra fills them again through Pulisci.
        RiempiCombo()
        Mostra()
    End Sub


    Private Sub frmArchivio_Template_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the form's reference to the record when the window closes.
        istanzaRad = Nothing
    End Sub

    Private Sub frmArchivioRadiatori_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtMarca.Focus()
    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'se viene premuto il punto o la virgola verifico che il separatore decimale 
        'sia impostato esattamente come premuto (il . invece della , accade quando il 
        'tastierino numerico genera il punto invece che la virgola
        If (Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44) AndAlso Not (Me.ActiveControl Is Me.txtMarca OrElse Me.ActiveControl Is Me.txtNCertificato OrElse Me.ActiveControl Is Me.txtFilettatura) Then
            ' KeyPreview is True, so this runs before every control on the form: outside the
            ' brand, certificate and thread fields a typed period or comma becomes the culture's
            ' separator.
            If Not e.KeyChar.ToString.Equals(p_SepDec) Then
                ' With Italian settings p_SepDec is ",", so a "." from the numeric keypad reaches
                ' the numeric field as ",".
                e.KeyChar = p_SepDec
            End If
        End If
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.GotFocus, txtB.GotFocus, txtC.GotFocus, txtD.GotFocus, txtCapacitaAcqua.GotFocus, txtQn.GotFocus, txtNCertificato.GotFocus, txtEsponenteN.GotFocus, txtFilettatura.GotFocus, txtPeso.GotFocus, txtDiffPress.GotFocus, txtGn.GotFocus
        ' Selecting the whole text on focus lets the first keystroke replace the current value,
        ' such as a formatted "0,00".
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        On Error Resume Next
        'Se ci sono modifiche viene chiesta conferma
        If p_Modificato Then
            ' Answering No keeps the form open with the edits intact.
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Cancel tells the caller that nothing was saved by this button.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub btnRegistra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegistra.Click
        On Error Resume Next
        'Conferma comunque le modifiche e chiude
        If Not Registra() Then Exit Sub
        ' The flag is cleared before closing, since the record now matches what was written.
        p_Modificato = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnPulisci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPulisci.Click
        On Error Resume Next
        'Se ci sono modifiche viene chiesta conferma
        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' Switches the form to insert mode: id 0, Elimina disabled, an empty record read for id 0
        ' and the insert title.
        p_Id = 0
        istanzaRad = New Archivi.clRadiatore
        btnElimina.Enabled = p_Id > 0
        istanzaRad.readFromDB(CInt(p_Id), Nothing)
        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Inserimento
        Pulisci()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If MsgBox(My.Resources.Vuoi_eliminare_l_elemento_corr, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Deletes by id from the Caloriferi table; a result of 0 keeps the form open, and on
        ' success the form closes without setting DialogResult here.
        If Archivi.clHelperDBSqlCE.Elimina(Nothing, "Caloriferi", CInt(p_Id)) = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, txtEsponenteN.KeyPress, txtCapacitaAcqua.KeyPress, txtQn.KeyPress, txtNCertificato.KeyPress, txtFilettatura.KeyPress, txtPeso.KeyPress, txtDiffPress.KeyPress, txtGn.KeyPress
        On Error Resume Next
        'qualunque carattere venga modificato l'oggetto è modificato
        If p_Id > 0 Then
            p_Modificato = True
        End If
        'Condivide la procedura di validazione piuttosto che duplicare la stessa
        If DirectCast(sender, System.Windows.Forms.TextBox).Name = "txtSito" Then
            If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
                e.KeyChar = "."c
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Duplica()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Width and height are reduced by 1 because DrawRectangle covers one pixel past its size;
        ' with a client area of 100 by 80 the border runs from 0 to 99 and 0 to 79.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.ClientSize.Width - 1, PictureBox1.ClientSize.Height - 1)
    End Sub

#Region "Metodi personali"

    Private Sub RiempiCombo()
        On Error Resume Next
        ' The three lists are declared without being created, so their contents come only from
        ' what MarcaModelloTipo leaves in them.
        Dim marche As List(Of String), modelli As List(Of String), tipi As List(Of String)
        Call Archivi.clRadiatore.MarcaModelloTipo(Nothing, marche, modelli, tipi)
        txtMarca.Items.Clear()
        ' If a list is still Nothing, ToArray raises, the line is skipped, and that combo stays
        ' empty after the Clear above.
        txtMarca.Items.AddRange(marche.ToArray)

        cmbMod.Items.Clear()
        cmbMod.Items.AddRange(modelli.ToArray)

        cmbTipo.Items.Clear()
        cmbTipo.Items.AddRange(tipi.ToArray)

    End Sub

    ''' <summary>
    ''' resetta le modifiche sulla visualizzazione e riempie le liste a discesa
    ''' </summary>
    Private Sub Pulisci()
        On Error Resume Next
        RiempiCombo()
        txtMarca.Text = ""
        cmbMod.Text = ""
        cmbTipo.Text = ""
        ' Each numeric field is reset with the same pattern Mostra uses for it, so 0 shows as "0",
        ' "0.0" or "0.00" in the culture's format, for example "0,00" in Italian.
        txtA.Text = Format(0, "#,##0")
        txtB.Text = Format(0, "#,##0")
        txtC.Text = Format(0, "#,##0")
        txtD.Text = Format(0, "#,##0")
        txtCapacitaAcqua.Text = Format(0, "#,##0.00")
        txtQn.Text = Format(0, "#,##0.0")
        txtNCertificato.Text = ""
        txtEsponenteN.Text = Format(0, "#,##0.00")
        txtCapitolato.Text = ""
        txtFilettatura.Text = ""
        ' Cost is reset to a plain "0" because controlliCampi rejects an empty cost.
        txtCosto.Text = "0"
        chkPezzoUnico.Checked = False
        CtrImage1.NomeImmagine = ""

        txtPeso.Text = Format(0, "#,##0.00")
        txtGn.Text = Format(0, "#,##0.00")
        txtDiffPress.Text = Format(0, "#,##0.00")
        Checkprf.Checked = False
    End Sub


    ''' <summary>
    ''' Mostra il contenuto dell'oggetto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Mostra()
        On Error Resume Next
        ' Clearing first means any field the loaded record does not fill keeps its zero or empty
        ' default.
        Pulisci()
        istanzaRad = New Archivi.clRadiatore
        btnElimina.Enabled = p_Id > 0
        ' The record is read even when p_Id is 0, so insert mode starts with whatever an empty
        ' read leaves in istanzaRad.
        istanzaRad.readFromDB(CInt(p_Id), Nothing)

        'se id>0 l'oggetto esiste già e va modificato
        If p_Id = 0 Then Exit Sub
        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        txtMarca.Text = istanzaRad.Marca
        cmbMod.Text = istanzaRad.Modello
        cmbTipo.Text = istanzaRad.Tipo
        ' "#,##0" rounds to a whole number and adds group separators, so a stored 1234.6 shows as
        ' "1,235" in English or "1.235" in Italian, and Registra later reads that text back.
        txtA.Text = Format(istanzaRad.a, "#,##0")
        txtB.Text = Format(istanzaRad.b, "#,##0")
        txtC.Text = Format(istanzaRad.c, "#,##0")
        txtD.Text = Format(istanzaRad.d, "#,##0")
        txtCapacitaAcqua.Text = Format(istanzaRad.Acqua, "#,##0.00")
        txtQn.Text = Format(istanzaRad.Qn, "#,##0.0")
        txtNCertificato.Text = istanzaRad.Certificato
        txtEsponenteN.Text = Format(istanzaRad.n, "#,##0.00")
        txtCapitolato.Text = istanzaRad.Capitolato
        txtFilettatura.Text = istanzaRad.Filettatura
        cmbMateriale.Text = istanzaRad.Materiale
        txtCosto.Text = istanzaRad.Costo.ToString("#,##0.00")
        txtPeso.Text = Format(istanzaRad.Peso, "#,##0.00")
        txtGn.Text = Format(istanzaRad.gn, "#,##0.00")
        txtDiffPress.Text = Format(istanzaRad.hn, "#,##0.00")
        chkPezzoUnico.Checked = istanzaRad.PezzoUnico
        Checkprf.Checked = istanzaRad.Preferito

        'immagine
        CtrImage1.NomeImmagine = istanzaRad.Immagine
        CtrImage1.NomeImmagine = istanzaRad.Immagine
    End Sub

    ''' <summary>
    ''' Setta i valori su database
    ''' </summary>
    ''' <remarks></remarks>
    Private Function Registra() As Boolean
        ' Under On Error Resume Next a failing line is skipped and execution goes on, so once
        ' controlliCampi passes, the function reaches Return True even if a later assignment
        ' raises. A write that stores nothing returns False.
        On Error Resume Next
        'controlli sui campi
        If Not controlliCampi() Then Return False
        ' The fields are written into the instance loaded by Mostra or created by btnPulisci, so
        ' the id it already carries is the one handed to writeOnDB.
        istanzaRad.Marca = txtMarca.Text
        istanzaRad.Modello = cmbMod.Text
        istanzaRad.Tipo = cmbTipo.Text
        ' Text is assigned straight to the property and converted implicitly with the current
        ' culture; under On Error Resume Next a text that cannot convert leaves the previous
        ' value.
        istanzaRad.a = txtA.Text
        istanzaRad.b = txtB.Text
        istanzaRad.c = txtC.Text
        istanzaRad.d = txtD.Text
        istanzaRad.Costo = txtCosto.Text
        istanzaRad.Acqua = txtCapacitaAcqua.Text
        istanzaRad.Qn = txtQn.Text
        istanzaRad.Certificato = txtNCertificato.Text
        istanzaRad.n = txtEsponenteN.Text
        istanzaRad.Filettatura = txtFilettatura.Text
        istanzaRad.Materiale = cmbMateriale.Text
        istanzaRad.Capitolato = txtCapitolato.Text
        ' CSng of an empty text raises, so an empty weight, nominal flow or pressure drop keeps
        ' the value already in istanzaRad.
        istanzaRad.Peso = CSng(txtPeso.Text)
        istanzaRad.gn = CSng(txtGn.Text)
        istanzaRad.hn = CSng(txtDiffPress.Text)
        istanzaRad.Preferito = Checkprf.Checked
        istanzaRad.Immagine = CtrImage1.NomeImmagine
        istanzaRad.PezzoUnico = chkPezzoUnico.Checked
        If istanzaRad.writeOnDB(Nothing, False) = 0 Then Return False
        ' After a first save of a new record, p_Id takes the new id, so later saves and Elimina
        ' act on that row.
        p_Id = istanzaRad.idDB

        'Imposto il nome della finestra
        Me.Text = My.Resources.ARCHIVIO_RADIATORI_Modifica_el
        Return True
    End Function

    ''' <summary>
    '''questa procedura permette di duplicare un elemento cambiandone il nome
    ''' </summary>
    Public Sub Duplica()
        ' Only a record already on the database can be copied.
        If p_Id = 0 Then Exit Sub
        Dim sNew As String
        ' The prompt shows brand and model, and the suggested name is the Copia_di resource
        ' followed by the current model.
        sNew = InputBox(txtMarca.Text & " - " & cmbMod.Text, My.Resources.Duplica, My.Resources.Copia_di & cmbMod.Text)
        ' An empty answer, which is also what InputBox returns on Cancel, stops the copy.
        If sNew = "" Then Exit Sub

        On Error Resume Next
        'controlli sui campi
        If Not controlliCampi() Then Exit Sub
        ' The new name goes through the same forbidden-character check as the other text fields; a
        ' positive result is shown as the offending position.
        Dim valoreDiRitorno As Integer = Archivi.ClGlobal.controllaCaratteriVietati(Trim(sNew), False)
        If valoreDiRitorno > 0 Then
            MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._del_modello, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            Exit Sub
        End If

        'creo un nuovo oggetto con i valori attuali e sostituisco il nome
        istanzaRad = New Archivi.clRadiatore()
        istanzaRad.pathDB = ""
        istanzaRad.Marca = txtMarca.Text
        istanzaRad.Modello = sNew
        istanzaRad.Tipo = sNew
        istanzaRad.Costo = txtCosto.Text
        istanzaRad.Materiale = cmbMateriale.Text
        istanzaRad.a = txtA.Text
        istanzaRad.b = txtB.Text
        istanzaRad.c = txtC.Text
        istanzaRad.d = txtD.Text
        istanzaRad.Acqua = txtCapacitaAcqua.Text
        istanzaRad.Qn = txtQn.Text
        istanzaRad.Certificato = txtNCertificato.Text
        istanzaRad.n = txtEsponenteN.Text
        istanzaRad.Capitolato = txtCapitolato.Text
        istanzaRad.Filettatura = txtFilettatura.Text
        istanzaRad.Peso = CSng(txtPeso.Text)
        istanzaRad.gn = CSng(txtGn.Text)
        istanzaRad.hn = CSng(txtDiffPress.Text)
        istanzaRad.Preferito = Checkprf.Checked
        istanzaRad.Immagine = CtrImage1.NomeImmagine
        istanzaRad.PezzoUnico = chkPezzoUnico.Checked
        ' The value writeOnDB returns is stored as the copy's id, which the next line hands to
        ' p_Id.
        istanzaRad.idDB = istanzaRad.writeOnDB(Nothing, False)
        ' p_Id now points at the copy, and the model and type on screen show its new name.
        p_Id = istanzaRad.idDB
        cmbMod.Text = sNew
        cmbTipo.Text = sNew
    End Sub


    ''' <summary>
    ''' controlla sui campi testo che siano valorizzati e che in caso di valori numerici come dev'essere 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function controlliCampi() As Boolean
        ' Checks run top to bottom and stop at the first failing field, which gets the focus.
        ' Numeric fields may be left empty, except txtCosto.
        On Error Resume Next
        'controlli sui campi
        Dim valoreDiRitorno As Integer
        ' Starting at False means every Exit Function below reports failure.
        controlliCampi = False

        If txtMarca.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_produttor, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtMarca.Focus()
            Exit Function
        Else
            ' controllaCaratteriVietati returns a position above 0 for a rejected character, and
            ' that position is put in the message.
            valoreDiRitorno = Archivi.ClGlobal.controllaCaratteriVietati(Trim(txtMarca.Text), False)
            If valoreDiRitorno > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._del_produttore, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtMarca.Focus()
                Exit Function
            End If
        End If
        If cmbMod.Text = "" Then
            MsgBox(My.Resources.Inserire_il_nome_del_modello, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbMod.Focus()
            Exit Function
        Else
            valoreDiRitorno = Archivi.ClGlobal.controllaCaratteriVietati(Trim(cmbMod.Text), False)
            If valoreDiRitorno > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._del_modello, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                cmbMod.Focus()
                Exit Function
            End If
        End If
        If cmbTipo.Text = "" Then
            ' An empty type is stored as "-"; the check writes the value straight into the combo,
            ' so the user sees it after saving.
            cmbTipo.Text = "-"
        Else
            valoreDiRitorno = Archivi.ClGlobal.controllaCaratteriVietati(Trim(cmbTipo.Text), False)
            If valoreDiRitorno > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._del_nome, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                cmbTipo.Focus()
                Exit Function
            End If
        End If
        ' IsNumeric follows the current culture, so "12,5" passes with Italian settings.
        If txtA.Text <> "" Then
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
        ' An empty cost fails here too, since IsNumeric of an empty text is False.
        If Not IsNumeric(txtCosto.Text) Then
            MsgBox("Inserire un valore numerico per il costo", MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCosto.Focus()
            Exit Function
        End If
        If txtFilettatura.Text = "" Then
            ' An empty thread or certificate becomes "-", written into the field as with the type.
            txtFilettatura.Text = "-"
        Else
            valoreDiRitorno = Archivi.ClGlobal.controllaCaratteriVietati(Trim(txtFilettatura.Text), False)
            If valoreDiRitorno > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._della_filettatura, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtFilettatura.Focus()
                Exit Function
            End If
        End If
        If txtNCertificato.Text = "" Then
            txtNCertificato.Text = "-"
        Else
            valoreDiRitorno = Archivi.ClGlobal.controllaCaratteriVietati(Trim(txtNCertificato.Text), False)
            If valoreDiRitorno > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & valoreDiRitorno & My.Resources._del_certificato, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                txtNCertificato.Focus()
                Exit Function
            End If
        End If

        ' Reached only when every check passed, possibly after empty type, thread and certificate
        ' were replaced with "-".
        controlliCampi = True
    End Function

#End Region

End Class
End Namespace

' Edits one panel record: it loads a row by id into text boxes and a one-column grid of spacing
' values, validates them, then saves the record or inserts a copy. The constructor builds the grid
' and then calls Mostra, which creates istanzaPannello and reads it from the database; Registra
' later fills and writes that same instance, so Mostra must run first. p_Id is shared by all
' paths: 0 means a new record, and a successful save or duplicate replaces it with the stored id.
' Spacing values are stored as one semicolon-joined string, and dots and commas are converted to
' the culture's decimal separator on load and while typing.
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Impianti
Public Class frmArchivioPannelli

    ''' <summary>
    ''' The record being edited. Mostra and the Pulisci button each create a new one, Registra fills
    ''' it before writing, and closing the form drops the reference.
    ''' </summary>
    Private istanzaPannello As clPannello

    ''' <summary>
    ''' Converting 1.1 to text uses the current culture, so character 2 is the decimal separator,
    ''' for example "," under an Italian locale or "." under en-US. It is held as Object, so later
    ''' comparisons with strings are late-bound.
    ''' </summary>
    Dim p_SepDec As Object = Mid(1.1, 2, 1)

    ''' <summary>
    ''' Becomes True only when one of the numeric text boxes gets a key press on an existing record.
    ''' Chiudi and Pulisci check it before discarding, and a successful save clears it.
    ''' </summary>
    Dim p_Modificato As Boolean = False

    'ID Scambiatore da visualizzare
    Dim p_Id As Long

    ''' <summary>
    ''' initGrid has to run before Mostra, because Mostra writes spacing values into grid rows 1 to
    ''' 20.
    ''' </summary>
    Public Sub New(ByVal _id As Long)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        p_Id = _id

        ' An id of 0 opens the form for inserting a new record. Any other id opens the stored
        ' record for editing or deletion.
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_PANNELLI_Inserimento_
        Else
            Me.Text = My.Resources.ARCHIVIO_PANNELLI_Modifica_eli
        End If

        Call initGrid()

        Call Varie.RiempiComboMateriali(cmbMateriale)
        cmbMateriale.Text = "PEX"

        ' The brand box suggests and completes entries from the list returned by
        ' helper.AutoCompleta.
        txtMArca.AutoCompleteCustomSource = helper.AutoCompleta()
        txtMArca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMArca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        Call Mostra()

    End Sub

    ''' <summary>
    ''' When the typed key is a dot or comma that is not the culture separator, the key is swallowed
    ''' and the separator is appended to the end of the cell text instead. For example, with
    ''' p_SepDec "," typing "." after "12" gives "12,". The text is appended at the end whatever the
    ''' caret position was.
    ''' </summary>
    Private Sub GridPasso_CurrentCellKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles GridPasso.CurrentCellKeyPress

        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString()) = Asc(Trim(p_SepDec)) Then
                e.Handled = True
                With DirectCast(GridPasso.CurrentCell.Renderer, GridTextBoxCellRenderer)
                    .ControlText = .ControlText & p_SepDec
                    'Cursor a destra
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both resize handlers draw the same thick solid size-indicator line, for columns here and for
    ''' rows below.
    ''' </summary>
    Private Sub Grid_ResizingColumns(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingColumnsEventArgs) Handles GridPasso.ResizingColumns
        e.SizeIndicatorBorder = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), GridBorderWeight.Thick)
    End Sub

    Private Sub Grid_ResizingRows(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridResizingRowsEventArgs) Handles GridPasso.ResizingRows
        e.SizeIndicatorBorder = New GridBorder(GridBorderStyle.Solid, Color.FromArgb(173, 182, 197), GridBorderWeight.Thick)
    End Sub

    ''' <summary>
    ''' Builds a grid whose only data cells are column 1, rows 1 to 20, with header row and column 0
    ''' hidden. Mostra, Registra, Duplica and controlliCampi all use exactly this range. Because of
    ''' On Error Resume Next, a failing step is skipped and setup continues.
    ''' </summary>
    Private Sub initGrid()

        On Error Resume Next

        GridPasso.BeginInit()

        TERMOLOG.Strumenti.Griglia.initGriglia(GridPasso, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(GridPasso)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(GridPasso)

        GridPasso.NumberedRowHeaders = False
        GridPasso.NumberedColHeaders = False

        GridPasso.ColCount = 1
        GridPasso.RowCount = 20

        GridPasso.Model.Cols.Hidden(0) = True
        GridPasso.Model.Rows.Hidden(0) = True

        GridPasso.ColWidths(1) = 40
        GridPasso.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Right

        GridPasso.EndUpdate()

    End Sub

    Private Sub frmArchivio_Template_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        istanzaPannello = Nothing
    End Sub

    Private Sub frmArchivioPannelli_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        txtMArca.Focus()

    End Sub

    ''' <summary>
    ''' Replaces a typed dot (46) or comma (44) with the culture separator whenever the form
    ''' receives the key event. For example, with p_SepDec "." a typed "," becomes ".".
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(p_SepDec) Then
                e.KeyChar = p_SepDec
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selecting all the text on focus lets the user's first keystroke replace the old value, such
    ''' as the "0" that Pulisci puts in.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiametroInt.GotFocus, txtDiametroEst.GotFocus, txtCondLambda.GotFocus, txtLRotolo.GotFocus, txtCosto.GotFocus

        DirectCast(sender, System.Windows.Forms.TextBox).SelectAll()

    End Sub

    ''' <summary>
    ''' Asks for confirmation only when p_Modificato is set. It then closes with DialogResult
    ''' Cancel.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        On Error Resume Next

        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = vbNo Then
                Exit Sub
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' If Registra fails, the form stays open with the message that controlliCampi or the database
    ''' write produced. Only a successful save returns OK.
    ''' </summary>
    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click

        On Error Resume Next

        If Registra() = False Then Exit Sub

        p_Modificato = False

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Switches the form to inserting a new record. p_Id is set to 0 before btnElimina.Enabled is
    ''' computed, so delete is always disabled afterwards. A fresh instance is read with id 0 so
    ''' that Registra has an object to fill.
    ''' </summary>
    Private Sub btnPulisci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPulisci.Click

        On Error Resume Next

        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = vbNo Then
                Exit Sub
            End If
        End If

        p_Id = 0
        istanzaPannello = New clPannello
        btnElimina.Enabled = (p_Id > 0)
        istanzaPannello.readFromDB(CInt(p_Id), Nothing)
        Me.Text = My.Resources.ARCHIVIO_PANNELLI_Inserimento_
        Call Pulisci()

    End Sub

    ''' <summary>
    ''' Deletes the Pannelli row with the current id after confirmation. A return of 0 from Elimina
    ''' keeps the form open. On success the form closes without setting DialogResult.
    ''' </summary>
    Private Sub btnElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElimina.Click

        On Error Resume Next

        If MsgBox(My.Resources.Vuoi_eliminare_l_elemento_corr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = vbNo Then
            Exit Sub
        End If

        If clHelperDBSqlCE.Elimina(Nothing, "Pannelli", CInt(p_Id)) = 0 Then Exit Sub

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only existing records (p_Id &gt; 0) are marked as changed, so a new record never triggers
    ''' the abandon prompt. Edits to brand, model, material, the grid or the image do not set the
    ''' flag either.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiametroInt.KeyPress, txtDiametroEst.KeyPress, txtCondLambda.KeyPress, txtLRotolo.KeyPress, txtCosto.KeyPress

        On Error Resume Next

        If p_Id > 0 Then p_Modificato = True

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Duplica()
    End Sub

    ''' <summary>
    ''' Numeric boxes are reset to a formatted zero: "0" for the diameters and "0.00" or "0,00" (by
    ''' culture) for lambda and roll length. Cost is left empty, since it is optional.
    ''' </summary>
    Private Sub Pulisci()

        On Error Resume Next

        txtDiametroInt.Text = Format(0, "#,##0")
        txtDiametroEst.Text = Format(0, "#,##0")
        txtCondLambda.Text = Format(0, "#,##0.00")
        txtLRotolo.Text = Format(0, "#,##0.00")
        cmbMateriale.Text = ""
        txtMArca.Text = ""
        txtModello.Text = ""
        txtCapitolato.Text = ""
        txtCosto.Text = ""
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(GridPasso)
        Checkprf.Checked = False

        CtrImage1.NomeImmagine = ""

    End Sub

    ''' <summary>
    ''' A new instance is always created and read from the database, even for id 0. This way
    ''' Registra can fill it for an insert. For id 0 the method stops here and leaves the cleared
    ''' fields.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        Call Pulisci()

        istanzaPannello = New clPannello
        btnElimina.Enabled = (p_Id > 0)
        istanzaPannello.readFromDB(CInt(p_Id), Nothing)

        If p_Id = 0 Then Exit Sub

        Me.Text = My.Resources.ARCHIVIO_PANNELLI_Modifica_eli

        CtrImage1.NomeImmagine = istanzaPannello.Immagine
        ' "#,##0" rounds to a whole number with group separators, so 1234.6 shows as "1,235" under
        ' en-US. IsNumeric still accepts that text when it is saved.
        txtDiametroInt.Text = Format(istanzaPannello.Di, "#,##0")
        txtDiametroEst.Text = Format(istanzaPannello.De, "#,##0")
        txtCondLambda.Text = Format(istanzaPannello.LambDat, "#,##0.00")
        txtLRotolo.Text = Format(istanzaPannello.LRotolo, "#,##0.00")
        cmbMateriale.Text = istanzaPannello.Materiale
        txtMArca.Text = istanzaPannello.Marca
        txtModello.Text = istanzaPannello.Modello
        txtCapitolato.Text = istanzaPannello.Capitolato
        txtCosto.Text = istanzaPannello.Costo.ToString("#,##0.00")

        GridPasso.BeginUpdate()

        ' Passi looks like "12.5;15". Split yields one element per value, and UBound + 1 is their
        ' count. An empty Passi gives one empty element, so row 1 is set to "".
        Dim vett() As String = Split(istanzaPannello.Passi, ";")

        'alimento la griglia con il vettore
        For n As Integer = 1 To UBound(vett) + 1
            ' Each stored value is rewritten to the current separator before display. For example,
            ' with p_SepDec "," the value "12.5" shows as "12,5".
            If p_SepDec = "." Then
                If InStr(vett(n - 1), ",") > 0 Then vett(n - 1) = Replace(vett(n - 1), ",", ".")
            ElseIf p_SepDec = "," Then
                If InStr(vett(n - 1), ".") > 0 Then vett(n - 1) = Replace(vett(n - 1), ".", ",")
            End If
            GridPasso.Item(n, 1).Text = vett(n - 1)
        Next

        GridPasso.EndUpdate()

        Checkprf.Checked = istanzaPannello.Preferito

    End Sub

    Private Function Registra() As Boolean

        On Error Resume Next

        'Se Controlli sono OK vado avanti, altrimenti esco:
        If controlliCampi() = False Then Exit Function

        'i nuovi valori immessi sostituiiscono quelli precedenti:
        istanzaPannello.Di = txtDiametroInt.Text
        ' These assignments convert the validated text to the instance's property types through
        ' late binding, using the current culture.
        istanzaPannello.De = txtDiametroEst.Text
        istanzaPannello.LambDat = txtCondLambda.Text
        istanzaPannello.LRotolo = txtLRotolo.Text
        istanzaPannello.Materiale = cmbMateriale.Text
        istanzaPannello.Marca = txtMArca.Text
        istanzaPannello.Modello = txtModello.Text
        istanzaPannello.Costo = txtCosto.Text
        istanzaPannello.Capitolato = txtCapitolato.Text
        istanzaPannello.Immagine = CtrImage1.NomeImmagine

        ' Only non-empty rows are joined, so gaps close up. For example, rows 1 and 3 holding "10"
        ' and "20" give "10;20;", and the trailing semicolon is then removed to leave "10;20".
        Dim stringaPassi As String = ""
        For Riga As Short = 1 To 20
            If GridPasso.Item(Riga, 1).Text <> "" Then
                stringaPassi &= GridPasso.Item(Riga, 1).Text & ";"
            End If
        Next
        If stringaPassi.EndsWith(";") Then stringaPassi = stringaPassi.Substring(0, stringaPassi.Length - 1)

        istanzaPannello.Passi = stringaPassi

        istanzaPannello.Preferito = Checkprf.Checked

        'Scrittura nel DB: 
        If istanzaPannello.writeOnDB(Nothing, False) = 0 Then Return False

        ' After the first insert, p_Id takes the database id, so the record is treated as existing
        ' from then on.
        p_Id = istanzaPannello.idDB

        Me.Text = My.Resources.ARCHIVIO_PANNELLI_Modifica_eli

        Return True

    End Function

    ''' <summary>
    ''' Asks for a new model name. An empty answer, which includes pressing Cancel, aborts. The copy
    ''' is built from the current field values, not from istanzaPannello, so unsaved edits go into
    ''' the copy while the stored original stays unchanged.
    ''' </summary>
    Public Sub Duplica()

        On Error Resume Next

        Dim nuovoModello As String = InputBox(txtMArca.Text & " - " & txtModello.Text, My.Resources.Duplica, My.Resources.Copia_di & txtModello.Text)
        If nuovoModello = "" Then
            Exit Sub
        End If

        If controlliCampi() = False Then
            Exit Sub
        End If

        Dim _clPannello As New clPannello
        ' The copy gets an empty pathDB and is written with the same writeOnDB arguments as
        ' Registra.
        _clPannello.pathDB = ""
        _clPannello.Di = txtDiametroInt.Text
        _clPannello.De = txtDiametroEst.Text
        _clPannello.LambDat = txtCondLambda.Text
        _clPannello.LRotolo = txtLRotolo.Text
        _clPannello.Materiale = cmbMateriale.Text
        _clPannello.Marca = txtMArca.Text
        _clPannello.Modello = nuovoModello
        _clPannello.Costo = txtCosto.Text
        _clPannello.Capitolato = txtCapitolato.Text
        _clPannello.Immagine = CtrImage1.NomeImmagine

        Dim stringaPassi As String = ""
        For Riga As Short = 1 To 20
            If GridPasso.Item(Riga, 1).Text <> "" Then
                stringaPassi &= GridPasso.Item(Riga, 1).Text & ";"
            End If
        Next
        If stringaPassi.EndsWith(";") Then stringaPassi = stringaPassi.Substring(0, stringaPassi.Length - 1)

        _clPannello.Passi = stringaPassi

        _clPannello.Preferito = Checkprf.Checked

        _clPannello.writeOnDB(Nothing, False)
        ' From here on p_Id refers to the copy, and the title shows edit mode. The result of
        ' writeOnDB is not checked here.
        p_Id = _clPannello.idDB

        Me.Text = My.Resources.ARCHIVIO_PANNELLI_Modifica_eli

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and focuses that
    ''' field. Exit Function leaves the result unassigned, so the function returns False; only the
    ''' last line returns True. Brand and model are not checked, and cost only when filled in.
    ''' </summary>
    Private Function controlliCampi() As Boolean

        On Error Resume Next

        'VERIFICHE ESEGUITE EFFETTUATE SU TUTTI I CAMPI
        If txtMArca.Text <> "" Then
        End If
        If txtModello.Text <> "" Then
        End If
        'Campi che devono essere > '0' e numerici
        If txtDiametroInt.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al1, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If
        If IsNumeric(txtDiametroInt.Text) = False Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If
        ' Text is compared with 0 as a number. IsNumeric has already passed, so the conversion
        ' succeeds. For example, "0,5" under an Italian locale reads as 0.5 and passes, while "0"
        ' fails with the message for this field.
        If txtDiametroInt.Text <= 0 Then
            MsgBox(My.Resources.Il_valore_relativo_al_diametro0, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If

        If txtDiametroEst.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al2, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If
        If IsNumeric(txtDiametroEst.Text) = False Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe7, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If
        If txtDiametroEst.Text <= 0 Then
            MsgBox(My.Resources.Il_valore_relativo_al_diametro1, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If

        If txtCondLambda.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al3, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCondLambda.Focus()
            Exit Function
        End If
        If IsNumeric(txtCondLambda.Text) = False Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe8, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCondLambda.Focus()
            Exit Function
        End If
        If txtCondLambda.Text <= 0 Then
            MsgBox(My.Resources.Il_valore_relativo_alla_conduc, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCondLambda.Focus()
            Exit Function
        End If

        If txtLRotolo.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al4, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtLRotolo.Focus()
            Exit Function
        End If
        If IsNumeric(txtLRotolo.Text) = False Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe9, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtLRotolo.Focus()
            Exit Function
        End If
        If txtLRotolo.Text <= 0 Then
            MsgBox(My.Resources.Il_valore_relativo_alla_L_roto, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtLRotolo.Focus()
            Exit Function
        End If


        'Verifica eseguita solo sulle celle con valore:
        For Riga As Short = 1 To 20

            ' Only filled rows are checked. For example, "abc" in row 3 gives a message that
            ' includes the row number 3, then focus moves to the grid.
            If GridPasso.Item(Riga, 1).Text <> "" Then
                If IsNumeric(GridPasso.Item(Riga, 1).Text) = False Then
                    MsgBox(My.Resources.Il_valore_del_passo_alla_riga & Riga & My.Resources._non_è_numerico)
                    GridPasso.Focus()
                    Exit Function
                End If
            End If

        Next
        ' Cost may be left empty, but if it is filled in it must be numeric.
        If txtCosto.Text <> "" AndAlso Not IsNumeric(txtCosto.Text) Then
            MsgBox("Inserire un valore numerico per il costo", MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtCosto.Focus()
            Exit Function
        End If

        Return True

    End Function

End Class
End Namespace

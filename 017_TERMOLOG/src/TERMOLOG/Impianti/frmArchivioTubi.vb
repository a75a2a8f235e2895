' Edits one pipe record for an archive reached through clTubo and clHelperDBSqlCE. The form is
' built with an id: 0 opens it for insertion, any other value loads that record through readFromDB
' into the controls. Saving passes the fields through controlliCampi, copies them into the shared
' istanzaTubo and calls writeOnDB. Duplica writes a separate copy under a new brand name, and
' Elimina deletes by id. Diameter fields recalculate each other: a commercial diameter fills the
' outer diameter, and any change to either diameter refreshes the wall-thickness label.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti




Namespace TERMOLOG.Impianti
Public Class frmArchivioTubi

    REM # ---------------------------------- Member varibles ----------------------------------

    Private istanzaTubo As clTubo

    ''' <summary>
    ''' Mid turns 1.1 into text using the current culture and takes its second character, so this
    ''' holds "," on a culture that writes "1,1" and "." on one that writes "1.1". Declared without
    ''' a type, so it is an Object.
    ''' </summary>
    Private p_SepDec = Mid(1.1, 2, 1)     'Separatore decimale
    ''' <summary>
    ''' Only txt_KeyPress sets it, and only in edit mode. A successful save clears it.
    ''' </summary>
    Private p_Modificato As Boolean       'Flag inizializzato a True se almeno una variabile dello strumento è stata modificata
    ''' <summary>
    ''' Registra and Duplica replace it with the id of the record they write.
    ''' </summary>
    Private p_Id As Long                  'Indica l'ID del tubo da visualizzare se vale 0 allora l'oggetto deve essere inserito nell'Archivio

    REM # ---------------------------------- Constructor / Destructor ----------------------------------

    Public Sub New(ByVal _id As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        initForm(_id)

    End Sub

    REM # ---------------------------------- Form ----------------------------------

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Codes 46 and 44 are "." and ",". Either key is rewritten to the culture separator, so
        ' typing "." on a culture using "," inserts ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString().Equals(p_SepDec) Then
                e.KeyChar = p_SepDec
            End If
        End If
    End Sub

    Private Sub frmArchivioTubi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the record object when the form closes.
        istanzaTubo = Nothing 'perché l'intanza è legata al database
    End Sub

    Private Sub frmArchivioTubi_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtMarca.Focus()
    End Sub

    Private Sub txtDiametroInt_LostFocus(sender As Object, e As EventArgs) Handles txtDiametroInt.LostFocus
        ' Leaving the internal diameter fills the outer diameter from the commercial one. That
        ' change fires TextChanged, which updates the thickness.
        Calcola()
    End Sub

    ''' <summary>
    ''' Any change to either diameter refreshes the thickness label.
    ''' </summary>
    Private Sub txtDiametroEst_TextChanged(sender As Object, e As EventArgs) Handles txtDiametroEst.TextChanged, txtDiametroInt.TextChanged
        CalcolaSpessore()
    End Sub

    Private Sub txtDiametroCommerciale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtDiametroCommerciale.SelectionChangeCommitted
        Calcola()
    End Sub

    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles _
    txtMarca.GotFocus, _
    txtModello.GotFocus, _
    txtDiametroEst.GotFocus, _
    txtDiametroInt.GotFocus, _
    txtCosto.GotFocus, txtPeso.GotFocus

        ' Every handled control is a TextBox, so the cast holds. Selecting all lets typing replace
        ' the whole value.
        DirectCast(sender, TextBox).SelectAll()

    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        ' The question appears only when the flag is set, so a new record closes without asking.
        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click

        ' Registra shows its own messages, so on failure the form just stays open.
        If Not Registra() Then Exit Sub

        p_Modificato = False
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnPulisci_Click(sender As Object, e As EventArgs) Handles btnPulisci.Click

        If p_Modificato Then
            If MsgBox(My.Resources.Vuoi_abbandonare_le_modifiche_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Back to insert mode: a fresh object read with id 0, delete disabled, insertion title.
        p_Id = 0
        istanzaTubo = New clTubo
        btnElimina.Enabled = (p_Id > 0)
        istanzaTubo.readFromDB(p_Id, Nothing)
        Me.Text = My.Resources.ARCHIVIO_TUBI_Inserimento_nuov

        Pulisci()

    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        If MsgBox(My.Resources.Vuoi_eliminare_l_elemento_corr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub

        ' Deletes the row with this id from table "TubiIdro", then closes without setting
        ' DialogResult here.
        clHelperDBSqlCE.Elimina(Nothing, "TubiIdro", p_Id)
        Me.Close()

    End Sub

    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDiametroInt.KeyPress, txtCosto.KeyPress, txtPeso.KeyPress, txtDiametroEst.KeyPress
        On Error Resume Next
        ' Any key in these boxes marks an existing record as changed, even one that is then
        ' rejected.
        If p_Id > 0 Then p_Modificato = True
        ' Filters with Programma.Sep_Dec, not p_SepDec. On Error Resume Next leaves the key
        ' accepted if the helper fails.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Duplica()

    End Sub

    REM # ---------------------------------- Methods ----------------------------------

    Private Sub initForm(ByVal _id As Long)

        ' Errors are ignored for the whole setup. RiempiCombo must run before Mostra so the saved
        ' Tipo and Materiale can be matched to list items.
        On Error Resume Next
        p_Id = _id
        If p_Id = 0 Then
            Me.Text = My.Resources.ARCHIVIO_TUBI_Inserimento_nuov
        Else
            Me.Text = My.Resources.ARCHIVIO_TUBI_Modifica_elimina
        End If

        ' DropDownList stops free text, so Tipo and Materiale can only be list entries.
        cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        cmbMateriale.DropDownStyle = ComboBoxStyle.DropDownList
        txtMarca.AutoCompleteCustomSource = helper.AutoCompleta
        txtMarca.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMarca.AutoCompleteMode = AutoCompleteMode.SuggestAppend

        RiempiCombo()
        Mostra()

    End Sub

    Private Sub RiempiCombo()

        On Error Resume Next
        Varie.RiempiComboFi(txtDiametroCommerciale)

        On Error Resume Next
        Dim items As List(Of String) = Nothing
        ' MarcaModelloTipo fills items. Its entries become the Tipo choices, and the first is
        ' preselected.
        clTubo.MarcaModelloTipo(Nothing, items)
        cmbTipo.Items.Clear()
        cmbTipo.Items.AddRange(items.ToArray)
        If cmbTipo.Items.Count > 0 Then cmbTipo.SelectedIndex = 0

        cmbMateriale.Items.Clear()
        Varie.RiempiComboMateriali(cmbMateriale)
        ' With an empty material list this index raises an error, which On Error Resume Next
        ' skips.
        cmbMateriale.SelectedIndex = 0

    End Sub

    Private Sub Pulisci()

        On Error Resume Next
        RiempiCombo()
        txtMarca.Text = ""
        ' Zero is shown through the same grouped formats used for real values.
        txtDiametroInt.Text = Format(0, "#,##0")
        txtDiametroEst.Text = Format(0, "#,##0")
        txtPeso.Text = Format(0, "#,##0.00")
        txtCosto.Text = Format(0, "#,##0.00")
        Checkprf.Checked = False


    End Sub

    Private Sub Mostra()

        On Error Resume Next
        ' Clearing first means a new record shows defaults and an existing one overwrites them.
        Pulisci()

        istanzaTubo = New clTubo
        btnElimina.Enabled = (p_Id > 0)
        istanzaTubo.readFromDB(p_Id, Nothing)

        ' Insert mode keeps the cleared fields. Only a real id copies stored values into the
        ' controls.
        If p_Id = 0 Then
        Else
            Me.Text = My.Resources.ARCHIVIO_TUBI_Modifica_elimina

            cmbTipo.Text = istanzaTubo.Tipo
            cmbMateriale.Text = istanzaTubo.Materiale
            txtMarca.Text = istanzaTubo.Marca
            txtModello.Text = istanzaTubo.Modello
            txtDiametroCommerciale.Text = istanzaTubo.Diametro
            ' Diameters are shown with one decimal, weight and cost with two.
            txtDiametroInt.Text = Format(istanzaTubo.FiInt, "#,##0.0")
            txtDiametroEst.Text = Format(istanzaTubo.FiExt, "#,##0.0")
            txtPeso.Text = Format(istanzaTubo.Peso, "#,##0.00")
            txtCosto.Text = Format(istanzaTubo.Costo, "#,##0.00")
            Checkprf.Checked = istanzaTubo.Preferito

        End If

    End Sub

    Private Function Registra() As Boolean
        ' Any runtime error, such as CSng on non-numeric weight or cost, jumps to the message
        ' below and returns False.
        On Error GoTo ErroreRegistra

        If Not controlliCampi() Then Return False

        istanzaTubo.Marca = txtMarca.Text
        istanzaTubo.Modello = txtModello.Text
        istanzaTubo.Tipo = cmbTipo.Text
        istanzaTubo.Materiale = cmbMateriale.Text
        istanzaTubo.Diametro = txtDiametroCommerciale.Text
        ' CSng parses by the current culture, so "1.234,5" on an Italian culture becomes 1234.5.
        istanzaTubo.FiInt = CSng(txtDiametroInt.Text)
        istanzaTubo.FiExt = CSng(txtDiametroEst.Text)
        istanzaTubo.Peso = CSng(txtPeso.Text)
        istanzaTubo.Costo = CSng(txtCosto.Text)
        istanzaTubo.Preferito = Checkprf.Checked

        ' A zero result from writeOnDB counts as failure, with no message here.
        If istanzaTubo.writeOnDB(Nothing, False) = 0 Then Return False
        ' After writing, idDB carries the record's id, and the form switches to the edit title.
        p_Id = istanzaTubo.idDB
        Me.Text = My.Resources.ARCHIVIO_TUBI_Modifica_elimina

        Return True

ErroreRegistra:
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.ATTENZIONE)
        Return False

    End Function

    Sub Duplica()
        On Error Resume Next

        ' The copy must pass the same checks as a normal save.
        If Not controlliCampi() Then Exit Sub

        Dim s As String
        s = InputBox(txtMarca.Text, My.Resources.Duplica, My.Resources.Copia_di & txtMarca.Text)
        ' InputBox returns an empty string on Cancel, which stops the copy.
        If s = "" Then Exit Sub

        ' A new object, so istanzaTubo still refers to the record being edited. Only the brand
        ' differs from the screen values.
        Dim Tubo = New clTubo
        Tubo.pathDB = ""
        Tubo.Tipo = cmbTipo.Text
        Tubo.Materiale = cmbMateriale.Text
        Tubo.Diametro = txtDiametroCommerciale.Text
        Tubo.Marca = s
        Tubo.Modello = txtModello.Text
        Tubo.FiInt = CSng(txtDiametroInt.Text)
        Tubo.FiExt = CSng(txtDiametroEst.Text)
        Tubo.Peso = CSng(txtPeso.Text)
        Tubo.Costo = CSng(txtCosto.Text)
        Tubo.Preferito = Checkprf.Checked

        Tubo.writeOnDB(Nothing, False)
        ' The form now points at the copy's id. Errors anywhere here are skipped silently.
        p_Id = Tubo.idDB

        Me.Text = My.Resources.ARCHIVIO_TUBI_Modifica_elimina

    End Sub

    Private Function controlliCampi() As Boolean

        On Error Resume Next
        ' Starts as False. Each check shows a message, focuses the field and exits, so only the
        ' first problem is reported.
        controlliCampi = False


        If txtMarca.Text = "" Then

        End If

        If cmbTipo.Text = "" Then
            MsgBox(My.Resources.Selezionare_il_tipo, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbTipo.Focus()
            Exit Function
        End If

        ' Materiale is checked by selection, while Tipo is checked by text.
        If cmbMateriale.SelectedIndex = -1 Then
            MsgBox(My.Resources.Selezionare_il_materiale, MsgBoxStyle.Information, My.Resources.Attenzione0)
            cmbMateriale.Focus()
            Exit Function
        End If

        If txtDiametroCommerciale.Text = "" Then
            MsgBox("Digita il diametro del tubo (ad esempio 3/4"", oppure 12)", MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroCommerciale.Focus()
            Exit Function
        End If

        If txtDiametroInt.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al1, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtDiametroInt.Text) Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If

        ' Not (x > 0) rejects zero and negatives, e.g. "0" or "-3".
        If Not CDbl(txtDiametroInt.Text) > 0 Then
            MsgBox(My.Resources.Il_valore_relativo_al_diametro0, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroInt.Focus()
            Exit Function
        End If

        If txtDiametroEst.Text = "" Then
            MsgBox(My.Resources.Inserire_il_valore_relativo_al2, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtDiametroEst.Text) Then
            MsgBox(My.Resources.Inserire_un_valore_numerico_pe7, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If

        If Not CDbl(txtDiametroEst.Text) > 0 Then
            MsgBox(My.Resources.Il_valore_relativo_al_diametro1, MsgBoxStyle.Information, My.Resources.Attenzione0)
            txtDiametroEst.Focus()
            Exit Function
        End If

        controlliCampi = True

    End Function

    Private Sub Calcola()

        On Error Resume Next
        Dim de As Double = Nothing
        Dim intDiamEst As Double = 0
        If txtDiametroCommerciale.Text.Trim = "" Then Exit Sub
        ' GetDiametro turns the commercial size into an outer diameter. A result of 0 or less
        ' leaves the outer diameter as it was.
        intDiamEst = Varie.GetDiametro(txtDiametroCommerciale.Text)
        If IsNumeric(txtDiametroEst.Text) Then de = txtDiametroEst.Text

        If intDiamEst > 0 Then
            txtDiametroEst.Text = intDiamEst.ToString
        End If

    End Sub

    Private Sub CalcolaSpessore()
        On Error Resume Next

        Dim supp_1 As String = "mm (s={0} mm)"
        Dim de As Double = Nothing
        Dim di As Double = Nothing
        Dim s As Double = Nothing

        ' An unparsed field stays 0 and fails the check below.
        If IsNumeric(txtDiametroEst.Text) Then de = txtDiametroEst.Text
        If IsNumeric(txtDiametroInt.Text) Then di = txtDiametroInt.Text

        ' Thickness is half the diameter difference. For de 26.9 and di 21.7: 5.2 / 2 = 2.6, which
        ' "N0" rounds to 3, so the label shows "mm (s=3 mm)".
        If de > 0 AndAlso di > 0 AndAlso de > di Then
            s = de - di
            s /= 2
            Label4.Text = String.Format(supp_1, s.ToString("N0"))
        Else
            Label4.Text = "mm"
        End If

    End Sub

    Private Sub cmbTipo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipo.SelectionChangeCommitted

        On Error Resume Next

        ' Lowercasing makes the matching case-insensitive.
        Dim tmp = cmbTipo.Text.ToLower

        ' Select Case True takes the first true case, so "pex multistrato" gives "PEX" through the
        ' "pex" case. A Tipo with no match leaves Materiale unchanged.
        Select Case True

            Case tmp.Contains("pead")
                cmbMateriale.Text = "PEad"

            Case tmp.Contains("pex")
                cmbMateriale.Text = "PEX"

            Case tmp.Contains("acciaio dolce")
                cmbMateriale.Text = "Acciaio"

            Case tmp.Contains("acciaio")
                cmbMateriale.Text = "Acciaio"

            Case tmp.Contains("multistrato")
                cmbMateriale.Text = "PEX"

            Case tmp.Contains("rame")
                cmbMateriale.Text = "Rame"

            Case Else

        End Select

    End Sub

End Class
End Namespace

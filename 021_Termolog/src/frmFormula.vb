' Edits one formula record: the form gets a record id, loads that formula into its controls when
' shown, and writes the controls back on OK. Shown calls Mostra to load the record; if Duplica is
' set, the id is then reset to 0 and the name gets a copy prefix, so Registra writes with Id 0. OK
' checks the name and that at least one of A–D is nonzero before Registra builds a Formula from
' the controls and calls writeOnDB. Key handlers turn point or comma into the program's decimal
' separator and filter the coefficient boxes, while the checkbox and combo handlers allow Leggera
' only with Doppia checked and type index 0.
Imports TERMOLOG.Strumenti

Public Class frmFormula
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Id of the record to load and the Id written back; 0 makes Mostra load nothing.
    ''' </summary>
    Private Property pId As Integer
    Public Property Duplica As Boolean
    Private Property pNomeDB As String
    Public Sub New(ByVal nomeDB As String, ByVal id As Integer)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        pNomeDB = nomeDB
        pId = id
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim DBA As Double, DBB As Double, DBC As Double, DBD As Double


        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If
        ' Non-numeric text leaves the coefficient at 0, so A blank and B "2" still passes the
        ' check below.
        If IsNumeric(txtA.Text) Then
            DBA = CDbl(txtA.Text)
        End If
        If IsNumeric(txtB.Text) Then
            DBB = CDbl(txtB.Text)
        End If
        If IsNumeric(txtC.Text) Then
            DBC = CDbl(txtC.Text)
        End If
        If IsNumeric(txtD.Text) Then
            DBD = CDbl(txtD.Text)
        End If
        ' All four at zero, whether typed as 0 or not numeric, means no usable coefficient, so
        ' nothing is saved.
        If DBA = 0 And DBB = 0 And DBC = 0 And DBD = 0 Then
            MsgBox(My.Resources.Almeno_uno_dei_parametri_deve_, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtA.Focus()
            Exit Sub
        End If


        ' Registra gives False when the write fails; writeOnDB logs the error itself.
        Dim registrato As Boolean = Registra()
        If Not registrato Then
            MsgBox(My.Resources.Errore, MsgBoxStyle.Critical, My.Resources.Attenzione)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmFormula_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Label6.Text = My.Resources.Formato_A_LOG_massa_B_LOG_d_C_
    End Sub

    Private Sub frmFormula_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        Call Mostra()
        If Duplica Then
            ' Mostra has already filled the fields from the source record, so zeroing pId makes
            ' Registra write them with Id 0 rather than the source's Id.
            pId = 0
            txtNome.Text = "Copia di " & (txtNome.Text)
        End If


        txtNome.Focus()
    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If txtNome.Focused Then Exit Sub
        If txtValida.Focused Then Exit Sub
        ' Codes 46 and 44 are '.' and ','; either becomes Programma.Sep_Dec. The name and Valida
        ' boxes are skipped above because they hold free text.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If

        End If
    End Sub

    Public Sub Mostra()
        On Error Resume Next
        ' Index 0 is the default type, which a new record (pId 0) keeps because it leaves right
        ' after.
        cmbTipo.SelectedIndex = 0

        If pId = 0 Then Exit Sub

        Dim formula As New Archivi.Elementi.Formula
        ' readFromDB logs its own errors and gives 0 when the formula could not be read.
        If formula.readFromDB(pId, Nothing) = 0 Then
            MsgBox(My.Resources.Errore, MsgBoxStyle.Critical, My.Resources.Attenzione)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        txtNome.Text = formula.Nome
        txtA.Text = formula.A
        txtB.Text = formula.B
        txtC.Text = formula.C
        txtD.Text = formula.D
        txtValida.Text = formula.Valida

        ' Ln True maps to index 1, and Registra maps index 1 back to Ln True.
        If formula.Ln = True Then
            cmbTipo.SelectedIndex = 1
        Else
            cmbTipo.SelectedIndex = 0
        End If
        chkDoppia.Checked = formula.Doppia
        chkLeggera.Checked = formula.Leggera
        chkDoppia.Enabled = (cmbTipo.SelectedIndex = 0)
        ' Leggera is usable only with type index 0 and Doppia checked.
        chkLeggera.Enabled = (cmbTipo.SelectedIndex = 0) And chkDoppia.Checked
    End Sub
    Public Function Registra() As Boolean
        Dim f As New Archivi.Elementi.Formula
        f.Nome = txtNome.Text
        If IsNumeric(txtA.Text) Then f.A = CDbl(txtA.Text)
        If IsNumeric(txtB.Text) Then f.B = CDbl(txtB.Text)
        If IsNumeric(txtC.Text) Then f.C = CDbl(txtC.Text)
        If IsNumeric(txtD.Text) Then f.D = CDbl(txtD.Text)
        f.Valida = txtValida.Text
        f.Ln = cmbTipo.SelectedIndex = 1
        f.Id = pId
        f.Doppia = chkDoppia.Checked
        f.Leggera = chkLeggera.Checked
        ' A nonzero result from writeOnDB counts as success.
        Return f.writeOnDB(Nothing) <> 0
    End Function
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress

        ' Setting Handled to True drops the key; the Decimali helper decides, given the box's
        ' current text and the trimmed separator.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))

    End Sub

    Private Sub chkDoppia_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoppia.CheckedChanged, chkLeggera.CheckedChanged
        On Error Resume Next
        ' A non-empty Tag marks a change made by this handler: the Else branch sets chkLeggera.Tag
        ' to "A" while unchecking it, so the CheckedChanged event that raises exits here.
        If sender.tag <> "" Then Exit Sub
        If chkDoppia.Checked Then
            chkLeggera.Enabled = True
        Else
            chkLeggera.Enabled = False
            chkLeggera.Tag = "A"
            chkLeggera.Checked = False
            chkLeggera.Tag = ""
        End If

    End Sub

    Private Sub cmbTipo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipo.SelectionChangeCommitted
        On Error Resume Next
        ' Choosing index 1 disables both boxes but keeps their checked states, which Registra
        ' still saves.
        chkLeggera.Enabled = (cmbTipo.SelectedIndex = 0)
        chkDoppia.Enabled = (cmbTipo.SelectedIndex = 0)

    End Sub
End Class

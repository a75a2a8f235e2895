' Edits one numeric value, Gint, where 999 means "not declared". The caller sets Gint before
' showing the dialog, and on Shown, Mostra copies it into the text box and picks the matching
' combo entry. The combo selection shows or hides the input. OK stores the text back into Gint
' through Registra and closes only if that succeeds, while Cancel closes and leaves Gint
' unchanged.
Imports TERMOLOG.Strumenti
Public Class frmDiagnosi_TempImm
    Inherits RensaTra.LogicalForm
    Public Property Modificato As Boolean
    Public Property Gint As Double
#Region " Costruttore "
    Public Property Replica As Boolean
        Get
            Return CheckBoxX1.Checked
        End Get
        Set(value As Boolean)
            CheckBoxX1.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Shows or hides the same checkbox whose state Replica reads and writes.
    ''' </summary>
    Public Property PermettiReplica As Boolean
        Get
            Return CheckBoxX1.Visible
        End Get
        Set(value As Boolean)
            CheckBoxX1.Visible = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub frmDiagnosi_Hum_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        Mostra()
        txtTImm.Focus()
    End Sub

#End Region
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Codes 46 and 44 are period and comma, so either key is turned into the program's decimal
        ' separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If Registra() = False Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtHum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTImm.KeyPress
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, txtTImm.Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub InitForm()
    End Sub
    Private Sub Mostra()
        txtTImm.Text = Gint.ToString
        ' Setting SelectedIndex fires ComboBoxEx1_SelectedIndexChanged, so 999 hides the input and
        ' any other value shows it.
        If Gint = 999 Then
            ComboBoxEx1.SelectedIndex = 0
        Else
            ComboBoxEx1.SelectedIndex = 1
        End If
    End Sub
    Private Function Registra() As Boolean
        On Error Resume Next
        ' The text converts to Double with the current culture. If it fails, Gint keeps its old
        ' value and the dialog stays open.
        Gint = txtTImm.Text
        If Err.Number <> 0 Then Return False
        Return True
    End Function

    Private Sub ComboBoxEx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEx1.SelectedIndexChanged
        Select Case ComboBoxEx1.SelectedIndex
            Case 0 'Non dichiarata
                Label1.Visible = False
                Label11.Visible = False
                txtTImm.Visible = False
                ' Writing 999 here means Registra later stores 999 in Gint for "not declared".
                txtTImm.Text = 999
            Case 1 'Dichiarata
                Label1.Visible = True
                Label11.Visible = True
                txtTImm.Visible = True
        End Select
    End Sub

    Private Sub txtTImm_TextChanged(sender As Object, e As EventArgs) Handles txtTImm.TextChanged
        ' Val reads only the leading number, so typing "999" or "-999" both switch to "not
        ' declared", which resets the text to 999.
        If Math.Abs(Val(txtTImm.Text)) = 999 Then
            ComboBoxEx1.SelectedIndex = 0
        End If
    End Sub
End Class

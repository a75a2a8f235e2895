' Dialog for editing two grid spacings, which the caller reads through grigliax and grigliay after
' OK, plus the square-grid flag in ClGlobal.edificio.GridQuad. While the square option is checked,
' the second box is disabled and mirrors the first. On OK, non-positive spacings are reset to 0.05
' and the flag is written back; Cancel leaves GridQuad untouched.
Imports RensaTra
Imports TERMOLOG.Archivi
Namespace TERMOLOG.IG
Public Class frmGriglia
    Inherits LogicalForm

    Public ReadOnly Property grigliax() As Single
        Get
            On Error Resume Next
            ' The text is converted implicitly to Single; On Error Resume Next suppresses
            ' conversion errors.
            Return TextBox1.Text
        End Get
    End Property
    Public ReadOnly Property grigliay() As Single
        Get
            On Error Resume Next
            Return TextBox2.Text
        End Get
    End Property
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Prefills both boxes with the current spacings.
    ''' </summary>
    Sub New(ByVal dx As Single, ByVal dy As Single)
        ' chiamata determinata
        InitializeComponent()

        ' aggiunge qualsiasi opzione di inizializzazione dopo la chiamata di InitializeComponent().


        TextBox1.Text = dx
        TextBox2.Text = dy

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        Dim dx As Single = TextBox1.Text
        Dim dy As Single = TextBox2.Text

        ' A non-positive spacing becomes 0.05, so entering -1 in TextBox1 makes grigliax return
        ' 0.05; the new value is written to the text, which is what the properties read.
        If dx <= 0 Then TextBox1.Text = 0.05
        If dy <= 0 Then TextBox2.Text = 0.05
        ' GridQuad is written only here, so Cancel keeps the building's previous setting.
        ClGlobal.edificio.GridQuad = CheckBoxX1.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmGriglia_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Tag "A" marks a programmatic change, so CheckBoxX1_CheckedChanged returns early and does
        ' not copy TextBox1 into TextBox2 while the saved flag is loaded.
        Me.CheckBoxX1.Tag = "A"
        Me.CheckBoxX1.Checked = ClGlobal.edificio.GridQuad
        Me.CheckBoxX1.Tag = ""

        ' Abilita is called directly because the guarded handler skipped it.
        Abilita()
        TextBox1.Focus()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Resets both spacings to the 0.05 default.
        TextBox1.Text = 0.05
        TextBox2.Text = 0.05
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged
        On Error Resume Next

        If Me.CheckBoxX1.Tag = "A" Then Exit Sub
        Abilita()
        If Me.CheckBoxX1.Checked Then
            ' Switching to square copies X into Y; for example, 0.1 and 0.2 become 0.1 and 0.1.
            TextBox2.Text = TextBox1.Text
        End If

    End Sub
    Private Sub Abilita()
        TextBox2.Enabled = Not CheckBoxX1.Checked
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Keeps Y in step with X while the square option is on.
        If Me.CheckBoxX1.Checked Then TextBox2.Text = TextBox1.Text
    End Sub
End Class
End Namespace

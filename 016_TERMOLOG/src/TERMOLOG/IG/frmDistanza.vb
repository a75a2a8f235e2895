' Modal dialog that collects a single nonzero number in txtDistanza and exposes it through Angolo.
' Keystrokes in the box are filtered by a shared helper, and the period and comma keys are mapped
' to the program's decimal separator. OK closes with DialogResult.OK only after the value passes
' validation; Cancel closes with DialogResult.Cancel.
Imports RensaTra
Namespace TERMOLOG.IG
Public Class frmDistanza
    Inherits LogicalForm
    Private nf As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI(), "ruota.txt")

    Public Property Angolo() As Double
        Get
            On Error Resume Next
            ' The text is converted implicitly to Double, and On Error Resume Next suppresses a
            ' conversion error instead of passing it to the caller.
            Return txtDistanza.Text
        End Get
        Set(ByVal value As Double)
            On Error Resume Next
            txtDistanza.Text = value
        End Set
    End Property
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDistanza.KeyPress
        ' Handled receives the helper's result, so a True return drops the keystroke before it
        ' reaches the box.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' A non-numeric entry and a zero both keep the dialog open with focus back on the box; for
        ' example "abc" fails here and "0" fails the next test.
        If Not IsNumeric(txtDistanza.Text) Then
            MsgBox(My.Resources.Inserisci_una_distanza, MsgBoxStyle.Information, "TERMOLOG")
            txtDistanza.Focus()

        ElseIf CSng(txtDistanza.Text) = 0 Then
            MsgBox(My.Resources.Inserisci_una_distanza, MsgBoxStyle.Information, "TERMOLOG")
            txtDistanza.Focus()

        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmDistanza_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and comma; either is replaced by
        ' Strumenti.Programma.Sep_Dec so both keys enter the configured separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

    Private Sub frmDistanza_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus is set on Shown rather than Load because a control can take focus only once the
        ' form is visible.
        Me.txtDistanza.Focus()
    End Sub
End Class
End Namespace

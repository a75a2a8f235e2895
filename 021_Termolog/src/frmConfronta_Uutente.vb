''' <summary>
''' Dialog that accepts one positive number typed in TextBox1. On OK the text is converted to
''' Double. A value of zero or less shows a message and refocuses the box instead of closing. A
''' failed conversion leaves the variable at 0, so it is rejected the same way. A typed period or
''' comma is replaced by the character from Strumenti.Programma.Sep_Dec.
''' </summary>
Public Class frmConfronta_Uutente
  Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    On Error Resume Next

    Dim Uutente As Double

    Uutente = TextBox1.Text

    If Uutente <= 0 Then
      MsgBox(My.Resources.Valore_non_accettabile, MsgBoxStyle.Information, My.Resources.Attenzione)
      TextBox1.Focus()
      Exit Sub
    End If
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    On Error Resume Next

    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
        e.KeyChar = CChar(Strumenti.Programma.Sep_Dec())
      End If
    End If
  End Sub

  Public Sub New()

    InitializeComponent()
  End Sub

  Private Sub frmConfronta_Uutente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    TextBox1.Focus()

  End Sub

End Class

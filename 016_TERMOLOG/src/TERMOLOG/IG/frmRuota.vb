' Shows a dialog that asks for an angle, prefilled from a text file in the INI folder, and saves
' the confirmed value back to that file on OK. On Load, mostra reads the file only while
' MostraDefault is still true. Setting Angolo from outside clears that flag, so a value supplied
' by the caller is not overwritten by the saved one.
Imports System.IO

Namespace TERMOLOG.IG
Public Class frmRuota
    Private nf As String = Path.Combine(Strumenti.Programma.Folder_INI(), "ruota.txt")
    Public Property Angolo() As Double
        Get
            On Error Resume Next
            ' If the text won't convert, Resume Next skips the Return and the getter yields 0.
            Return CType(txtAngolo.Text, Double)
        End Get
        Set(ByVal value As Double)
            On Error Resume Next
            MostraDefault = False
            txtAngolo.Text = CStr(value)
        End Set
    End Property


    Public Property MostraDefault() As Boolean = True

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAngolo.KeyPress
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec())))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Non-numeric text becomes "0" so registra always writes a number.
        If Not IsNumeric(txtAngolo.Text) Then txtAngolo.Text = "0"

        registra()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRuota_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mostra()

    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Both '.' (46) and ',' (44) are mapped to the program's decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString().Equals(Strumenti.Programma.Sep_Dec()) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec())
            Else
            End If

        End If
    End Sub

    Private Sub frmRuota_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        txtAngolo.Focus()
    End Sub

    Private Sub mostra()
        On Error Resume Next
        If MostraDefault AndAlso File.Exists(nf) Then
            ' Val reads only the leading number, using '.' whatever the culture, so the value
            ' written by Str reads back unchanged.
            txtAngolo.Text = CStr(Val(File.ReadAllText(nf)))
        End If
    End Sub

    Private Sub registra()
        On Error Resume Next
        ' Str puts a leading space before non-negative numbers, so it is trimmed.
        My.Computer.FileSystem.WriteAllText(nf, Str(Angolo).Trim, False)
    End Sub

End Class
End Namespace

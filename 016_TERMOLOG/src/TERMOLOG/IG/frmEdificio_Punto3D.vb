' Dialog that collects three values in txtX, txtY and txtZ, either as a 3D point or, when
' ModoTrasla is set, as a translation offset with relabelled fields, with either key press '.' or
' ',' turned into the program's decimal separator.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Namespace TERMOLOG.IG
Public Class frmEdificio_Punto3D
    ''' <summary>
    ''' Read only in the Shown handler, so it must be set before the form is displayed.
    ''' </summary>
    Public Property ModoTrasla As Boolean

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are '.' and ','; either one becomes Programma.Sep_Dec.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub

    Private Sub frmEdificio_Punto3D_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If ModoTrasla Then
            Me.Text = My.Resources.Resources.Trasla_copertura
            Label1.Text = My.Resources.Resources.Trasla_in_X & "Δx"
            Label2.Text = My.Resources.Resources.Trasla_in_Y & "Δy"
            Label3.Text = My.Resources.Resources.Trasla_in_Z & "Δz"
            txtX.Focus()
        Else
            ' Point mode starts input on the Z field rather than X.
            txtZ.Focus()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtX.KeyPress, txtY.KeyPress, txtZ.KeyPress
        ' Allows only decimal numbers, "-" and control keys.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub
End Class
End Namespace

''' <summary>
''' Dialog that asks for one temperature: callers set and read Temp and check DialogResult, which
''' the OK and Cancel buttons set before closing. Focus starts in the text box, and period or comma
''' keystrokes are turned into the program's decimal separator.
''' </summary>
Public Class frmPompaDiCalore_NuovaT
    Inherits RensaTra.LogicalForm



    Public Property Temp() As Double
        Get
            Dim t As Double
            ' Empty or unparseable text leaves t at zero, so Temp returns 0 rather than raising an
            ' error.
            Double.TryParse(txtTemp.Text, t)
            Return t
        End Get
        Set(ByVal value As Double)
            txtTemp.Text = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmPompaDiCalore_NuovaT_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtTemp.Focus()
    End Sub
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        On Error Resume Next

        ' ASCII 46 is a period and 44 a comma, so typing 21.5 or 21,5 both end up using
        ' Strumenti.Programma.Sep_Dec.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec

            End If
        End If
    End Sub
End Class

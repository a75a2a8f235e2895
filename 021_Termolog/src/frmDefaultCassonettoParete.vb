' Dialog for two default heights, "cassonetto" and "parete", kept in a text file as "hCass|hPar".
' When shown, Mostra fills the text boxes from that file. OK runs Registra, which saves the values
' and copies them into the two properties for the caller. Cancel closes the dialog without saving.
Imports TERMOLOG.Strumenti
Public Class frmDefaultCassonettoParete

    Private nf As String = IO.Path.Combine(Programma.Folder_INI(), "default_cassonetto_parete.txt")
    Private Sub frmSetupTerreno_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call Mostra()
        txtHCass.Focus()
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        'PER EVITARE EVENTUALI CONFLITTI CON IMPOSTAZIONI REGIONALI IN WINDOWS
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub

    Private Sub txtLambda_Terreno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHCass.KeyPress, txtHPar.KeyPress
        ' Setting Handled to True drops the key; Decimali decides which keys to drop.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Call Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Registra()
        ' Any failure here, such as a failed write, is skipped, and the properties are still set.
        On Error Resume Next
        Dim strSalva As String = ""

        Dim hCass As Double
        ' Text that isn't numeric falls back to 0.3 and 1, the same defaults Mostra uses.
        If IsNumeric(txtHCass.Text) = True Then
            hCass = CType(txtHCass.Text, Double)
        Else
            hCass = 0.3
        End If
        Dim hPar As Double
        If IsNumeric(txtHPar.Text) = True Then
            hPar = CType(txtHPar.Text, Double)
        Else
            hPar = 1
        End If
        ' Str always writes '.' as the decimal point and adds a leading space, which Trim removes.
        ' For example, 1.5 is saved as "1.5", and Val in Mostra reads it back the same way.
        System.IO.File.WriteAllText(nf, Str(hCass).Trim & "|" & Str(hPar).Trim)
        Me.hCassonetto = hCass
        Me.hParete = hPar
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If System.IO.File.Exists(nf) Then
            Dim s As String = System.IO.File.ReadAllText(nf)
            ' If the file has no "|", the index (1) on the next line fails under Resume Next, so
            ' txtHPar keeps its old text.
            txtHCass.Text = Val(s.Split(CChar("|"))(0))
            txtHPar.Text = Val(s.Split(CChar("|"))(1))
        Else
            txtHCass.Text = 0.3
            txtHPar.Text = 1
        End If
    End Sub

    ''' <summary>
    ''' Only Registra sets these properties, so after Cancel they keep their earlier values.
    ''' </summary>
    Public Property hCassonetto As Double

    Public Property hParete As Double

End Class

' Lets the user pick which building surfaces a structure belongs to, stored as a
' semicolon-separated string in Struttura.Grafica.Gruppo. When the form is shown, the stored value
' is loaded into a token editor offering the five facade and roof choices. On OK it is written
' back to Struttura, which the caller must set before showing the form.
Namespace TERMOLOG.IG
Public Class frmEdificio_Gruppo

    Public Property Struttura As Archivi.ElementiGrafici.Struttura

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Focus, refresh and DoEvents run before Registra, so the editor's text is read only after
        ' these UI updates are processed.
        OK_Button.Focus()
        TokenEditor1.Refresh()
        System.Windows.Forms.Application.DoEvents()
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Mostra()
        On Error Resume Next

        TokenEditor1.Tokens.Clear()
        If TokenEditor1.Tokens.Count = 0 Then
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata N"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata S"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata W"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata E"))
            TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Copertura"))
        End If

        ' An empty group leaves the five choices offered with none selected.
        If Struttura.Grafica.Gruppo = "" Then
            Exit Sub
        End If

        ' For example, "Facciata N;;Copertura" splits into three entries; the empty middle one is
        ' skipped, selecting two tokens.
        Dim arr() As String
        arr = Struttura.Grafica.Gruppo.Split(";"c)
        For I As Integer = 0 To arr.Length - 1
            If arr(I) = "" Then
                Continue For
            End If
            TokenEditor1.SelectedTokens.Add(New DevComponents.DotNetBar.Controls.EditToken(arr(I)))
        Next
    End Sub

    Private Sub Registra()
        On Error Resume Next
        ' Mostra reads this value back by splitting on semicolons.
        Struttura.Grafica.Gruppo = TokenEditor1.Text

    End Sub

    Private Sub frmEdificio_Gruppo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Mostra()
    End Sub

End Class
End Namespace

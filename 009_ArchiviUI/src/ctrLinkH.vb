''' <summary>
''' A link-style control that shows its text both on LinkLabel1 and on btnNuovaCaldaia, where it
''' gets a "⛊ " prefix. Clicking the label or the button, or releasing the left mouse button on the
''' symbol, raises SelectedChanged and then sets Selected to True. When selected, the symbol and
''' button text turn dark; when not selected, they turn gray. Nothing in this control sets Selected
''' back to False.
''' </summary>
Public Class ctrLinkH
    Public Event SelectedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim pSelezionato As Boolean
    Public Property Selected As Boolean
        Get
            Selected = pSelezionato
        End Get
        Set(value As Boolean)
            pSelezionato = value
            If pSelezionato Then
                SymbolBox1.SymbolColor = Color.FromArgb(64, 64, 64)
                btnNuovaCaldaia.TextColor = Color.FromArgb(64, 64, 64)
            Else
                SymbolBox1.SymbolColor = Color.Gray
                btnNuovaCaldaia.TextColor = Color.Gray
            End If
        End Set
    End Property
    Public Property Testo As String
        Get
            Testo = LinkLabel1.Text
        End Get
        Set(value As String)
            LinkLabel1.Text = value
            ' value must not be Nothing, because StartsWith is called on it. A value that already
            ' starts with ⛊ is used as it is, so the prefix is never doubled.
            If value.StartsWith("⛊") = False Then
                btnNuovaCaldaia.Text = "⛊ " & value
            Else
                btnNuovaCaldaia.Text = value
            End If

        End Set
    End Property

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The event is raised before Selected is set, so handlers still see the previous Selected
        ' value.
        RaiseEvent SelectedChanged(Me, New EventArgs)
        Selected = True
    End Sub

    Private Sub SymbolBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles SymbolBox1.MouseUp
        If e.Button = MouseButtons.Left Then
            RaiseEvent SelectedChanged(Me, New EventArgs)
            Selected = True
        End If

    End Sub

    Private Sub btnNuovaCaldaia_Click(sender As Object, e As EventArgs) Handles btnNuovaCaldaia.Click
        RaiseEvent SelectedChanged(Me, New EventArgs)
        Selected = True
    End Sub
End Class

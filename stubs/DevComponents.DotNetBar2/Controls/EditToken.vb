' Stand-in for DevComponents.DotNetBar.Controls.EditToken: one token (value and shown text) of a TokenEditor.
Namespace DevComponents.DotNetBar.Controls
    Public Class EditToken
        Public Property Value As String
        Public Property Text As String

        Public Sub New(value As String)
            Me.Value = value
            Text = value
        End Sub
    End Class
End Namespace

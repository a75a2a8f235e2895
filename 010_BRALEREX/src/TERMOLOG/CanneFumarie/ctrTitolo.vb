' Shows Label1's text as the Titolo property, read and written directly.
Namespace TERMOLOG.CanneFumarie
Public Class ctrTitolo
    Public Property Titolo() As String
        Get
            Return Me.Label1.Text
        End Get
        Set(ByVal value As String)
            Me.Label1.Text = value
        End Set
    End Property
End Class
End Namespace

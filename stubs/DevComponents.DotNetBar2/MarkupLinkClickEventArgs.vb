' Stand-in for DevComponents.DotNetBar.MarkupLinkClickEventArgs: the link of a text-markup label that was clicked.
Namespace DevComponents.DotNetBar
    Public Class MarkupLinkClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property Name As String
        Public ReadOnly Property HRef As String

        Public Sub New(name As String, href As String)
            Me.Name = name
            Me.HRef = href
        End Sub
    End Class
End Namespace

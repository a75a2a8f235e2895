''' <summary>
''' The customer's own area of the maker's site (address given by the caller), in the program's browser window.
''' </summary>
Public Class frmMyLogical
    Inherits frmYouTube

    Public Sub New(ByVal indirizzo As String)
        MyBase.New()
        url = indirizzo
        Text = "My area"
    End Sub

End Class

Imports Microsoft.Web.WebView2.WinForms

''' <summary>
''' Browser panel of frmWeb: a WebView2 filling the control; Naviga opens an address in it.
''' </summary>
Public Class ctrWeb
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly browser As New WebView2 With {.Dock = DockStyle.Fill}

    Public Sub New()
        Me.Controls.Add(browser)
    End Sub

    Public Sub Naviga(url As String)
        If String.IsNullOrEmpty(url) Then Return
        browser.Source = New Uri(url)
    End Sub

End Class

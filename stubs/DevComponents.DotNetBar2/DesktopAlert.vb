' Stand-in for DevComponents.DotNetBar.DesktopAlert: the desktop notices; BeforeAlertDisplayed is raised with the
' DesktopAlertWindow about to show (Show(text) makes one and shows it).
Namespace DevComponents.DotNetBar
    Public NotInheritable Class DesktopAlert
        Public Shared Event BeforeAlertDisplayed As EventHandler

        Public Shared Sub Show(text As String)
            Dim w As New DesktopAlertWindow With {.Text = text}
            RaiseEvent BeforeAlertDisplayed(w, EventArgs.Empty)
            w.Show()
        End Sub
    End Class
End Namespace

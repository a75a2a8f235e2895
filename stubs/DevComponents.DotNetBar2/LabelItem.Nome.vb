' Stand-in for DevComponents.DotNetBar.LabelItem (continued): made with its name and text (the main window's envelope menus).
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub
    End Class
End Namespace

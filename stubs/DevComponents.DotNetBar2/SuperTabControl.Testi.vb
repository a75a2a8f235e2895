' Stand-in for DevComponents.DotNetBar.SuperTabControl (continued): a localizable designer gives the tabs and buttons their
' texts after adding them, so the strip shows them again when its window is made.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ShowTabs()
            AddHandler System.Windows.Forms.Application.Idle, AddressOf Aggiorna
        End Sub
    End Class
End Namespace

' Stand-in for DevComponents.DotNetBar.ButtonX (continued): PerformClick clicks the button, also on a form not shown yet (a
' Windows Forms Button clicks only when it can take the focus: 017's frmView chooses its category by a click as it is made).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Shadows Sub PerformClick()
            If Enabled Then OnClick(EventArgs.Empty)
        End Sub
    End Class
End Namespace

' Stand-in for DevComponents.DotNetBar.ApplicationButton (continued): clicked, it opens its backstage tab over the window (the
' file commands, the options), and closes it when clicked again or when the program sets Expanded to False.
Namespace DevComponents.DotNetBar
    Partial Public Class ApplicationButton
        Private _aperto As Boolean

        Public Shadows Property Expanded As Boolean
            Get
                Return _aperto
            End Get
            Set(value As Boolean)
                _aperto = value
                MyBase.Expanded = value
                If BackstageTab Is Nothing Then Return
                BackstageTab.Visible = value
                If value Then BackstageTab.BringToFront()
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Expanded = Not Expanded
        End Sub
    End Class
End Namespace

' Stand-in for Syncfusion.WinForms.Controls.Styles.FormStyleInfo: an SfForm's style, holding its title bar style.
Namespace Syncfusion.WinForms.Controls
    Public Class FormStyleInfo
        Public ReadOnly Property TitleBar As New TitleBarStyleInfo
    End Class
End Namespace

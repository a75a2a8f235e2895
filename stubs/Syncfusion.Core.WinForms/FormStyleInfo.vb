' Stand-in for Syncfusion.WinForms.Controls.Styles.FormStyleInfo: an SfForm's style, holding its title bar style.
Namespace Syncfusion.WinForms.Controls
    Public Class FormStyleInfo
        Public ReadOnly Property TitleBar As New TitleBarStyleInfo
        Public Property Border As New System.Drawing.Pen(System.Drawing.Color.Gray, 1)
    End Class
End Namespace

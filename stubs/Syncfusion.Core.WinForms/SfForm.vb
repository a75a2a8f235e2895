' Stand-in for Syncfusion.WinForms.Controls.SfForm: a Windows Forms Form whose title bar style is kept (the system draws the title bar).
Namespace Syncfusion.WinForms.Controls
    Public Class SfForm
        Inherits System.Windows.Forms.Form

        Public ReadOnly Property Style As New FormStyleInfo
    End Class
End Namespace

' Stand-in for Syncfusion.Windows.Forms.Tools.TabPageAdvClosingEventArgs: a page about to close from its tab's close box; Cancel keeps it.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabPageAdvClosingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property TabPageAdv As TabPageAdv

        Public Sub New(page As TabPageAdv)
            TabPageAdv = page
        End Sub
    End Class
End Namespace

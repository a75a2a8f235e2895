' Stand-in for Syncfusion.Windows.Forms.Tools.StatusStripButton: a button of a status strip (a ToolStripButton, Checked and CheckOnClick included).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StatusStripButton
        Inherits System.Windows.Forms.ToolStripButton
    End Class
End Namespace

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenu_Text_InsertTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu_Text_TableProperties As System.Windows.Forms.ToolStripMenuItem
End Class

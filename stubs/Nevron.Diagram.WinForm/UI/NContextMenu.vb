' Stand-in for Nevron.UI.WinForm.Controls.NContextMenu: a context menu whose Commands are its entries.
Namespace Nevron.UI.WinForm.Controls
    Public Class NContextMenu
        Inherits ContextMenuStrip

        Public ReadOnly Property Commands As ToolStripItemCollection
            Get
                Return Items
            End Get
        End Property
    End Class
End Namespace

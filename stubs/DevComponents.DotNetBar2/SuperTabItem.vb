' Stand-in for DevComponents.DotNetBar.SuperTabItem: a tab of a SuperTabControl, with the panel it shows and its fonts and colours.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItem
        Inherits BaseItem

        Public Property AttachedControl As System.Windows.Forms.Control
        Public Property Image As System.Drawing.Image
        Public Property TabFont As System.Drawing.Font
        Public Property SelectedTabFont As System.Drawing.Font
        Public ReadOnly Property TabColor As New SuperTabItemColorTable()
        Public Property KeyTips As String
        Public Property FixedTabSize As System.Drawing.Size
    End Class
End Namespace

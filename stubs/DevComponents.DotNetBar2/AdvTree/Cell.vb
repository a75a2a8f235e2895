' Stand-in for DevComponents.AdvTree.Cell: a column of a node: its text, its style, an item it hosts (a check box ...).
Namespace DevComponents.AdvTree
    Public Class Cell
        Public Property Text As String
        Public Property StyleNormal As DotNetBar.ElementStyle
        Public Property HostedItem As DotNetBar.BaseItem
        Public Property Checked As Boolean

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class
End Namespace

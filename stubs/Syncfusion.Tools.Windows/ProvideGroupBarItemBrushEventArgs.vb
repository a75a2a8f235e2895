' Stand-in for Syncfusion.Windows.Forms.Tools.ProvideGroupBarItemBrushEventArgs: asks for the brush of a group bar
' item's header (Item is the item's position, as GroupBar.SelectedItem).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class ProvideGroupBarItemBrushEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As Integer
        Public Property BackgroundBrush As System.Drawing.Brush

        Public Sub New(item As Integer)
            Me.Item = item
        End Sub
    End Class
End Namespace

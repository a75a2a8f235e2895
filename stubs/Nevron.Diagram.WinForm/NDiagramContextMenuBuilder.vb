' Stand-in for Nevron.Diagram.WinForm.NDiagramContextMenuBuilder: builds the context menu for an object of the view; CreateCommand makes the entry of one of the view's button commands.
Namespace Nevron.Diagram.WinForm
    Public Class NDiagramContextMenuBuilder
        Friend View As NDrawingView

        Public Overridable Function BuildContextMenu(obj As Object) As UI.WinForm.Controls.NContextMenu
            Return New UI.WinForm.Controls.NContextMenu()
        End Function

        ''' <summary>A menu entry running the view's command with this id (a disabled entry when the view has none).</summary>
        Protected Function CreateCommand(id As Integer, beginGroup As Boolean) As ToolStripMenuItem
            Dim command As Commands.NDiagramButtonCommand = View?.ButtonCommands.FirstOrDefault(Function(c) c.Id = id)
            If command Is Nothing Then Return New ToolStripMenuItem("#" & id) With {.Enabled = False}
            Dim item As New ToolStripMenuItem(command.Text) With {.ToolTipText = command.TooltipText}
            Dim images As GraphicsCore.NCustomImageList = Nothing
            Dim index As Integer
            If command.GetImageInfo(images, index) Then item.Image = images.GetImage(index)
            AddHandler item.Click, Sub() command.Execute()
            Return item
        End Function
    End Class
End Namespace

' Stand-in for Nevron.Diagram.WinForm.Commands.NDiagramButtonCommand: a command with range, id, text and tooltip, shown as a menu entry and run by Execute.
Namespace Nevron.Diagram.WinForm.Commands
    Public MustInherit Class NDiagramButtonCommand
        Friend ReadOnly Range As NDiagramCommandRange
        Friend ReadOnly Id As Integer
        Friend ReadOnly Text As String
        Friend ReadOnly TooltipText As String

        Protected Sub New(range As NDiagramCommandRange, id As Integer, text As String, tooltipText As String)
            Me.Range = range
            Me.Id = id
            Me.Text = text
            Me.TooltipText = tooltipText
        End Sub

        Public MustOverride Sub Execute()

        ''' <summary>The image list and index of the command's icon; False when it has none.</summary>
        Public Overridable Function GetImageInfo(ByRef imageList As GraphicsCore.NCustomImageList, ByRef imageIndex As Integer) As Boolean
            Return False
        End Function
    End Class
End Namespace

' Stand-in for Nevron.Diagram.WinForm.Commands.NDiagramCommandRange: groups of commands.
Namespace Nevron.Diagram.WinForm.Commands
    Public Enum NDiagramCommandRange
        Custom
    End Enum
End Namespace

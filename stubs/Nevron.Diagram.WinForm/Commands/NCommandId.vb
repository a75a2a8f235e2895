' Stand-in for Nevron.Diagram.WinForm.Commands.NCommandId: command ids; callers number their own from Custom + 1.
Namespace Nevron.Diagram.WinForm.Commands
    Public Enum NCommandId
        Custom = 1000
    End Enum
End Namespace

Option Explicit On

Namespace Controlli
    ''' <summary>Mode that 021's callers pass in place of imponiHLabel (written from those callers): the box has
    ''' one look, so OK (0) sizes its label as by default.</summary>
    Public Enum LogicalMsgBoxModi
        OK = 0
    End Enum
End Namespace

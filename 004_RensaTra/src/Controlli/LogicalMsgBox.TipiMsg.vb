Option Explicit On

Namespace Controlli
    Partial Public Class LogicalMsgBox
        ''' <summary>Kind of message that callers name in place of imponiHLabel (written from 021's callers):
        ''' the box has one look, so an information box sizes its label as by default.</summary>
        Public Enum EnumTipiMsg
            Informazione = 0
        End Enum
    End Class
End Namespace

Option Explicit On

Namespace Controlli
    Partial Public Class LogicalMsgBox
        ''' <summary>Kind of box that callers name in place of imponiHLabel (written from 021's callers): the box
        ''' has one look, so it sizes its label as by default.</summary>
        Public Enum TIPO
            Asso = 0
        End Enum
    End Class
End Namespace

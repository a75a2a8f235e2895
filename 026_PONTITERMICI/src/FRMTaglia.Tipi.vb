' The kinds of cut that frmTaglia.Tipo holds, as its Select Case reads them: 0 vertical, 1 horizontal (2 inclined).
Partial Public Class frmTaglia
    Public Enum E_TIPO_TAGLIO
        TAGLIO_VERTICALE = 0
        TAGLIO_ORIZZONTALE = 1
    End Enum
End Class

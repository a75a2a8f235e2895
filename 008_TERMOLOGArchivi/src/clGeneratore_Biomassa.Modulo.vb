''' <summary>The rated column ImportaDaArchivio_Biomassa reads (its Caso): TUTTI, the whole generator, is column 1.</summary>
Partial Public Class clGeneratore_Biomassa
    Public Enum E_MODULO
        TUTTI = 1
    End Enum
End Class

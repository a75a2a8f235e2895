''' <summary>The rated column ImportaDaArchivio_Caldaia reads (its Caso): TUTTI, the whole generator, is column 1.</summary>
Partial Public Class clGeneratore_Gas_CombustibileFossile
    Public Enum E_MODULO
        TUTTI = 1
    End Enum
End Class

Partial Public Class ClGlobal
    ''' <summary>The kind of an unheated zone (clProprietaProgetto's TipoZNR) the IG tells apart: 0, an unheated room.</summary>
    Public Enum E_TIPO_ZONA_ALTRO
        Zona_non_riscaldata = 0
    End Enum
End Class

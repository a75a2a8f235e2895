Namespace TERMOLOG.IG
    ''' <summary>The plant kind a plant panel names when it asks for an archive element of no particular plant.</summary>
    Public Class clImpBase
        Public Enum E_TIPO_IMPIANTO
            nessuno = 0
        End Enum
    End Class
End Namespace

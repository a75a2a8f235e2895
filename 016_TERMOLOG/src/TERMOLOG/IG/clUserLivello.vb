Namespace TERMOLOG.IG
    ''' <summary>The level of the archive a plant panel opens (the maker's catalogue).</summary>
    Public Class clUserLivello
        Public Enum LIVELLI
            COSTRUTTORE = 0
        End Enum
    End Class
End Namespace

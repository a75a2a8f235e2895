Partial Public Class EventArgsImpianti
    ''' <summary>What an archive request of a plant panel is about: the object itself.</summary>
    Public Enum Livello
        Oggetto = 0
    End Enum
End Class

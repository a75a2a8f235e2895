Partial Public Class EventArgsImpianti
    ''' <summary>What an archive request of a plant panel is about: the object itself, the radiator panel's model (its
    ''' Cosa is the archive the plant window opens, frmView.E_VIEW: 7 the radiators).</summary>
    Public Enum Livello
        Oggetto = 7
    End Enum
End Class

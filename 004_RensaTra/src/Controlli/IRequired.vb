Namespace Controlli

    ''' <summary>
    ''' Controllo che può essere obbligatorio: HelperRequiredControl ne legge lo stato e gli chiede
    ''' di ridipingersi con il colore corrispondente.
    ''' </summary>
    Public Interface IRequired
        Property IsRequired As Boolean
        ReadOnly Property IsValid As Boolean
        Property IsReadOnly As Boolean
        Sub SetColor()
    End Interface

End Namespace

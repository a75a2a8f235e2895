Partial Public Class ClGlobal
    ''' <summary>The holder 021's report pieces create to pass data between them; they set nothing on it.</summary>
    Public Class OggettoPerScambioDati
    End Class
End Class

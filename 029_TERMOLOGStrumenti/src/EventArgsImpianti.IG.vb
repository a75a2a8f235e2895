''' <summary>
''' What the IG's plant controls ask for when they raise ViewElementoArchivio (passed as Cosa):
''' a new archive entry, or the kind of plant element.
''' </summary>
Partial Public Class EventArgsImpianti
    Public Enum eTipoEventoImpianti
        eCreaNuovoElementoArchivio = 1
    End Enum

    Public Enum ENTITA
        RUBINETTO = 1
    End Enum
End Class

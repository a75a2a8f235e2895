''' <summary>
''' What the IG's plant controls ask for when they raise ViewElementoArchivio (passed as Cosa): the
''' archive the plant window opens (frmView.E_VIEW: 3 the bends, 5 the taps).
''' </summary>
Partial Public Class EventArgsImpianti
    Public Enum eTipoEventoImpianti
        eCreaNuovoElementoArchivio = 3
    End Enum

    Public Enum ENTITA
        RUBINETTO = 5
    End Enum
End Class

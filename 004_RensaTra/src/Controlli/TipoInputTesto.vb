Namespace Controlli

    ''' <summary>
    ''' Tipo di input testuale ammesso da LogicalTextBox e LogicalTextBoxEx.
    ''' </summary>
    Public Enum TipoInputTesto
        AlfaNumerico
        Numerico
        CodiceNumerico
        CodiceAlfaNumerico
        CodiceAlfaNumericoEsteso
        LettereNumeri
        Personalizzato
        Testo
    End Enum

End Namespace

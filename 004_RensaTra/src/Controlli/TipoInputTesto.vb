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
        FORMATO_AZIENDA
        NUMERICO_DECIMALI
    End Enum

End Namespace

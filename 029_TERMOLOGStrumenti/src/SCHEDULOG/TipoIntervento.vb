Namespace SCHEDULOG
    ''' <summary>
    ''' The works a safety plan is made for; NC (not chosen) is the start value of DatiWizard.
    ''' </summary>
    Public Enum TipoIntervento
        NC
        Facciata
        Copertura
        Solai
        SostCentrale
        Sottotetto
        Apertura
        Nuovo
    End Enum
End Namespace

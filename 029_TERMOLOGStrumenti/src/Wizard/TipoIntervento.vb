Namespace Wizard
''' <summary>
''' The jobs the start wizard offers, in the order it lists them.
''' </summary>
Public Enum TipoIntervento
    APE
    Legge10
    Enea
    Diagnosi
    PDC
    ComunitàEnergetiche
    Impianti
    Ponti
    Green
    Acustilog
    Antincendio
    Cic
    ' the home window's tiles (006 ctrPiastrelleMain: a missing licence marks these two as new)
    Bypass = 12
    DotazioneAusiliare = 13
End Enum
End Namespace

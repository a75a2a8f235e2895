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
End Enum
End Namespace

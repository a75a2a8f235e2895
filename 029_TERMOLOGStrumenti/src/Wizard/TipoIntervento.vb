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
    ' the jobs of the home window's start wizard (006 ctrMain)
    Acustica = 14
    Certificatore = 15
    DOCET = 16
    Diagnosi_Sanitarie = 17
    EffettuazioneMisura = 18
    Errori = 19
    Handicap = 20
    Professionisti = 21
    Termolog = 22
    ' used by 021 frmTermolog.InitTabStampa (the picture of the superbonus bar's "APE finale" button)
    Riqualificazione = 23
End Enum
End Namespace

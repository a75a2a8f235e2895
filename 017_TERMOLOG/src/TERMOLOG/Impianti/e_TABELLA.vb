Namespace TERMOLOG
''' <summary>
''' The plant archives (the tables of elements a plant is built from), as the archive views and trees choose them.
''' </summary>
Public Enum e_TABELLA
    generatore
    tubi
    curve
    rubinetti
    radiatori
    pannelli
    ventilconvettori
    collettori
    ripartitori
    termostatiche
    detentori
    valvole
    tee
End Enum
End Namespace

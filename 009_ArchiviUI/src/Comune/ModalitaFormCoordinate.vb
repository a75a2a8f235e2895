' Declares three mode values, numbered by default as Decimale 0, SessaDecimale 1 and SessaAngolare
' 2.
Namespace Comune
Enum ModalitaFormCoordinate
    Decimale
    SessaDecimale
    SessaAngolare
End Enum

End Namespace

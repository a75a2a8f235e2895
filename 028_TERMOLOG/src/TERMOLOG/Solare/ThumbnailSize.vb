' The size of a scheme's thumbnail button, which ctrFotovoltaico_Schemi writes into the button's name.
Namespace TERMOLOG.Solare
    Public Enum ThumbnailSize
        Large
    End Enum
End Namespace

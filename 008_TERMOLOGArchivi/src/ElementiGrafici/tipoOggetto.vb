Namespace ElementiGrafici
    ''' <summary>What a rectangle of the 2D drawing stands for, when it is not a structure: a picture.</summary>
    Public Enum tipoOggetto
        immagine = 1
    End Enum
End Namespace

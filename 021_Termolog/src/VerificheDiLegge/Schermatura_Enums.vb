Namespace VerificheDiLegge

    ''' <summary>
    ''' The colour of a movable shading (SostituzioneSchermatura.Colore), as stored.
    ''' </summary>
    Public Enum Colori_Schermatura
        nessunColore = 0
        chiaro = 1
        medio = 2
        scuro = 3
    End Enum

    ''' <summary>
    ''' The transparency of a movable shading (SostituzioneSchermatura.Trasparenza), as stored.
    ''' </summary>
    Public Enum Trasparenze_Schermatura
        opaco = 0
        traslucido = 1
        trasparente = 2
    End Enum

End Namespace

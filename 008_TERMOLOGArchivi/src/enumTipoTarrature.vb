''' <summary>What a lockshield is set for (clValvoleDetentori.Valvola): 1 when it goes with a valve.</summary>
Public Enum enumTipoTarrature
    PerValvola = 1
End Enum

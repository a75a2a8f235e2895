''' <summary>
''' Kinds named by the zone panel (ctrZONA_2013) when it builds its room lighting control (written from that
''' caller): Locale is the room's control, which the designers of the other room windows also start at 0.
''' </summary>
Public Class clEnum

    Public Enum Classificazione
        Locale = 0
    End Enum

End Class

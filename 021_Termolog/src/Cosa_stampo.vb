' What the automatic-print grid (ctrGridStampaAutomatica) lists: the insulation of the structures, the emission or the
' regulation of the zones (its constructor maps tipo 1, 2, 3 to these; any other tipo keeps the default, Isolante).
Public Enum Cosa_stampo
    Isolante
    Emissione
    Regolazione
End Enum

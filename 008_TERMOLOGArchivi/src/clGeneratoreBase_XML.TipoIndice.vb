' Written from the callers (021's ctrImpianto_Wizard_H): the generator kinds of the plant wizard, stored as
' the third "|" field of the wizard's recent-generators list; the same order as the numbers ctrImpianto_Wizard_H_New
' keeps (0 boiler, 1 heat pump, 2 district heating, 3 biomass).
Partial Public Class clGeneratoreBase_XML
    Public Enum TIPO_GENERATORE_INDICE
        TG_CALDAIA = 0
        TG_POMPA_CALORE = 1
        TG_TELERISCALDAMENTO = 2
        TG_BIOMASSA = 3
        TG_CHILLER = 4
    End Enum
End Class

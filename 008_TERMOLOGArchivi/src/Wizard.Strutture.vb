''' <summary>
''' The slots of the wizard's structure arrays (Tipo_Struttura, SottoTipo_Struttura, ID_Struttura ..., 13 each):
''' the numbers 021's structure page (ctrRelazione_Wizard_Strutture) reads and writes each structure at.
''' </summary>
Public Enum STRUTTURA_WIZARD
    PARETI_ESTERNO = 0
    PARETI_VANO1 = 1
    SOFFITTO_ESTERNO = 2
    SOFFITTO_SOTTOTETTO = 3
    PAVIMENTO_ESTERNO = 4
    PAVIMENTO_GARAGE = 5
    PAVIMENTO_CANTINA = 6
    PAVIMENTO_TERRENO = 7
    PARETI_VANO2 = 8
    PORTA_INGRESSO = 9
    PAVIMENTO_INTERNO = 10
    SOFFITTO_INTERNO = 11
    PARETI_EC = 12
End Enum

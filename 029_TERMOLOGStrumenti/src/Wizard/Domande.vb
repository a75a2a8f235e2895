Namespace Wizard
''' <summary>
''' The guided questions of the start wizard, grouped by job (see clDomande.DomandePerIntervento).
''' </summary>
Public Enum Domande
    APE_01
    APE_02
    APE_03
    APE_04
    APE_05
    APE_06
    APE_07
    APE_08
    Legge10_01
    Legge10_02
    Legge10_03
    Legge10_04
    Legge10_05
    Enea_01
    Enea_02
    Enea_03
    Enea_04
    Enea_05
    Enea_06
    Diagnosi_01
    Diagnosi_02
    Diagnosi_03
    Diagnosi_04
    Diagnosi_05
    PDC_01
    PDC_02
    Comunita_01
    Comunita_02
    Comunita_03
    Impianti_01
    Impianti_02
    Impianti_03
    Impianti_04
    Impianti_05
    Impianti_06
    Impianti_07
    Impianti_08
    Impianti_09
    Impianti_10
    Ponti_01
    Ponti_02
    Ponti_03
    Ponti_04
    Green_01
    Green_02
    ' named by part 012 (heat accounting: the answer of its start wizard)
    frmWizard_Contabilizzazione = 45
End Enum
End Namespace

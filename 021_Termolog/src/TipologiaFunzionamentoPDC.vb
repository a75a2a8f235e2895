''' <summary>
''' How a heating generator picked in the plant wizards works, as the wizards read it from the
''' generator list (the fourth field of each entry). frmSI_NuovoConGeneratore names FREE_COOLING;
''' its twin in ctrImpianto_Wizard tests the same field against 4.
''' </summary>
Public Enum TipologiaFunzionamentoPDC
    FREE_COOLING = 4
End Enum

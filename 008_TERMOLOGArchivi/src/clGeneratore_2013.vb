''' <summary>
''' Generator kinds of the 2013 calculation as the plant wizard compares them with its own generator
''' type (clWizardImpianti_Generatori.E_GENERATORI, held as a number): a heat pump (PDC, 7) or a
''' heat-pump water heater (ScaldaAcquaPDC, 16, also Boiler) and the kinds its system maps it to,
''' which take the values of the wizard's heat-pump kinds that its generator Select handles
''' (PDCMonoblocco 7, HeatLogic 10; 19 there is the cogenerator).
''' </summary>
Public Class clGeneratore_2013
    Public Enum E_TIPO_GENERATORE
        PDC_INVERTER = 7
        PDC_ON_OFF = 16
        Boiler = 16
        BOLLER = 7
        ChillerReversibile = 7
        HeatLogic = 10
    End Enum
End Class

Namespace TERMOLOG.Solare
''' <summary>
''' Step 3 bis of the photovoltaic wizard: the same monthly loads as step 3, for the dwelling units (UI) of an energy
''' community, which the main form adds to the project with the units' GUIDs.
''' </summary>
Public Class ctrWizardFotovoltaico_Passo3Bis
    Inherits ctrWizardFotovoltaico_Passo3

End Class
End Namespace

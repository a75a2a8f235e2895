' Part of the wizard form that holds its event-raising wizard control field.
Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm

#Region "VARIABILI"
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive this control's events.
    ''' </summary>
    Private WithEvents ctrWizard_cc1 As PONTITERMICI.ctrWizard_cc



#End Region

End Class

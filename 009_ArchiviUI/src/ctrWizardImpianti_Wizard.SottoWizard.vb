' Holds a tab page and three sub-wizard controls as WithEvents fields, so Handles clauses can bind
' to their events.
Imports DevComponents.DotNetBar

Partial Public Class ctrWizardImpianti_Wizard
    Inherits System.Windows.Forms.UserControl

    Private WithEvents TabCaldaie As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Private WithEvents ctrWizCaldaie As ctrWizardImpianti_Caldaie
    Private WithEvents ctrWizTuttAria As ctrWizardImpianti_TuttariaS
    Private WithEvents ctrWizPDC As ctrWizardImpianti_PDCs
End Class

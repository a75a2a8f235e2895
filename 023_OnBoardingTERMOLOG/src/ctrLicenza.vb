' The wizard's licence page names its control in this part's namespace: the control is 003's ctrLicenza.
Public Class ctrLicenza
    Inherits Obrerel.Abilitazione32.ctrLicenza
End Class

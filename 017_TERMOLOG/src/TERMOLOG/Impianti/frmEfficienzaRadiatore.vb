' Form whose Load event delegates setup to the embedded control's New_Load.
Namespace TERMOLOG.Impianti
Public Class frmEfficienzaRadiatore

    Private Sub frmEfficienzaRadiatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CtrEfficienzaRadiatori1.New_Load()
    End Sub
End Class
End Namespace

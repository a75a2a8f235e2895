Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti

    ' The calculation report of the plant: the print panel (made by the print tab) writes it from the current calculations.
    Private Sub Relazione()
        If ctrStampe1 Is Nothing Then TABStampa.RaiseClick()
        ctrStampe1.Relazione(Ig1.pCalcoliImpianto)
    End Sub

End Class
End Namespace

Namespace TERMOLOG.IG
Partial Class frmSfondo_Wiz
    Inherits RensaTra.LogicalForm

End Class
End Namespace

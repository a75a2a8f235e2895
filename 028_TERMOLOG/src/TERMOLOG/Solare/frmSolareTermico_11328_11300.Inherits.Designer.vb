Namespace TERMOLOG.Solare
Partial Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

End Class
End Namespace

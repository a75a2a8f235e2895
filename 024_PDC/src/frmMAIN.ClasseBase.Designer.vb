Partial Class frmMAIN
    Inherits RensaTra.LogicalForm
End Class

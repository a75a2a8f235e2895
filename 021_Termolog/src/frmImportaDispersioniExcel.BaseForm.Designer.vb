Partial Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

End Class

''' <summary>
''' A list of consumption table rows that ctrTabella_Consumi binds to its grid.
''' </summary>
Public Class cl_tabellaConsumi
    Inherits List(Of cl_tabella_Riga_Consumo)
End Class
